using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMLib
{
    public static class SoftTypeMixin
    {
        /// <summary>Every software type, in declaration order.</summary>
        public static List<SoftType> GetAll() => Enum.GetValues(typeof(SoftType)).Cast<SoftType>().ToList();
    }
}
