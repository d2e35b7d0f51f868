/*
 * Applies an OpenCV morphological operation, such as opening or closing, to an image.
 * IAMorphologyTaskConfig stores the source key, the operation, the kernel shape and size, and the
 * iteration count; the count and size are IAIntTag values that may come from other tasks.
 * IAMorphologyTask resolves those tags to integers and calls the static Action. Action either runs
 * the operation directly or, when InvalidOutside is set, pads the image with a fill color, runs
 * the operation on the padded image and crops the original area back out. Morphology builds the
 * kernel and owns the native buffers for one run.
 */
using System;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
  /// <summary>線を強める、細くする。</summary>
  [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
  public class IAMorphologyTaskConfig : IATaskConfigBase
  {
    #region プロパティ

    /// <summary>ソース画像。</summary>
    public string SrcImgKey{get;set;}
    /// <summary>強める、細くする回数。</summary>
    public IAIntTag Iteration{get;set;}
    /// <summary>モルフォロジー用カーネルのオペレーション。</summary>
    public ElementShape ElementShape{get;set;}
    /// <summary>モルフォロジー演算方法。</summary>
    public MorphologyOperation Operation{get;set;}
    /// <summary>構造要素用データの幅。</summary>
    public IAIntTag ElementCols{get;set;}
    /// <summary>構造要素用データの高さ。</summary>
    public IAIntTag ElementRows{get;set;}
    /// <summary>外部は無効にするかどうか。</summary>
    /// <remarks>処理の関係上、Iteration=1の時のみ有効になっています。</remarks>
    public bool InvalidOutside{get;set;}

    #endregion

    #region ReadWrite

    /// <summary>デバック用に変数に読込む。</summary>
    protected override bool ReadInner(IniBase ini)
    {
      if(!base.ReadInner(ini)) return false;

      SrcImgKey=ini.GetValue<string>("SrcImgKey","");
      // Defaults are two iterations of an opening with a 3 by 3 rectangular element.
      Iteration=ini.GetValue("Iteration",new IAIntTag(2));
      ElementShape=ini.GetValue("ElementShape",ElementShape.Rect);
      Operation=ini.GetValue("Operation",MorphologyOperation.Open);
      ElementCols=ini.GetValue("ElementCols",new IAIntTag(3));
      ElementRows=ini.GetValue("ElementRows",new IAIntTag(3));
      InvalidOutside=ini.GetValue("InvalidOutside",false);

      return true;
    }

    /// <summary>デバック用に変数に書込む。</summary>
    protected override bool WriteInner(IniBase ini,bool all)
    {
      if(!base.WriteInner(ini,all)) return false;

      ini.SetValue("SrcImgKey",SrcImgKey);
      ini.SetValue("Iteration",Iteration);
      ini.SetValue("ElementShape",ElementShape);
      ini.SetValue("Operation",Operation);
      ini.SetValue("ElementCols",ElementCols);
      ini.SetValue("ElementRows",ElementRows);
      ini.SetValue("InvalidOutside",InvalidOutside);

      return true;
    }

    #endregion

    #region IATaskConfigBase メンバ

    /// <summary>
    /// データの整合性のチェックを行う。異常が発生していた場合は例外を発生させる。このメソッドを作ったらコンストラクタから呼び出しておいて、読込時にも呼び出されるようにする。
    /// </summary>
    public override void Validate()
    {
    }

    /// <summary>
    /// この設定で検査を実行するタスクを生成する。
    /// </summary>
    public override IATaskBase CreateTask()
    {
      return new IAMorphologyTask();
    }

    /// <summary>
    /// タスク間での参照関係で使用している名称の一覧。KeyGetValueも対象とする。
    /// </summary>
    public override System.Collections.Generic.List<string> UsedTaskKeys
    {
      get
      {
        System.Collections.Generic.List<string> result=base.UsedTaskKeys;

        result.AddRange(UsedImageTaskKeys);

        // Tags with a non-empty Key read another task's result, so they count as dependencies.
        if(Iteration.Key.Any()) result.AddRange(Iteration.TaskKeys);
        if(ElementCols.Key.Any()) result.AddRange(ElementCols.TaskKeys);
        if(ElementRows.Key.Any()) result.AddRange(ElementRows.TaskKeys);

        return result;
      }
    }

    /// <summary>
    /// タスク間での参照関係で使用している名称の一覧。KeyGetValueは対象としない。
    /// </summary>
    public override System.Collections.Generic.List<string> UsedImageTaskKeys
    {
      get
      {
        System.Collections.Generic.List<string> result=base.UsedImageTaskKeys;
        result.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
        return result;
      }
    }

    /// <summary>
    /// 検査タスクの名前。各タスクは必ずこれを実装しなくてはならない。
    /// </summary>
    [System.ComponentModel.Browsable(false)]
    public override string Name{get{return ResStr(1);}}
    private static string ResStr(int no){return Program.ResStr.Get("IAMorphologyTask",no);}

    /// <summary>
    /// タスクのカテゴリ。
    /// </summary>
    public override IATaskCategory Category{get{return IATaskCategory.ImageProcess;}}

    #endregion
  }

  /// <summary>線を強める、細くする。</summary>
  public class IAMorphologyTask : IATaskBase
  {
    #region IATaskBase メンバ

    /// <summary>
    /// タスクの動作本体。
    /// </summary>
    protected override void ActionInner(IATaskConfigBase configBase,IATaskResult taskResult)
    {
      IAMorphologyTaskConfig config=configBase as IAMorphologyTaskConfig;
      // Iteration and element size are resolved from their tags at run time, so each may be a
      // constant or another task's output.
      int iteration=GetObject<int>(config.Iteration);
      int elementCols=GetObject<int>(config.ElementCols);
      int elementRows=GetObject<int>(config.ElementRows);

      IplImage srcImg=GetImage(config.SrcImgKey);
      IplImage dstImg=Action(srcImg,config.Operation,elementCols,elementRows,config.ElementShape,iteration,config.InvalidOutside);
      taskResult.Images.Add("",dstImg);
    }

    /// <summary>強める、細くする</summary>
    public static IplImage Action(IplImage srcImg,MorphologyOperation operation,int elementCols,int elementRows,ElementShape elementShape,int iteration,bool invalidOutside)
    {
      // Padding is allowed only with a single pass. An iteration count of 2 or more together with
      // invalidOutside throws before any image is created.
      if(iteration>=2&&invalidOutside)
        throw Exceptions.ArgumentInvalid("iteration >= 2 && invalidOutside");
      return Skin.Dispose(dis =>
      {
        if(invalidOutside)
        {
          Color fill;
          switch(operation)
          {
          // Opening pads with white and closing pads with black. Any other operation has no fill
          // defined and throws.
          case MorphologyOperation.Open: fill=Color.White; break;
          case MorphologyOperation.Close: fill=Color.Black; break;
          default: throw Exceptions.ArgumentInvalid("operation");
          }
          // Inflate grows the rectangle by elementCols on both the left and right, and by
          // elementRows on both the top and bottom. Example: a 100x80 image with a 3x3 element
          // gives the rectangle (-3,-3,106,86).
          Rectangle rect=new Rectangle(0,0,srcImg.Width,srcImg.Height);
          rect.Inflate(elementCols,elementRows);
          IplImage dstImg=dis.Add(IAResizeTask.Action(srcImg,rect,fill));
          dstImg=dis.Add(Morphology(dstImg,operation,elementCols,elementRows,elementShape,iteration));
          // This rectangle has the original size and starts at (elementCols,elementRows), the
          // offset of the margin Inflate added, so it selects the original area of the padded
          // result. The cropped image is returned without dis.Add, unlike the padded
          // intermediates.
          rect=new Rectangle(elementCols,elementRows,srcImg.Width,srcImg.Height);
          return IAResizeTask.Action(dstImg,rect);
        }else
        {
          return Morphology(srcImg,operation,elementCols,elementRows,elementShape,iteration);
        }
      });
    }

    private static IplImage Morphology(IplImage srcImg,MorphologyOperation operation,int elementCols,int elementRows,ElementShape elementShape,int iteration)
    {
      // The anchor sits at (cols-1)/2 and (rows-1)/2 using integer division, so both a 3-wide and
      // a 4-wide kernel anchor at column 1.
      IplConvKernel kernel=Cv.CreateStructuringElementEx(elementCols,elementRows,(elementCols-1)/2,(elementRows-1)/2,elementShape);
      IplImage dstImg=Cv.CreateImage(srcImg.Size,srcImg.Depth,srcImg.ElemChannels);
      // MorphologyEx gets its own temp buffer (the gradient erodes into it), so srcImg, which may
      // be another task's result, is left as it was.
      IplImage tempImg=Cv.CreateImage(srcImg.Size,srcImg.Depth,srcImg.ElemChannels);
      // dstImg is disposed only when MorphologyEx fails, because on success it becomes the
      // caller's result. The kernel and the temp buffer are released either way.
      try
      {
        Cv.MorphologyEx(srcImg,dstImg,tempImg,kernel,operation,iteration);
      }catch
      {
        dstImg.Dispose();
        throw;
      }finally
      {
        kernel.Dispose();
        tempImg.Dispose();
      }
      return dstImg;
    }

    #endregion
  }
}
