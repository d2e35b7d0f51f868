/*
 * Runs Windows OCR on an OpenCV image and publishes the recognized text, and the text and box of
 * every word, into a task result. ActionInner fetches the image named by the config and calls
 * Action. Action converts it from IplImage to Bitmap, then to a BMP-encoded MemoryStream, then to
 * an IRandomAccessStream, and finally to a BGRA8 SoftwareBitmap. Detect then builds a tree of
 * lines and words from that bitmap. Each WinRT step runs inside a local async function whose
 * result is taken synchronously through Skin.Async, so callers get plain return values. TaskEx's
 * GetAwaiter extension is what lets IAsyncOperation values be awaited inside those functions.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using Ralvero.Common.Data;
using op = OpenCvSharp;
using Ralvero.Common.UI;
using Windows.Graphics.Imaging;
using Windows.Media.Ocr;
using Windows.Storage.Streams;
using Windows.Globalization;
using Windows.Foundation;

namespace Ralvero.Common.IA {
  public class IAOcrTask : IATaskBase {

    /// <summary>
    /// Keys are numbered by j across all lines, not per line, and LineIndex records the owning
    /// line; for example, lines of 2 and 3 words produce Word0 to Word4, and Word2 has LineIndex 1.
    /// </summary>
    protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult) {
      var config = configBase as IAOcrTaskConfig;
      var srcImg = GetImage( config.SrcImgKey );

      var result = Action( srcImg, config.JapaneseSupport );
      taskResult.Objects.Add( "Text", result.Text );
      var j = 0;
      // Here i is the index of the current line, paired with it by AndIndex, and it is what gets
      // stored as LineIndex.
      foreach ( var (ocrLine, i) in result.Lines.AndIndex() ) {
        foreach ( var wordResult in ocrLine.Words ) {
          taskResult.Objects.Add( string.Format( "Word{0}.Text", j ), wordResult.Text );
          taskResult.Objects.Add( string.Format( "Word{0}.LineIndex", j ), i );
          taskResult.Objects.Add( string.Format( "Word{0}.X", j ), wordResult.Rect.X );
          taskResult.Objects.Add( string.Format( "Word{0}.Y", j ), wordResult.Rect.Y );
          taskResult.Objects.Add( string.Format( "Word{0}.Width", j ), wordResult.Rect.Width );
          taskResult.Objects.Add( string.Format( "Word{0}.Height", j ), wordResult.Rect.Height );
          j++;
        }
      }
    }

    /// <summary>
    /// The SoftwareBitmap is disposed only after Detect returns, and Detect blocks until
    /// recognition has finished.
    /// </summary>
    public static IAOcrResult Action( op.IplImage srcImg, bool japaneseSupport ) {
      using ( var bmp = ToSoftwareBitmap( srcImg ) )
        return Detect( bmp, japaneseSupport );
    }

    /// <summary>
    /// OpenCV形式の画像を、OCRで実行しやすいSoftWareBitMap型に変換します
    /// </summary>
    static SoftwareBitmap ToSoftwareBitmap( op.IplImage img ) {
      // Each intermediate object is disposed once the SoftwareBitmap has been produced; the inner
      // call blocks, so decoding is complete before the streams go away.
      using ( var bmp = img.ToBitmap() )              //IplImage形式 -> Bitmap型に変換
      using ( var ms = ToMemoryStream( bmp ) )      //Bitmap型 -> MemoryStream型に変換
      using ( var stream = ToRandomAccessStream( ms ) )      //MemoryStream型 -> IRandomAccessStream型に変換;
        return ToSoftwareBitmap( stream );                   //IRandomAccessStream型 -> SoftwareBitmap型に変換
    }

    /// <summary>
    /// Windows.Storage.Streams.IRandomAccessStream型を、
    /// Windows.Graphics.Imaging.SoftwareBitmap型に変換します
    /// </summary>
    static SoftwareBitmap ToSoftwareBitmap( IRandomAccessStream stream ) {
      async Task<SoftwareBitmap> impl() {
        var decoder = await BitmapDecoder.CreateAsync( stream );
        // The decoder converts whatever it reads into BGRA8 pixels with premultiplied alpha, and
        // that is the bitmap handed to the OCR engine.
        var ret = await decoder.GetSoftwareBitmapAsync( BitmapPixelFormat.Bgra8, BitmapAlphaMode.Premultiplied );
        return ret;
      }
      return Skin.Async( impl ).Result.Result;
    }

    /// <summary>
    /// Bitmap型の画像を、MemoryStream型に変換します
    /// </summary>
    static MemoryStream ToMemoryStream( Bitmap bmp ) {
      using ( var ms = new MemoryStream() ) {
        // BMP is an uncompressed format, so the pixels reach the WinRT decoder exactly as OpenCV
        // produced them.
        bmp.Save( ms, System.Drawing.Imaging.ImageFormat.Bmp );    //メモリストリームに保存。ImageFormat.Bmpを使用
        ms.Seek( 0, SeekOrigin.Begin );    //ストリーム位置を、最初に戻しておく
        return ms;
      }
    }

    /// <summary>
    /// MemoryStream型の画像を、Windows.Storage.Streams.IRandomAccessStream型に変換します
    /// </summary>
    static IRandomAccessStream ToRandomAccessStream( MemoryStream memoryStream ) {
      async Task<IRandomAccessStream> impl() {
        var stream = new InMemoryRandomAccessStream();
        using ( var outputStream = stream.GetOutputStreamAt( 0 ) )
        using ( var writer = new DataWriter( outputStream ) ) {
          // ToArray copies the whole buffer whatever the stream position is.
          writer.WriteBytes( memoryStream.ToArray() );
          // StoreAsync commits the bytes buffered in the writer to the output stream, and
          // FlushAsync then flushes that stream before the writer and output stream are disposed.
          await writer.StoreAsync();
          await outputStream.FlushAsync();
        }
        // The same in-memory stream that was written through the output stream is returned for
        // decoding.
        return stream;
      }
      return Skin.Async( impl ).Result.Result;
    }

    /// <summary>
    /// OCRで画像内の文字列を検出します
    /// </summary>
    static IAOcrResult Detect( SoftwareBitmap bmp, bool japaneseSupport ) {
      async Task<IAOcrResult> impl() {
        // Only two languages are chosen from; TryCreateFromLanguage returns null when the language
        // is not installed on the machine, and the task then fails naming that language.
        var pass = japaneseSupport ? "ja" : "en-US";
        var ocr = OcrEngine.TryCreateFromLanguage( new Language( pass ) ) ?? throw Exceptions.NotSupported( pass );   //OCRエンジン、インスタンス作成
        var result = await ocr.RecognizeAsync( bmp );         //OCR実行
        var ret = new IAOcrResult();
        ret.Text = result.Text;
        foreach ( var line in result.Lines ) {
          var lineResult = new IAOcrLineResult();
          ret.Lines.Add( lineResult );
          lineResult.Text = line.Text;
          foreach ( var word in line.Words ) {
            var wordResult = new IAOcrWordResult();
            lineResult.Words.Add( wordResult );
            wordResult.Text = word.Text;
            // The engine returns the word box as double values, and ToInt turns each one into an
            // integer for the Rectangle.
            wordResult.Rect = new System.Drawing.Rectangle(
              word.BoundingRect.X.ToInt(),
              word.BoundingRect.Y.ToInt(),
              word.BoundingRect.Width.ToInt(),
              word.BoundingRect.Height.ToInt() );
          }
        }
        return ret;
      }
      return Skin.Async( impl ).Result.Result;
    }
  }

  /// <summary>
  /// The lists are created along with each object and have no setters, so Detect fills them in
  /// place and they are never null.
  /// </summary>
  public class IAOcrResult {

    public string Text { get; set; } = "";
    public List<IAOcrLineResult> Lines { get; } = new List<IAOcrLineResult>();
  }

  public class IAOcrLineResult {

    public string Text { get; set; } = "";
    public List<IAOcrWordResult> Words { get; } = new List<IAOcrWordResult>();
  }

  public class IAOcrWordResult {

    public Rectangle Rect { get; set; }

    public string Text { get; set; } = "";
  }

  static class TaskEx {

    /// <summary>
    /// Useful way to 'convert' an IAsyncOperation to
    /// a Task. This is exposed as an
    /// extension method
    /// </summary>
    public static Task<T> AsTask<T>( this IAsyncOperation<T> operation ) {
      // The Completed callback settles the task from the operation's final status: the result,
      // ErrorCode as an exception, or cancellation; any other status leaves the task pending.
      var tcs = new TaskCompletionSource<T>();
      operation.Completed = delegate {
        switch ( operation.Status ) {
          case AsyncStatus.Completed:
            tcs.SetResult( operation.GetResults() );
            break;
          case AsyncStatus.Error:
            tcs.SetException( operation.ErrorCode );
            break;
          case AsyncStatus.Canceled:
            tcs.SetCanceled();
            break;
        }
      };
      return tcs.Task;
    }

    /// <summary>
    /// Convenience method to give IAsyncOperation an
    /// 'await' analog
    /// </summary>
    public static TaskAwaiter<T> GetAwaiter<T>( this IAsyncOperation<T> operation ) {
      return operation.AsTask().GetAwaiter();
    }
  }
}
