/*
 * Maps pairs of members between two types so objects can be copied in either direction, cloned
 * into a new instance or compared member by member. Add turns each pair of member expressions into
 * getter and setter delegates. It appends one copier per direction and one equality check to three
 * lists. Copy, Clone and Equals then run these lists in the order the pairs were added.
 */
using System;
using System.Linq.Expressions;
using System.Collections.Generic;

namespace Ralvero.Common.Data
{
    public class ObjectMapper<T1, T2>
    {
        public void Add<TValue>(Expression<Func<T1, TValue>> t1Getter,
            Expression<Func<T2, TValue>> t2Getter)
        {
            Action<T2, TValue> t2Setter; Func<T1, TValue> t1Getter2;
            ExpressionMixIn.GetNameAndGetterSetter(t1Getter,
                out var _, out Action<T1, TValue> t1Setter, out t1Getter2);

            ExpressionMixIn.GetNameAndGetterSetter(t2Getter,
                out var _, out t2Setter, out Func<T2, TValue> t2Getter2);

            this.T1ToT2Funcs.Add((t1, t2) =>
            {
                t2Setter.Invoke(t2, t1Getter2.Invoke(t1));
            });
            this.T2ToT1Funcs.Add((t2, t1) =>
            {
                t1Setter.Invoke(t1, t2Getter2.Invoke(t2));
            });
            this.EqualFuncs.Add((t1, t2) =>
            {
                var t1Value = t1Getter2.Invoke(t1);
                var t2Value = t2Getter2.Invoke(t2);

                // Null on both sides counts as equal and null on one side as unequal; otherwise
                // Equals on the T1 value decides, e.g. ints 5 and 5 match.
                if (t1Value == null && t2Value == null) return true;
                if (t1Value == null || t2Value == null) return false;

                return t1Getter2.Invoke(t1).Equals(t2Getter2.Invoke(t2));
            });
        }

        private List<Action<T1, T2>> T1ToT2Funcs { get; } = [];
        private List<Action<T2, T1>> T2ToT1Funcs { get; } = [];
        private List<Func<T1, T2, bool>> EqualFuncs { get; } = [];

        public void Copy(T1 t1, T2 t2)
        {
            foreach (var act in this.T1ToT2Funcs)
            {
                act(t1, t2);
            }
        }
        public void Copy(T2 t2, T1 t1)
        {
            foreach (var act in this.T2ToT1Funcs)
            {
                act(t2, t1);
            }
        }

        public T2 Clone(T1 t1)
        {
            // T2 must be a type CreateInstance can construct; only the mapped members are set on
            // the new object.
            var t2 = (T2)typeof(T2).CreateInstance();
            this.Copy(t1, t2);
            return t2;
        }
        public T1 Clone(T2 t2)
        {
            var t1 = (T1)typeof(T1).CreateInstance();
            this.Copy(t2, t1);
            return t1;
        }
        public bool Equals(T1 t1, T2 t2)
        {
            foreach (var equalFunc in this.EqualFuncs)
            {
                if (equalFunc(t1, t2) == false) return false;
            }
            // With no mapped pairs, any two objects compare as equal.
            return true;
        }
    }
}
