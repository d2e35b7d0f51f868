/*
 * Builds a masked version of a single-channel image, choosing separately what appears where the
 * mask is black and where it is white. IAMaskTaskConfig names the source image, the mask image and
 * the two modes, and IAMaskTask fetches both images and passes them to the static Action. Action
 * checks the inputs, inverts the mask and measures the source's mean under each region. It then
 * renders one image per region through ActionMask and ORs the two images into the result.
 */
using System;
using System.Drawing;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
  /// <summary>画像にマスク処理を開始するタスク。</summary>
  [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
  public class IAMaskTaskConfig : IATaskConfigBase
  {
    #region プロパティ

    /// <summary>ソース画像。</summary>
    public string SrcImgKey{get;set;}
    /// <summary>マスク画像。</summary>
    public string MaskImgKey{get;set;}
    /// <summary>マスクの黒部分の処理方法。</summary>
    public MaskProcessingMode MaskBlackProcessingMode{get;set;}
    /// <summary>マスクの白部分の処理方法。</summary>
    public MaskProcessingMode MaskWhiteProcessingMode{get;set;}

    #endregion

    #region ReadWrite

    /// <summary>デバック用に変数に読込む。</summary>
    protected override bool ReadInner(IniBase ini)
    {
      if(!base.ReadInner(ini)) return false;

      SrcImgKey=ini.GetValue<string>("SrcImgKey","");
      MaskImgKey=ini.GetValue<string>("MaskImgKey","");
      // By default the source is kept where the mask is white, and the rest becomes black.
      MaskBlackProcessingMode=ini.GetValue("MaskBlackProcessingMode",MaskProcessingMode.Black);
      MaskWhiteProcessingMode=ini.GetValue("MaskWhiteProcessingMode",MaskProcessingMode.SrcImg);

      return true;
    }

    /// <summary>デバック用に変数に書込む。</summary>
    protected override bool WriteInner(IniBase ini,bool all)
    {
      if(!base.WriteInner(ini,all)) return false;

      ini.SetValue("SrcImgKey",SrcImgKey);
      ini.SetValue("MaskImgKey",MaskImgKey);
      ini.SetValue("MaskBlackProcessingMode",MaskBlackProcessingMode);
      ini.SetValue("MaskWhiteProcessingMode",MaskWhiteProcessingMode);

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
      return new IAMaskTask();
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
        // Both keys are passed to KeyToTaskKeys as given, including empty ones.
        result.AddRange(IAResult.KeyToTaskKeys(SrcImgKey));
        result.AddRange(IAResult.KeyToTaskKeys(MaskImgKey));
        return result;
      }
    }

    /// <summary>
    /// 検査タスクの名前。各タスクは必ずこれを実装しなくてはならない。
    /// </summary>
    [System.ComponentModel.Browsable(false)]
    public override string Name{get{return ResStr(1);}}
    private static string ResStr(int no){return Program.ResStr.Get("IAMaskTask",no);}

    /// <summary>
    /// タスクのカテゴリ。
    /// </summary>
    public override IATaskCategory Category{get{return IATaskCategory.ImageProcess;}}

    #endregion
  }

  /// <summary>画像にマスク処理を開始するタスク。</summary>
  public class IAMaskTask : IATaskBase
  {
    #region IATaskBase メンバ

    /// <summary>
    /// タスクの動作本体。
    /// </summary>
    protected override void ActionInner(IATaskConfigBase configBase,IATaskResult taskResult)
    {
      IAMaskTaskConfig config=configBase as IAMaskTaskConfig;
      IplImage srcImg=GetImage(config.SrcImgKey);
      IplImage maskImg=GetImage(config.MaskImgKey);
      IplImage dstImg=Action(srcImg,maskImg,config.MaskBlackProcessingMode,config.MaskWhiteProcessingMode);
      // The masked image is stored under the empty key.
      taskResult.Images.Add("",dstImg);
    }

    /// <summary>マスク処理。</summary>
    /// <remarks>マスク画像の黒の部分で指定した処理を行い、白の部分はマスク画像の白、もしくはソース画像を描いた画像を出力する。</remarks>
    public static IplImage Action(IplImage srcImg,IplImage maskImg,MaskProcessingMode maskBlackProcessingMode,MaskProcessingMode maskWhiteProcessingMode)
    {
      // Intermediate images are registered with dis.Add inside this scope. The ORed image that is
      // returned is not registered.
      return Skin.Dispose(dis =>
      {
        if(srcImg==null) throw Exceptions.ArgumentNull("srcImg");
        if(maskImg==null) throw Exceptions.ArgumentNull("maskImg");
        // Both images must be single-channel and of equal size, because the masking applies
        // per-pixel binary operations between them and the averages are read from channel 0 only.
        if(srcImg.ElemChannels!=1) throw Exceptions.ArgumentInvalid("srcImg.ElemChannels != 1");
        if(maskImg.ElemChannels!=1) throw Exceptions.ArgumentInvalid("maskImg.ElemChannels != 1");
        if(srcImg.Size!=maskImg.Size) throw Exceptions.ArgumentInvalid("srcImg.Size != maskImg.Size");

        // マスクの反転画像を生成。
        IplImage maskNotImg=dis.Add(IANotTask.Action(maskImg));
        // BlackAvgとWhiteAvgを計算。
        int blackAvg=srcImg.Avg(maskNotImg)[0].ToInt();
        // OpenCV's masked average counts only the pixels where the mask is nonzero. So whiteAvg is
        // the source mean under the white part of the mask, and blackAvg above is the mean under
        // the inverted mask. Example: if the only source pixels under white mask pixels are 10 and
        // 30, whiteAvg is 20.
        int whiteAvg=srcImg.Avg(maskImg)[0].ToInt();
        // マスクの黒部分を描いたイメージを取得。
        IplImage blackImg=dis.Add(ActionMask(srcImg,maskNotImg,maskBlackProcessingMode,blackAvg,whiteAvg));
        // マスクの白部分を描いたイメージを取得。
        IplImage whiteImg=dis.Add(ActionMask(srcImg,maskImg,maskWhiteProcessingMode,blackAvg,whiteAvg));
        // orで結合。
        return IABinaryOperationTask.Action(blackImg,whiteImg,BinaryOperationType.Or);
      });
    }

    /// <summary>
    /// Renders one region, where maskImg is white inside that region and black outside it. For a
    /// mask of 0 and 255, every mode leaves pixels outside the region at 0, so the two region
    /// images do not overlap and the OR in Action can merge them. Example with the default modes: a
    /// mask pixel of 255 gives blackImg 0 and whiteImg src, so the result is src; a mask pixel of 0
    /// gives 0.
    /// </summary>
    private static IplImage ActionMask(IplImage srcImg,IplImage maskImg,MaskProcessingMode mode,int blackAvg,int whiteAvg)
    {
      switch(mode)
      {
      case MaskProcessingMode.SrcImg: return IABinaryOperationTask.Action(srcImg,maskImg,BinaryOperationType.And);
      case MaskProcessingMode.Black: return IACreateTask.Action(srcImg.Size,srcImg.Depth,srcImg.ElemChannels,Color.Black);
      case MaskProcessingMode.White: return maskImg.Clone();
      // ANDing the region mask with an average fills the region with that value. Example: with
      // blackAvg 40, pixels inside the region become 255 AND 40 = 40 and pixels outside become 0.
      case MaskProcessingMode.MaskBlackAvg: return IAImgAndValueOperationTask.Action(maskImg,blackAvg,BinaryOperationType.And);
      case MaskProcessingMode.MaskWhiteAvg: return IAImgAndValueOperationTask.Action(maskImg,whiteAvg,BinaryOperationType.And);
      // Any mode other than these five throws.
      default: throw new ArgumentOutOfRangeException("mode");
      }
    }

    #endregion
  }
}
