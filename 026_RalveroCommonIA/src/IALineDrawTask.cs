/*
 * Draws straight lines onto a copy of an image. IALineDrawTaskConfig stores the two end points as
 * IAIntTag values, along with a color and a width, and persists them through IniBase. It also
 * reports which other tasks' results the tags and image inputs depend on. IALineDrawTask resolves
 * each tag into a keyed list of integers and pairs the four lists by key, so one run can draw
 * several lines. The drawn copy is stored as the task's image result.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
  /// <summary>線を描く。</summary>
  [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
  public class IALineDrawTaskConfig : IADrawTaskConfigBase
  {
    /// <summary>開始位置X。</summary>
    public IAIntTag X{get;set;}
    /// <summary>開始位置Y。</summary>
    public IAIntTag Y{get;set;}
    /// <summary>終了位置X。</summary>
    public IAIntTag X2{get;set;}
    /// <summary>終了位置Y。</summary>
    public IAIntTag Y2{get;set;}
    /// <summary>線の色。</summary>
    public Color Color{get;set;}
    /// <summary>線の幅。</summary>
    public int LineWidth{get;set;}

    #region ReadWrite

    /// <summary>デバック用に変数に読込む。</summary>
    protected override bool ReadInner(IniBase ini)
    {
      if(!base.ReadInner(ini)) return false;

      // With no stored value, the line runs from (100,100) to (200,200) and is 1 pixel wide.
      X=ini.GetValue("X",new IAIntTag(100));
      Y=ini.GetValue("Y",new IAIntTag(100));
      X2=ini.GetValue("X2",new IAIntTag(200));
      Y2=ini.GetValue("Y2",new IAIntTag(200));
      // The color is stored as the packed 32-bit ARGB integer that WriteInner writes, so
      // Color.FromArgb(int) and ToArgb round-trip it.
      Color=Color.FromArgb(ini.GetValue("Color",0));
      LineWidth=ini.GetValue("LineWidth",1);

      return true;
    }

    /// <summary>デバック用に変数に書込む。</summary>
    protected override bool WriteInner(IniBase ini,bool all)
    {
      if(!base.WriteInner(ini,all)) return false;

      ini.SetValue("X",X);
      ini.SetValue("Y",Y);
      ini.SetValue("X2",X2);
      ini.SetValue("Y2",Y2);
      ini.SetValue("Color",Color.ToArgb());
      ini.SetValue("LineWidth",LineWidth);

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
      return new IALineDrawTask();
    }

    /// <summary>
    /// タスク間での参照関係で使用している名称の一覧。KeyGetValueも対象とする。
    /// </summary>
    public override List<string> UsedTaskKeys
    {
      get
      {
        List<string> result = base.UsedTaskKeys;

        result.AddRange(UsedImageTaskKeys);

        // Only tags whose Key is non-empty refer to another task, so a tag holding a plain number
        // adds no dependency.
        if(X.Key.Any()) result.AddRange(X.TaskKeys);
        if(Y.Key.Any()) result.AddRange(Y.TaskKeys);
        if(X2.Key.Any()) result.AddRange(X2.TaskKeys);
        if(Y2.Key.Any()) result.AddRange(Y2.TaskKeys);

        return result;
      }
    }

    /// <summary>
    /// 検査タスクの名前。各タスクは必ずこれを実装しなくてはならない。
    /// </summary>
    [System.ComponentModel.Browsable(false)]
    public override string Name{get{return ResStr(1);}}
    private static string ResStr(int no){return Program.ResStr.Get("IALineDrawTask",no);}

    /// <summary>
    /// タスクのカテゴリ。
    /// </summary>
    public override IATaskCategory Category{get{return IATaskCategory.ImageDraw;}}

    #endregion
  }

  /// <summary>線を描く。</summary>
  public class IALineDrawTask : IADrawTaskBase
  {
    #region IATaskBase メンバ

    /// <summary>
    /// タスクの動作本体。
    /// </summary>
    protected override void ActionInner(IADrawTaskConfigBase configBase,IATaskResult taskResult,IplImage srcImg)
    {
      IALineDrawTaskConfig config=configBase as IALineDrawTaskConfig;
      // Each tag resolves to a SortedList whose keys index the values, so the four coordinates are
      // matched up by key rather than by position.
      SortedList<int,int> xs=GetObjects<int>(config.X);
      SortedList<int,int> ys=GetObjects<int>(config.Y);
      SortedList<int,int> x2s=GetObjects<int>(config.X2);
      SortedList<int,int> y2s=GetObjects<int>(config.Y2);
      // The union of the keys from all four lists decides which lines are drawn, one per distinct
      // key.
      List<int> index=xs.Keys.ToList();
      index.AddRange(ys.Keys);
      index.AddRange(x2s.Keys);
      index.AddRange(y2s.Keys);
      index=index.RemoveOverlap();
      foreach(int key in index)
      {
        // A list that lacks a key borrows its lowest-keyed value, since SortedList orders by key.
        // Example: xs={0:10,1:20}, ys={0:5}, x2s={0:50}, y2s={0:60} gives lines (10,5)-(50,60) and
        // (20,5)-(50,60). If one of the lists were empty, First would throw.
        if(!xs.ContainsKey(key)) xs.Add(key,xs.First().Value);
        if(!ys.ContainsKey(key)) ys.Add(key,ys.First().Value);
        if(!x2s.ContainsKey(key)) x2s.Add(key,x2s.First().Value);
        if(!y2s.ContainsKey(key)) y2s.Add(key,y2s.First().Value);
      }

      // The lines are drawn on a fresh image of the same size, depth and channel count, so srcImg
      // itself is left unchanged.
      IplImage dstImg=Cv.CreateImage(srcImg.Size,srcImg.Depth,srcImg.ElemChannels);
      srcImg.Copy(dstImg);
      foreach(int i in index)
      {
        CvPoint p1=new CvPoint(xs[i],ys[i]);
        CvPoint p2=new CvPoint(x2s[i],y2s[i]);
        // Points come from the filled lists by key, so every key in index has all four coordinates
        // by this point.
        dstImg.DrawLine(p1,p2,config.Color.ToCvColor(),config.LineWidth);
      }

      // The drawn copy is stored under the empty key.
      taskResult.Images.Add("",dstImg);
    }

    #endregion
  }
}
