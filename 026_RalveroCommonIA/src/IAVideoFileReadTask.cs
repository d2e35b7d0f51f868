/*
 * Reads a single frame from a video file at a given millisecond position and stores it as an image
 * in the task result. The config persists FilePath and Msec through an IniFlow after the base
 * class's own data. When Msec carries a key, the config also reports Msec's task keys. The task
 * resolves relative paths against IAConfig.Folder, sets the capture position, reads one frame and
 * converts it to an IplImage.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using Ralvero.Common.Data;
using op = OpenCvSharp;
using System.ComponentModel;

namespace Ralvero.Common.IA {
  [TypeConverter( typeof( UI.CommentPropertyConverter ) )]
  public class IAVideoFileReadTaskConfig : IATaskConfigBase {

    [Editor( typeof( System.Windows.Forms.Design.FileNameEditor ), typeof( System.Drawing.Design.UITypeEditor ) )]
    public string FilePath { get; set; }

    /// <summary>
    /// 読み込み位置(ミリ秒)
    /// </summary>
    public IAIntTag Msec { get; set; } = 0;

    /// <summary>
    /// A new flow is built over this instance for every read and write; the defaults are an empty
    /// path and 0.
    /// </summary>
    Ralvero.Common.Data.IniFlow<IAVideoFileReadTaskConfig> CreateFlow() {
      var flow = new Ralvero.Common.Data.IniFlow<IAVideoFileReadTaskConfig>( this );
      flow.Add( x => x.FilePath, "" );

      flow.Add( x => x.Msec, new IAIntTag( 0 ) );
      return flow;
    }

    protected override bool ReadInner( IniBase ini ) {
      // The base data is read first, and a failure stops reading so the flow is never applied.
      if ( !base.ReadInner( ini ) ) return false;

      if ( !CreateFlow().Read( ini ) ) return false;
      return true;
    }

    protected override bool WriteInner( IniBase ini, bool all ) {
      if ( !base.WriteInner( ini, all ) ) return false;

      if ( !CreateFlow().Write( ini, all ) ) return false;
      return true;
    }

    public override void Validate() {
      return;
    }

    public override IATaskBase CreateTask() {
      return new IAVideoFileReadTask();
    }

    public override List<string> UsedTaskKeys {
      get {
        var retKeys = base.UsedTaskKeys;
        // Msec's TaskKeys are added only when its Key is non-empty.
        if ( Msec.Key.Any()) retKeys.AddRange( Msec.TaskKeys );
        return retKeys;
      }
    }

    [Browsable( false )]
    public override string Name { get { return "動画ファイル読み込み"; } }
    public override IATaskCategory Category { get { return IATaskCategory.File; } }
  }

  public class IAVideoFileReadTask : IATaskBase {

    protected override void ActionInner( IATaskConfigBase configBase, IATaskResult taskResult ) {
      var config = configBase as IAVideoFileReadTaskConfig;

      var msec = GetObject<int>( config.Msec );
      var file = config.FilePath;
      // A relative path such as clip.mp4 becomes Path.Combine(IAConfig.Folder, "clip.mp4"); a
      // rooted path is used as it is.
      if ( Path.IsPathRooted( file ).Not() ) {
        file = Path.Combine( IAConfig.Folder, file );
      }

      var img = Action( file.ToFile(), msec );
      // The frame is stored under the empty key, and AddImageInfo records its details under that
      // same key.
      taskResult.Images.Add( "", img );

      taskResult.Objects.AddImageInfo( img, "" );
    }

    public static op.IplImage Action( FileInfo file, int msec ) {
      // The capture is disposed only after the frame has been read and converted.
      using ( var cap = new op.CPlusPlus.VideoCapture( file.FullName ) )
        return Action( cap, msec );
    }

    public static op.IplImage Action( op.CPlusPlus.VideoCapture cap, int msec ) {
      using ( var tmpMat = new op.CPlusPlus.Mat() ) {
        // PosMsec is set before Read, so the frame that comes back is the one at that position
        // rather than the first frame.
        cap.PosMsec = msec;
        cap.Read( tmpMat );
        return tmpMat.ToIplImage( true );
      }
    }
  }
}
