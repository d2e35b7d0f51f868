/*
 * Builds comparison delegates for VenderCodeInfo rows. GetSort compares on the chosen property
 * first, then walks a fixed tie-break list until some property differs. GetMonoSort maps a
 * property name to a single-key comparer. Its local Comp decides where empty strings go from
 * isAscending, then falls back to ordinary string comparison.
 */
using GalleVio.SqlServerModel;
using System;
using Ralvero.Common.Data;

namespace EvlaTix.VenderCodePlugin
{
    internal static class VenderCodeSortFunc
    {
        /// <summary>
        /// Tie-break order used after the primary property; the primary property may appear here
        /// again, where it simply yields 0 once more.
        /// </summary>
        static readonly string[] _sortPropertyNames = new string[]
        {
            nameof(VenderCodeInfo.VenderCode),
            nameof(VenderCodeInfo.McLocationCategoryType),
            nameof(VenderCodeInfo.Country),
            nameof(VenderCodeInfo.Company),
            nameof(VenderCodeInfo.Factory),
            nameof(VenderCodeInfo.Building),
            nameof(VenderCodeInfo.Line),
        };

        public static Func<VenderCodeInfo, VenderCodeInfo, int> GetSort(string propertyName, bool isAscending)
        {
            Func<VenderCodeInfo, VenderCodeInfo, int> lastSort = (x, y) =>
            {
                var result = GetMonoSort(propertyName, isAscending).Invoke(x, y);
                if (result != 0)
                    return result;

                // Stops at the first property that gives a nonzero result, so earlier entries
                // outrank later ones.
                foreach (var property in _sortPropertyNames)
                {
                    result = GetMonoSort(property, isAscending).Invoke(x, y);
                    if (result != 0)
                        return result;
                }

                return 0;
            };

            return lastSort;
        }



        static Func<VenderCodeInfo, VenderCodeInfo, int> GetMonoSort(string propertyName, bool isAscending)
        {
            Func<VenderCodeInfo, VenderCodeInfo, int> monoSort = (x, y) =>
            {
                // Default for any property name not matched below, which makes every pair compare
                // as equal.
                return 0;
            };

            switch (propertyName)
            {
                case nameof(VenderCodeInfo.VenderCode):
                    monoSort = (x, y) => Comp(x.VenderCode, y.VenderCode);
                    break;

                case nameof(VenderCodeInfo.McLocationCategoryType):
                {
                    // Orders by the enum's underlying integer values rather than by name.
                    monoSort = (x, y) => (int)x.McLocationCategoryType - (int)y.McLocationCategoryType;
                }
                    break;
                
                case nameof(VenderCodeInfo.Country):
                    monoSort = (x, y) => Comp(x.Country, y.Country);
                    break;
                
                case nameof(VenderCodeInfo.Company):
                    monoSort = (x, y) => Comp(x.Company, y.Company);
                    break;

                case nameof(VenderCodeInfo.Factory):
                    monoSort = (x, y) => Comp(x.Factory, y.Factory);
                    break;

                case nameof(VenderCodeInfo.Building):
                    monoSort = (x, y) => Comp(x.Building, y.Building);
                    break;

                case nameof(VenderCodeInfo.Line):
                    monoSort = (x, y) => Comp(x.Line, y.Line);
                    break;
            }

            return monoSort;



            // Only the empty cases depend on isAscending: with x = "A", y = "" and isAscending
            // true, the result is -1, so non-empty values come first.
            int Comp(string x, string y)
            {
                if (y.IsNullOrEmpty() &&
                    x.IsNullOrEmpty().Not())
                {
                    return isAscending ? -1 : 1;
                }
                else if (x.IsNullOrEmpty() &&
                        y.IsNullOrEmpty().Not())
                {
                    return isAscending ? 1 : -1;
                }
                else
                {
                    return x.CompareTo(y);
                }
            }
        }
    }
}
