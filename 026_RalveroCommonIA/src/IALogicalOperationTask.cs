/*
 * Combines up to four boolean results of other tasks with one logical operation.
 * IALogicalOperationTaskConfig keeps the four source keys in a list that ReadInner fixes at four
 * slots. It exposes each slot as its own property and persists the slots as SrcValueKey0 to
 * SrcValueKey3. IALogicalOperationTask fetches a bool for each non-blank key, folds the values
 * with the static Action and stores the outcome under "Value".
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
  /// <summary>論理演算のタスク。</summary>
  [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
  public class IALogicalOperationTaskConfig : IATaskConfigBase
  {
    #region プロパティ

    /// <summary>論理演算でのソース値。null、空文字も許容する。</summary>
    internal List<string> SrcValueKeys{get;set;}
    /// <summary>処理種別。</summary>
    public LogicalOperationType Type{get;set;}

    /// <summary>とりあえずプロパティグリッドで編集できるようにしておく。</summary>
    public string SrcValueKeys0
    {
      // This reads the list that ReadInner builds. Slots 0 to 3 exist only because ReadInner adds
      // four entries, and before ReadInner has run, SrcValueKeys is not set.
      get{return SrcValueKeys[0];}
      set{SrcValueKeys[0]=value;}
    }

    /// <summary>とりあえずプロパティグリッドで編集できるようにしておく。</summary>
    public string SrcValueKeys1
    {
      get{return SrcValueKeys[1];}
      set{SrcValueKeys[1]=value;}
    }

    /// <summary>とりあえずプロパティグリッドで編集できるようにしておく。</summary>
    public string SrcValueKeys2
    {
      get{return SrcValueKeys[2];}
      set{SrcValueKeys[2]=value;}
    }

    /// <summary>とりあえずプロパティグリッドで編集できるようにしておく。</summary>
    public string SrcValueKeys3
    {
      get{return SrcValueKeys[3];}
      set{SrcValueKeys[3]=value;}
    }

    #endregion

    #region ReadWrite

    /// <summary>デバック用に変数に読込む。</summary>
    protected override bool ReadInner(IniBase ini)
    {
      // The four empty slots are created before base.ReadInner is called, so the list exists with
      // four entries even when the base read fails and this method returns false.
      SrcValueKeys=new List<string>();
      for(int i=0;i<4;++i) SrcValueKeys.Add("");

      if(!base.ReadInner(ini)) return false;

      // Each slot is read from SrcValueKey{index}. A missing entry becomes an empty string, which
      // later marks the slot as unused.
      for(int i=0;i<SrcValueKeys.Count;++i) SrcValueKeys[i]=ini.GetValue<string>(StringMixIn.FormatStr("SrcValueKey{0}",i),"");
      // Without a stored value, the operation defaults to And.
      Type=ini.GetValue("Type",LogicalOperationType.And);

      return true;
    }

    /// <summary>デバック用に変数に書込む。</summary>
    protected override bool WriteInner(IniBase ini,bool all)
    {
      if(!base.WriteInner(ini,all)) return false;

      for(int i=0;i<SrcValueKeys.Count;++i) ini.SetValue(StringMixIn.FormatStr("SrcValueKey{0}",i),SrcValueKeys[i]);
      ini.SetValue("Type",Type);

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
      return new IALogicalOperationTask();
    }

    /// <summary>
    /// タスク間での参照関係で使用している名称の一覧。KeyGetValueも対象とする。
    /// </summary>
    public override List<string> UsedTaskKeys
    {
      get
      {
        List<string> result=base.UsedTaskKeys;
        // Blank slots are skipped here just as in ActionInner, so only filled keys count as
        // dependencies.
        foreach(string key in SrcValueKeys)
          if(!key.IsNullOrWhiteSpace())
            result.AddRange(IAResult.KeyToTaskKeys(key));
        return result;
      }
    }

    /// <summary>
    /// 検査タスクの名前。各タスクは必ずこれを実装しなくてはならない。
    /// </summary>
    [System.ComponentModel.Browsable(false)]
    public override string Name{get{return ResStr(1);}}
    private static string ResStr(int no){return Program.ResStr.Get("IALogicalCalkTask",no);}

    /// <summary>
    /// タスクのカテゴリ。
    /// </summary>
    public override IATaskCategory Category{get{return IATaskCategory.ValueCalc;}}

    #endregion
  }

  /// <summary>論理演算のタスク。</summary>
  public class IALogicalOperationTask : IATaskBase
  {
    #region IATaskBase メンバ

    /// <summary>
    /// タスクの動作本体。
    /// </summary>
    protected override void ActionInner(IATaskConfigBase configBase,IATaskResult taskResult)
    {
      IALogicalOperationTaskConfig config=configBase as IALogicalOperationTaskConfig;
      List<bool> vals=new List<bool>();
      // Blank keys are dropped, so Action receives only the filled slots, in slot order.
      foreach(string key in config.SrcValueKeys)
        if(!key.IsNullOrWhiteSpace())
          vals.Add(GetObject<bool>(key));
      taskResult.Objects.Add("Value",Action(vals,config.Type));
    }

    /// <summary>論理演算。</summary>
    public static bool Action(List<bool> values,LogicalOperationType type)
    {
      bool result=false;
      // The ForEach extension passes each element together with its index. The first element seeds
      // result, and the And or Or applied on that same step combines the value with itself, which
      // leaves it unchanged.
      values.ForEach((i,value) =>
      {
        if(i==0) result=value;
        if(type.EqualsAny(LogicalOperationType.And,LogicalOperationType.Nand)) result&=value;
        if(type.EqualsAny(LogicalOperationType.Or,LogicalOperationType.Nor)) result|=value;
      });
      // Negation is applied after the whole fold, so Nand computes not(a and b and ...). Example:
      // [true,false] with Nand folds to false and returns true. With an empty list the fold never
      // runs, so And and Or return false while Nand and Nor return true.
      if(type.EqualsAny(LogicalOperationType.Nand,LogicalOperationType.Nor))
        result=!result;
      return result;
    }

    #endregion
  }
}
