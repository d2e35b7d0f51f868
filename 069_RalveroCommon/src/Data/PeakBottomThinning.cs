/*
 * Thins a list by replacing each full block of step*2 items with its minimum and maximum, kept in
 * the order they occurred; the caller's variable gets the new list.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
    public static class PeakBottomThinning
    {
        public static void Execute<T>(ref List<T> values, int step) where T : IComparable
        {
            if (values.IsNullOrEmpty())
            {
                return;
            }

            if (step < 2)
            {
                return;
            }

            var result = new List<T>();
            // Trailing items that do not fill a block are dropped: step 2 on 5, 1, 4, 9, 3, 2, 8
            // makes one block 5, 1, 4, 9 and yields 1, 9.
            foreach (var i in (values.Count / step / 2).Times())
            {
                int wkStep = i * step * 2;
                var wkList = values.Skip(wkStep).Take(step * 2).ToList();
                if (wkList.IsNullOrEmpty())
                {
                    break;
                }

                var ranking = List.New(
                    wkList.GetMinIndex(),
                    wkList.GetMaxIndex());

                //時間的に前、つまり山が先に現れた場合は逆転
                if (ranking[1] < ranking[0])
                {
                    ranking.Reverse();
                }

                result.Add(wkList[ranking[0]]);
                result.Add(wkList[ranking[1]]);
            }
            values = result;
        }
    }
}
