/*
 * Builds the figures for a machine-maintenance dashboard from a search's accident lists, keyed by
 * machine id. Create passes the search's end-date range and accidents to CalcAll, which must fill
 * FiscalYears first because both later passes key every per-year dictionary by those fiscal-year
 * start dates. The aggregate pass buckets accidents by impact level and by the fiscal year of
 * their end date, then counts them and totals man-hours and money per currency. The reliability
 * pass files each machine's accidents by fiscal year of occurrence and merges overlapping outages.
 * It then derives MTTR, MTBF and availability per machine and year and averages them across
 * machines, in four variants split by impact filter and by whether cross-year outages are cut at
 * year boundaries.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.McMaintenanceDashboardPlugin.Forms;
using GalleVio.AzureDb;
using GalleVio.TimeBasedMaintenance;

namespace EvlaTix.McMaintenanceDashboardPlugin
{
  /// <summary>
  /// ダッシュボードの表示するデータの記憶するクラス
  /// </summary>
  public class DashboardData
  {
    /// <summary> 年度のリスト </summary>
    public List<DateTime> FiscalYears { get; private set; } = new List<DateTime> ();
    /// <summary> 故障件数 </summary>
    public Dictionary<ImpactLevel, Dictionary<DateTime, int>> AccidentCounts { get; private set; } = new Dictionary<ImpactLevel, Dictionary<DateTime, int>> ();
    /// <summary> 実稼動時間 </summary>
    public Dictionary<ImpactLevel, Dictionary<DateTime, double>> ActualManHours { get; private set; } = new Dictionary<ImpactLevel, Dictionary<DateTime, double>> ();
    /// <summary> 合計損益 </summary>
    public Dictionary<string, Dictionary<ImpactLevel, Dictionary<DateTime, double>>> Moneies { get; private set; } = new  Dictionary<string, Dictionary<ImpactLevel, Dictionary<DateTime, double>>> ();
    /// <summary>
    /// Per currency symbol, the highest fiscal-year total of Moneies summed over all impact levels.
    /// </summary>
    public Dictionary<string, double> MaxMoneies { get; private set; } = new Dictionary<string, double> ();
    /// <summary> 信頼性数値全影響レベル </summary>
    public Dictionary<DateTime, ReliabilityParam> ReliabilityParamsAllImpact { get; private set; } = new Dictionary<DateTime, ReliabilityParam> ();
    /// <summary> 信頼性数値影響レベルAかB </summary>
    public Dictionary<DateTime, ReliabilityParam> ReliabilityParamsOnlyImpactAandB { get; private set; } = new Dictionary<DateTime, ReliabilityParam> ();
    /// <summary> 信頼性数値全影響レベル 停止時間は全てを計算 </summary>
    public Dictionary<DateTime, ReliabilityParam> ReliabilityParamsAllImpactForMttr { get; private set; } = new Dictionary<DateTime, ReliabilityParam> ();
    /// <summary> 信頼性数値影響レベルAとB 停止時間は全てを計算 </summary>
    public Dictionary<DateTime, ReliabilityParam> ReliabilityParamsOnlyImpactAandBForMttr { get; private set; } = new Dictionary<DateTime, ReliabilityParam> ();

    /// <summary>
    /// シーケンスからダッシュボードデータ生成
    /// </summary>
    /// <param name="seq"></param>
    /// <returns></returns>
    public static DashboardData Create (McMaintenanceDashboardSeq seq)
    {
      var data = new DashboardData ();
      // The search's end-date bounds, not the accidents' own dates, decide which fiscal years get
      // buckets.
      data.CalcAll (seq.SearchCondition.EndFromDate, seq.SearchCondition.EndToDate, seq.Accidents);

      return data;
    }

    private void CalcAll (DateTime startDate, DateTime endDate, Dictionary<string, List<McAccident>> accidentsByMc)
    {
      // FiscalYears must be set before the next two calls, since each builds its per-year
      // dictionaries from it.
      FiscalYears = CalcFiscalYears (startDate, endDate);
      CalcAggregateValues (accidentsByMc);
      CalcAllReliabilityParams (accidentsByMc);
    }

    /// <summary>
    /// 年度リスト計算
    /// </summary>
    /// <param name="startDate"></param>
    /// <param name="endDate"></param>
    /// <returns></returns>
    private static List<DateTime> CalcFiscalYears (DateTime startDate, DateTime endDate)
    {
      var fiscalYears = new List<DateTime> ();

      // Steps a year at a time from the fiscal-year start that holds startDate while still before
      // the fiscal-year end that holds endDate, so both dates' years are included; two dates in
      // the same fiscal year give a single entry.
      for (var fiscalYear = startDate.GetFiscalYearStart (); fiscalYear < endDate.GetFiscalYearEnd () ; fiscalYear = fiscalYear.AddYears (1))
      {
        fiscalYears.Add (fiscalYear);
      }

      return fiscalYears;
    }

    /// <summary>
    /// 集約値計算
    /// </summary>
    /// <param name="accidentsByMc"></param>
    private void CalcAggregateValues (Dictionary<string, List<McAccident>> accidentsByMc)
    {
      var allAccidents = accidentsByMc.Values.Flat ().ToList ();
      // Each distinct currency symbol, sorted, gets its own Moneies table; with no accidents one
      // empty-string key is added, so Moneies and MaxMoneies still hold one entry with all-zero
      // totals.
      var currencySymbols = allAccidents.Select (x => x.CurrencySymbol).Distinct ().OrderBy ().ToList ();
      if (currencySymbols.Any ().Not ()) { currencySymbols.Add (""); }

      // 年度、影響レベルに属する故障情報を取得
      var accidentsByImpact = ImpactLevelMixIn
        .GetAllWithoutNone ()
        .ToDictionary (x => x,
        x => FiscalYears.ToDictionary (y => y,
        _ => new List<McAccident> ()));

      allAccidents.ForEach (x =>
      {
        var year = x.EndDate.GetFiscalYearStart ();

        // Accidents go to the fiscal year of their end date; when ValueOrDefault finds no bucket,
        // the null-conditional chain drops the accident (for example level None, or a year outside
        // FiscalYears).
        accidentsByImpact.ValueOrDefault (x.ImpactLevel)?.ValueOrDefault (year)?.Add (x);
      });

      // 影響レベルと年度ごとの故障回数を計算
      AccidentCounts = ImpactLevelMixIn
        .GetAllWithoutNone ()
        .ToDictionary (
        x => x,
        x => FiscalYears.ToDictionary (
          y => y,
          _ => 0));

      // 影響レベルと年度ごとの実稼動時間計算
      ActualManHours = ImpactLevelMixIn
        .GetAllWithoutNone ()
        .ToDictionary (
        x => x,
        x => FiscalYears.ToDictionary (
          y => y,
          _ => 0.0));

      // 各通貨単位ごとに影響レベル、年度ごとの損益初期化
      Moneies = currencySymbols
        .ToDictionary (
        x => x, c => ImpactLevelMixIn
        .GetAllWithoutNone ()
        .ToDictionary (
          y => y,
          x => FiscalYears.ToDictionary (
            z => z,
            _ => 0.0)));

      // Counts are assigned rather than added because each bucket is visited once; man-hours and
      // money accumulate onto the zeros set above, money under the accident's own currency key.
      accidentsByImpact.ForEach ((impact, accidentsByYear) =>
      {
        accidentsByYear.ForEach ((year, accidents) =>
        {
          AccidentCounts.ValueOrDefault (impact, new Dictionary<DateTime, int> ())[year] = accidents.Count;

          accidents.ForEach (accident =>
          {
            ActualManHours.ValueOrDefault (impact, new Dictionary<DateTime, double> ())[year] += accident.ActualManHours;
            Moneies.ValueOrDefault (accident.CurrencySymbol, new Dictionary<ImpactLevel, Dictionary<DateTime, double>> ()).ValueOrDefault (impact, new  Dictionary<DateTime, double> ())[year] += accident.Money;
          });
        });
      });

      // For each currency, each year's totals are summed over impact levels and the largest is
      // kept; for example A=100 and B=50 in one year and A=200 in the next gives 200.
      MaxMoneies = currencySymbols.ToDictionary (c => c, c => FiscalYears.ToList (y => Moneies[c].Keys.Sum (i => Moneies[c][i].ValueOrDefault (y)))
        .Max ());
    }

    /// <summary>
    /// 全信頼性パラメータ計算
    /// </summary>
    /// <param name="accidentsByMc"></param>
    private void CalcAllReliabilityParams (Dictionary<string, List<McAccident>> accidentsByMc)
    {
      // Every machine gets fresh lists for all fiscal years, so later lookups by year need no
      // existence check.
      Dictionary<DateTime, List<McAccident>> MakeDictionaryYearBasedToAccidents () => FiscalYears.ToDictionary (y => y, _ => new List<McAccident> ());

      // Files an accident under the fiscal year of its occurrence date in the all-levels map, and
      // in the A/B map only when its level is A or B; the machine's entry must already exist,
      // because the outer indexer is used directly.
      void BringInAccidentsByYear (string mcId, McAccident accident, Dictionary<string, Dictionary<DateTime, List<McAccident>>> listForAll, Dictionary<string, Dictionary<DateTime, List<McAccident>>> listForOnlyAb)
      {
        var startOfYear = accident.OccuredDate.GetFiscalYearStart ();

        listForAll[mcId].ValueOrDefault (startOfYear)?.Add (accident);

        if (accident.ImpactLevel.IsAorB().Not()) { return; }

        listForOnlyAb[mcId].ValueOrDefault (startOfYear)?.Add (accident);
      }

      // 出力用データ生成
      var accidentsByYearByMc = new Dictionary<string, Dictionary<DateTime, List<McAccident>>> ();
      // ToDictionary on the still-empty map just yields another empty map, so the four maps are
      // independent and are filled per machine below.
      var accidentsOnlyAbByYearByMc = accidentsByYearByMc.ToDictionary ();

      var accidentsByYearByMcForOnlyMttr = accidentsByYearByMc.ToDictionary ();
      var accidentsOnlyAbByYearByMcForOnlyMttr = accidentsByYearByMc.ToDictionary ();

      accidentsByMc.ForEach ((mcId, accidents) =>
      {
        // A machine without accidents gets no entry and so adds nothing to the per-year averages.
        if (accidents.Any().Not()) { return; }

        // mcIdを初期化
        accidentsByYearByMc[mcId] = MakeDictionaryYearBasedToAccidents ();
        accidentsOnlyAbByYearByMc[mcId] = MakeDictionaryYearBasedToAccidents ();

        accidentsByYearByMcForOnlyMttr[mcId] = MakeDictionaryYearBasedToAccidents ();
        accidentsOnlyAbByYearByMcForOnlyMttr[mcId] = MakeDictionaryYearBasedToAccidents ();

        // The sort matters because UnifyAccidentsOverlappingPeriod compares each accident only
        // with the group built from the ones before it.
        accidents = accidents.OrderBy (x => x.OccuredDate).ToList ();

        // Each accident goes in twice: cut at fiscal-year boundaries into the first two maps, and
        // whole, under its occurrence year, into the two MTTR maps.
        accidents.ForEach (accident =>
        {
          // 年度をまたぐ故障情報を分割
          SplitAccidentSpanningYears (accident).ForEach (x =>
          {
            // Each piece lands in the fiscal year it starts in, so a cross-year outage adds
            // downtime to every year it covers.
            BringInAccidentsByYear (mcId, x, accidentsByYearByMc, accidentsOnlyAbByYearByMc);
          });

          // 停止時間はまたぐ故障もすべて足すので　分けていない
          BringInAccidentsByYear (mcId, accident, accidentsByYearByMcForOnlyMttr, accidentsOnlyAbByYearByMcForOnlyMttr);
        });
      });

      // 全影響レベル
      ReliabilityParamsAllImpact = CalcReliabilityParams (accidentsByYearByMc);
      // 影響レベルがAとB
      ReliabilityParamsOnlyImpactAandB = CalcReliabilityParams (accidentsOnlyAbByYearByMc);

      // 故障停止時間を比較するときの全影響レベル
      ReliabilityParamsAllImpactForMttr = CalcReliabilityParams (accidentsByYearByMcForOnlyMttr);
      // 故障停止時間を比較するときの影響レベルがAとB
      ReliabilityParamsOnlyImpactAandBForMttr = CalcReliabilityParams (accidentsOnlyAbByYearByMcForOnlyMttr);
    }

    /// <summary>
    /// 信頼性パラメータ計算
    /// </summary>
    /// <param name="accidentsByYearByMc"></param>
    /// <returns></returns>
    private Dictionary<DateTime, ReliabilityParam> CalcReliabilityParams (Dictionary<string, Dictionary<DateTime, List<McAccident>>> accidentsByYearByMc)
    {
        // For each machine and fiscal year, overlapping outages are merged first, so parallel
        // stoppages count once, and then the figures are derived over that year's full period.
        var minMaxAccsByYear = accidentsByYearByMc
                  .Select (x =>
                  {
                    return x.Value.ToDictionary (y => y.Key, y =>
                    {
                      var accs = UnifyAccidentsOverlappingPeriod (y.Value);
                      var (startDate, endDate) = y.Key.GetFiscalYearPeriod ();
                      var (mttr, mtbf) = CalcMttrAndMtbf (startDate, endDate, accs);

                      var availability = CalcAvailability (mtbf, mttr);

                      return new ReliabilityParam (mtbf, mttr, availability);
                    });
                  })
                  .Flat ()
                  .Aggregate (FiscalYears.ToDictionary (x => x, _ => new List<ReliabilityParam> ()), (prams, pram) =>
                  {
                    // The seed holds every fiscal year, so each year collects one parameter set
                    // per machine.
                    prams.ValueOrDefault (pram.Key)?.Add (pram.Value);
                    return prams;
                  });

      // Machines are averaged with equal weight; since each machine map holds all fiscal years, a
      // year's list is empty only when no machine had an accident, and then every value is -100.
      return minMaxAccsByYear.ToDictionary (x => x.Key, x =>
      {
        // 平均値をとる
        if (x.Value.Any ().Not ()) { return new ReliabilityParam (-100d, -100d, -100d); }

        var mtbf = x.Value.Average (p => p.Mtbf);
        var mttr = x.Value.Average (p => p.Mttr);
        var availability = x.Value.Average (p => p.Availability);

        return new ReliabilityParam (mtbf, mttr, availability);
      });
    }

    /// <summary>
    /// 年度をまたいだ故障をまたいでいる故障情報分割
    /// </summary>
    /// <param name="accident"></param>
    /// <returns></returns>
    public static List<McAccident> SplitAccidentSpanningYears (McAccident accident)
    {
      var period = new Range<DateTime> (accident.OccuredDate, accident.EndDate);
      var periodsList = new List<(DateTime Start, DateTime End)> ();

      // Each pass starts a piece and jumps to the next fiscal-year start; an accident that starts
      // in one year and ends in the next yields two pieces, and one whose end precedes its
      // occurrence yields none.
      for (var year = accident.OccuredDate; year <= accident.EndDate; year = year.AddYears (1).GetFiscalYearStart ())
      {
        var startOfSplit = year;
        // The piece ends at the fiscal-year end, passed through ValidateValue on the accident's
        // own range so the last piece is bounded by it.
        var endOfSplit = period.ValidateValue (year.GetFiscalYearEnd ());

        periodsList.Add ((startOfSplit, endOfSplit));
      }

      return periodsList.ToList (x =>
      {
        // Each piece is a copy of the accident with only its dates changed, so other fields such
        // as level and money are repeated on every piece.
        var newAccident = accident.Copy ();
        newAccident.OccuredDate = x.Start;
        newAccident.StartDate = x.Start;
        newAccident.EndDate = x.End;
        return newAccident;
      });
    }

    /// <summary>
    /// 重複している期間を持つ故障情報を単一にする
    /// </summary>
    /// <param name="accidents"></param>
    /// <returns></returns>
    public static List<McAccident> UnifyAccidentsOverlappingPeriod (List<McAccident> accidents)
    {
      // An accident joins the current group when its occurrence date falls within the group's
      // span, from the earliest occurrence to the latest end.
      bool IsOverlap (McAccident acc, List<McAccident> accs) => new Range<DateTime> (accs.Min (x => x.OccuredDate),
        accs.Max (x => x.EndDate)).Contains (acc.OccuredDate);

      McAccident Unify (List<McAccident> accs)
      {
        // The merged record keeps every field but the dates from the group's first accident and
        // widens its dates to cover the whole group.
        var unifiedAccident = accs.First ().Copy ();

        unifiedAccident.OccuredDate = accs.Min (x => x.OccuredDate);
        unifiedAccident.StartDate = unifiedAccident.OccuredDate;
        unifiedAccident.EndDate = accs.Max (x => x.EndDate);

        return unifiedAccident;
      }

      // Zero or one accident is returned as the same list instance, not a copy.
      if (accidents.Count <= 1) { return accidents; }

      var unifiedAccidents = new List<McAccident> ();
      var resultAccidents = new List<McAccident> () { accidents.First () };

      foreach (var accident in accidents.Skip (1))
      {
        // For input sorted by occurrence, periods 1–5, 3–10 and 12–13 give a first group of the
        // first two, merged to 1–10, and the third alone.
        if (IsOverlap (accident, resultAccidents).Not ())
        {
          unifiedAccidents.Add (Unify (resultAccidents));
          resultAccidents.Clear ();
        }

        resultAccidents.Add (accident);
      }

      // The group still open after the loop is never empty, because it always holds at least the
      // last accident.
      unifiedAccidents.Add (Unify (resultAccidents));

      return unifiedAccidents;
    }

    /// <summary>
    /// 平均復旧時間と平均故障時間をタプルで戻す
    /// </summary>
    /// <param name="startDate"></param>
    /// <param name="endDate"></param>
    /// <param name="accidents"></param>
    /// <returns></returns>
    public static (double mttr, double mtbf) CalcMttrAndMtbf (DateTime startDate, DateTime endDate, List<McAccident> accidents)
    {
      double GetRepairDays (McAccident accident)
      {
        // Both ends count, so an outage that starts and ends on the same date counts as one day;
        // any time of day shows up as a fraction.
        var dif = (accident.EndDate - accident.OccuredDate).Add (1.Day ());
        return dif.TotalDays;
      }

      var totalSpan = (endDate - startDate).Add (1.Day ());
      var totalSpanDays = totalSpan.TotalDays;

      // With no outage the year counts as one whole failure-free interval, so availability comes
      // out at 100.
      if (accidents.Any ().Not ()) { return (0, totalSpanDays); }

      var mttrSum = accidents.Sum (GetRepairDays);
      // For a 365-day span with outages of 3 and 5 days, MTTR is 8/2 = 4 and MTBF is (365 − 8)/2 =
      // 178.5.
      return (mttrSum / accidents.Count, (totalSpanDays - mttrSum) / accidents.Count);
    }


    /// <summary>
    /// 可用性を求める
    /// </summary>
    /// <param name="mtbf"></param>
    /// <param name="mttr"></param>
    /// <returns></returns>
    private static double CalcAvailability (double mtbf, double mttr)
    {
      // Availability is a percentage; with the figures above, 178.5/(178.5 + 4) × 100 ≈ 97.8.
      return mtbf / (mtbf + mttr) * 100.0;
    }
  }
}
