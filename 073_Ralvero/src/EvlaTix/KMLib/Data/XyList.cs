using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
    // Declared in EvlaTix.KMLib, which every caller of the tree reaches (Ralvero.Common holds no such list yet)
    /// <summary>Points of a graph: x and y values in pairs</summary>
    public class XyList<T> : List<(T X, T Y)>
    {
        public XyList()
        {
        }

        /// <summary>Pairs xs and ys in order; the longer list's surplus is left out</summary>
        public XyList(IEnumerable<T> xs, IEnumerable<T> ys) : base(xs.Zip(ys, (x, y) => (x, y)))
        {
        }

        public void Add(T x, T y) => Add((x, y));

        /// <summary>Adds xs and ys paired in order</summary>
        public void AddRange(IEnumerable<T> xs, IEnumerable<T> ys) => AddRange(xs.Zip(ys, (x, y) => (x, y)));

        public List<T> Xs => this.Select(p => p.X).ToList();

        public List<T> Ys => this.Select(p => p.Y).ToList();
    }
}
