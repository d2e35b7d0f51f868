/*
 * Combines up to three single-channel images into one three-channel color image. IAMergeTaskConfig
 * holds one image key each for the red, green and blue channels; an empty key means that channel
 * is absent. Only non-empty keys are listed as dependencies. IAMergeTask fetches the images for
 * the filled keys, and the static Action substitutes black planes for the missing ones before
 * merging.
 */
using System.Drawing;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
  /// <summary>RGBチャンネルのイメージをマージして一枚のイメージにする。※nullの入った場合はそのチャンネルに対して0にする。</summary>
  [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
  public class IAMergeTaskConfig : IATaskConfigBase
  {
    #region プロパティ

    /// <summary>Rチャンネルの入った単チャンネルのイメージ。</summary>
    public string RImgKey{get;set;}
    /// <summary>Gチャンネルの入った単チャンネルのイメージ。</summary>
    public string GImgKey{get;set;}
    /// <summary>Bチャンネルの入った単チャンネルのイメージ。</summary>
    public string BImgKey{get;set;}

    #endregion

    #region ReadWrite

    /// <summary>デバック用に変数に読込む。</summary>
    protected override bool ReadInner(IniBase ini)
    {
      if(!base.ReadInner(ini)) return false;

      // Each key defaults to empty, so an unconfigured channel comes out black.
      RImgKey=ini.GetValue<string>("RImgKey","");
      GImgKey=ini.GetValue<string>("GImgKey","");
      BImgKey=ini.GetValue<string>("BImgKey","");

      return true;
    }

    /// <summary>デバック用に変数に書込む。</summary>
    protected override bool WriteInner(IniBase ini,bool all)
    {
      if(!base.WriteInner(ini,all)) return false;

      ini.SetValue("RImgKey",RImgKey);
      ini.SetValue("GImgKey",GImgKey);
      ini.SetValue("BImgKey",BImgKey);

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
      return new IAMergeTask();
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
        // Empty keys are skipped because an absent channel is filled with black at run time and
        // depends on no task.
        if(RImgKey!="") result.AddRange(IAResult.KeyToTaskKeys(RImgKey));
        if(GImgKey!="") result.AddRange(IAResult.KeyToTaskKeys(GImgKey));
        if(BImgKey!="") result.AddRange(IAResult.KeyToTaskKeys(BImgKey));
        return result;
      }
    }

    /// <summary>
    /// 検査タスクの名前。各タスクは必ずこれを実装しなくてはならない。
    /// </summary>
    [System.ComponentModel.Browsable(false)]
    public override string Name{get{return ResStr(1);}}
    private static string ResStr(int no){return Program.ResStr.Get("IAMergeTask",no);}

    /// <summary>
    /// タスクのカテゴリ。
    /// </summary>
    public override IATaskCategory Category{get{return IATaskCategory.ImageProcess;}}

    #endregion
  }

  /// <summary>RGBチャンネルのイメージをマージして一枚のイメージにする。※nullの入った場合はそのチャンネルに対して0にする。</summary>
  public class IAMergeTask : IATaskBase
  {
    #region IATaskBase メンバ

    /// <summary>
    /// タスクの動作本体。
    /// </summary>
    protected override void ActionInner(IATaskConfigBase configBase,IATaskResult taskResult)
    {
      IAMergeTaskConfig config=configBase as IAMergeTaskConfig;
      // An empty key becomes null here, which Action turns into a black channel.
      IplImage rImg=config.RImgKey!=""?GetImage(config.RImgKey):null;
      IplImage gImg=config.GImgKey!=""?GetImage(config.GImgKey):null;
      IplImage bImg=config.BImgKey!=""?GetImage(config.BImgKey):null;
      IplImage dstImg=Action(rImg,gImg,bImg);
      taskResult.Images.Add("",dstImg);
    }

    /// <summary>
    /// RGBチャンネルのイメージをマージして一枚のイメージにする。※nullの入った場合はそのチャンネルに対して0にする。
    /// </summary>
    public static IplImage Action(IplImage rImg,IplImage gImg,IplImage bImg)
    {
      return Skin.Dispose(dis =>
      {
        // The first supplied image, checked in R, G, B order, sets the size and depth of the
        // filler planes and of the result, so the supplied images are expected to share that size
        // and depth. If all three are null, anyImg is null and reading its Size throws.
        IplImage anyImg=rImg??gImg??bImg;
        // Filler planes are single-channel black images registered with dis. The caller's images
        // are not registered here.
        if(rImg==null) rImg=dis.Add(IACreateTask.Action(anyImg.Size,anyImg.Depth,1,Color.Black));
        if(gImg==null) gImg=dis.Add(IACreateTask.Action(anyImg.Size,anyImg.Depth,1,Color.Black));
        if(bImg==null) bImg=dis.Add(IACreateTask.Action(anyImg.Size,anyImg.Depth,1,Color.Black));
        // The result always has three channels, whatever the inputs' channel count.
        IplImage dstImg=Cv.CreateImage(anyImg.Size,anyImg.Depth,3);
        // The planes are passed in blue, green, red order because OpenCV stores three-channel
        // color images as BGR. The null fourth plane means no alpha channel. Example: with only
        // rImg given, the planes are (black, black, rImg), giving an image whose red channel is
        // rImg.
        dstImg.Merge(bImg,gImg,rImg,null);
        return dstImg;
      });
    }

    #endregion
  }
}
