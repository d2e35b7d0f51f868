using System;
using System.Collections.Generic;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// A switch written as an expression: value.Switch().Case(a, …).Case(b, …).Default(…) or
    /// .Exception(). A Case without a result falls through to the next Case that has one; the
    /// first matching Case wins; Exception() throws when none matched.
    /// </summary>
    public class Switcher<T>
    {
        protected T Value { get; }
        protected bool Matched { get; set; }
        protected bool Pending { get; set; }

        public Switcher(T value)
        {
            Value = value;
        }

        protected bool Hit(T value)
        {
            if (Matched) return false;
            if (Pending || EqualityComparer<T>.Default.Equals(Value, value))
            {
                Matched = true;
                return true;
            }
            return false;
        }

        /// <summary>A case that shares the next case's result</summary>
        public Switcher<T> Case(T value)
        {
            if (!Matched && EqualityComparer<T>.Default.Equals(Value, value)) Pending = true;
            return this;
        }

        public Switcher<T> Case(T value, System.Action action)
        {
            if (Hit(value)) action();
            return this;
        }

        /// <summary>A case for every value the condition holds for</summary>
        public Switcher<T> Case(Func<T, bool> condition, System.Action action)
        {
            if (!Matched && condition(Value)) { Matched = true; action(); }
            return this;
        }

        public Switcher<T, TResult> Case<TResult>(Func<T, bool> condition, Func<TResult> func) =>
            new Switcher<T, TResult>(Value, Matched, Pending).Case(condition, func);

        public Switcher<T, TResult> Case<TResult>(Func<T, bool> condition, TResult result) =>
            new Switcher<T, TResult>(Value, Matched, Pending).Case(condition, result);

        public Switcher<T, TResult> Case<TResult>(T value, Func<TResult> func) =>
            new Switcher<T, TResult>(Value, Matched, Pending).Case(value, func);

        public Switcher<T, TResult> Case<TResult>(T value, TResult result) =>
            new Switcher<T, TResult>(Value, Matched, Pending).Case(value, result);

        /// <summary>A case whose result is made from the value</summary>
        public Switcher<T, TResult> Case<TResult>(T value, Func<T, TResult> func) =>
            new Switcher<T, TResult>(Value, Matched, Pending).Case(value, func);

        public void Default(System.Action action)
        {
            if (!Matched) action();
        }

        /// <summary>Throws when no case matched</summary>
        public void Exception()
        {
            if (!Matched) throw new ArgumentOutOfRangeException(nameof(Value), Value, "No case for the value");
        }
    }

    public class Switcher<T, TResult> : Switcher<T>
    {
        private TResult Result { get; set; }

        internal Switcher(T value, bool matched, bool pending) : base(value)
        {
            Matched = matched;
            Pending = pending;
        }

        public new Switcher<T, TResult> Case(T value)
        {
            base.Case(value);
            return this;
        }

        public new Switcher<T, TResult> Case(T value, Func<TResult> func)
        {
            if (Hit(value)) Result = func();
            return this;
        }

        public new Switcher<T, TResult> Case(T value, TResult result)
        {
            if (Hit(value)) Result = result;
            return this;
        }

        public Switcher<T, TResult> Case(T value, Func<T, TResult> func)
        {
            if (Hit(value)) Result = func(Value);
            return this;
        }

        public Switcher<T, TResult> Case(Func<T, bool> condition, Func<TResult> func)
        {
            if (!Matched && condition(Value)) { Matched = true; Result = func(); }
            return this;
        }

        public Switcher<T, TResult> Case(Func<T, bool> condition, TResult result)
        {
            if (!Matched && condition(Value)) { Matched = true; Result = result; }
            return this;
        }

        /// <summary>A case that names its result type again: the same switch (and its result) when that is TResult</summary>
        public new Switcher<T, TR> Case<TR>(T value, Func<TR> func) =>
            this is Switcher<T, TR> same ? same.Case(value, func) : base.Case(value, func);

        public new Switcher<T, TR> Case<TR>(Func<T, bool> condition, Func<TR> func) =>
            this is Switcher<T, TR> same ? same.Case(condition, func) : base.Case(condition, func);

        public TResult Default(Func<TResult> func) => Matched ? Result : func();

        public TResult Default(TResult result) => Matched ? Result : result;

        /// <summary>The matched case's result, else the type's default</summary>
        public TResult Default() => Matched ? Result : default(TResult);

        /// <summary>The matched case's result; throws when none matched</summary>
        public new TResult Exception()
        {
            base.Exception();
            return Result;
        }
    }
}
