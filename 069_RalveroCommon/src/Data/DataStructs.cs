/*
 * Defines two small generic value holders, one with X and Y and one with X, Y and Z, whose
 * components can be reached as properties, by position, by key string, as a list or array, or
 * through deconstruction. Text conversion goes through the TToStr and StrToT extensions, so
 * FromString can read back what ToString wrote as long as those helpers round-trip the component
 * type. Both are mutable structs: CopyFrom, FromString and the setters change the instance they
 * are called on, so calling them on a copy, such as an element read out of a list, leaves the
 * original untouched.
 */
using System;
using System.Collections.Generic;

namespace Ralvero.Common.Data {

    #region XyValue
    /// <summary>
    /// Pair of same-typed components; Dispose forwards to each component that implements
    /// IDisposable, so a using block over a pair of disposable objects disposes both.
    /// </summary>
    public struct XyValue<TValue> : IDisposable {

        #region プロパティ
        public TValue X { get; set; }
        public TValue Y { get; set; }
        #endregion

        #region コンストラクタ
        /// <summary>
        /// Sets both components to the same value: new XyValue&lt;int&gt;(5) holds X = 5 and Y = 5.
        /// </summary>
        public XyValue(TValue value) : this(value, value) {
        }
        /// <summary>
        /// Chaining to this() zero-initialises the auto-property backing fields, which a struct
        /// constructor needs before it may assign through the properties.
        /// </summary>
        public XyValue(TValue x, TValue y) : this() {
            X = x;
            Y = y;
        }
        #endregion

        #region クラスコピー
        /// <summary>
        /// Components are copied by assignment, so reference-type components end up shared between
        /// the two instances.
        /// </summary>
        public void CopyFrom(XyValue<TValue> src) {
            X = src.X;
            Y = src.Y;
        }
        #endregion

        #region 文字列化
        public override string ToString() {
            return "{X = " + X.TToStr() + ", Y = " + Y.TToStr() + "}";
        }
        public void FromString(string str) {
            // The braces, commas and spaces must appear exactly as ToString writes them; the first
            // group is greedy, so if X's own text contains ', Y = ' the split falls at the last
            // occurrence.
            var m = str.Match(@"{X = (.*), Y = (.*)}");
            X = m.Groups[1].Value.StrToT<TValue>();
            Y = m.Groups[2].Value.StrToT<TValue>();
        }
        #endregion

        #region Deconstruct
        public void Deconstruct(out TValue x, out TValue y) {
            x = X;
            y = Y;
        }
        #endregion

        #region IDisposable対応
        public void Dispose() {
            // Only components whose runtime value implements IDisposable are disposed; for other
            // types this does nothing, and the struct keeps its values afterwards.
            foreach(var value in new[] { X, Y }) {
                if(value is IDisposable) {
                    (value as IDisposable).Dispose();
                }
            }
        }
        #endregion

        #region コレクション変換
        /// <summary>
        /// Both conversions return new collections in X, Y order, matching indices 0 and 1 of the
        /// int indexer; changing them does not alter the struct.
        /// </summary>
        public List<TValue> ToList() {
            return new List<TValue>() { X, Y };
        }
        public TValue[] ToArray() {
            return new[] { X, Y };
        }
        #endregion

        #region クローン
        /// <summary>
        /// Does the same assignments as CopyFrom; Clone relies on it.
        /// </summary>
        public void CopyForm(XyValue<TValue> src) {
            X = src.X;
            Y = src.Y;
        }
        /// <summary>
        /// As a struct, the result is already an independent copy of the component values;
        /// reference-type components are still shared.
        /// </summary>
        public XyValue<TValue> Clone() {
            var clone = new XyValue<TValue>();
            clone.CopyForm(this);
            return clone;
        }
        #endregion

        #region リストアクセス
        public List<int> Indexes {
            get { return (2).Times(); }
        }
        /// <summary>
        /// Only 0 (X) and 1 (Y) are accepted; any other index throws ArgumentOutOfRangeException
        /// for both get and set.
        /// </summary>
        public TValue this[int index] {
            get {
                switch(index) {
                    case 0: return X;
                    case 1: return Y;
                    default: throw new ArgumentOutOfRangeException("index");
                }
            }
            set {
                switch(index) {
                    case 0: X = value; break;
                    case 1: Y = value; break;
                    default: throw new ArgumentOutOfRangeException("index");
                }
            }
        }
        #endregion

        #region ディクショナリアクセス
        public string XKey { get { return "X"; } }
        public string YKey { get { return "Y"; } }
        /// <summary>
        /// Keys lists only the upper-case names, though the string indexer also accepts 'x' and
        /// 'y'; any other key, null included, falls to the default case and throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        public List<string> Keys {
            get { return new List<string>() { XKey, YKey }; }
        }
        public TValue this[string key] {
            get {
                switch(key) {
                    case "X": case "x": return X;
                    case "Y": case "y": return Y;
                    default: throw new ArgumentOutOfRangeException("key");
                }
            }
            set {
                switch(key) {
                    case "X": case "x": X = value; break;
                    case "Y": case "y": Y = value; break;
                    default: throw new ArgumentOutOfRangeException("key");
                }
            }
        }
        #endregion

    }
    #endregion

    #region XyzValue
    /// <summary>
    /// Three-component counterpart of XyValue with every member extended by Z; the same copy, text,
    /// disposal and access rules apply.
    /// </summary>
    public struct XyzValue<TValue> : IDisposable {

        #region プロパティ
        public TValue X { get; set; }
        public TValue Y { get; set; }
        public TValue Z { get; set; }
        #endregion

        #region コンストラクタ
        /// <summary>
        /// All three components get the same value: new XyzValue&lt;double&gt;(1.5) holds 1.5 in X,
        /// Y and Z.
        /// </summary>
        public XyzValue(TValue value) : this(value, value, value) {
        }
        public XyzValue(TValue x, TValue y, TValue z) : this() {
            X = x;
            Y = y;
            Z = z;
        }
        #endregion

        #region クラスコピー
        public void CopyFrom(XyzValue<TValue> src) {
            X = src.X;
            Y = src.Y;
            Z = src.Z;
        }
        #endregion

        #region 文字列化
        public override string ToString() {
            return "{X = " + X.TToStr() + ", Y = " + Y.TToStr() + ", Z = " + Z.TToStr() + "}";
        }
        public void FromString(string str) {
            // Greedy groups: if a component's text contains ', Y = ' or ', Z = ', the boundaries
            // land at the last matching separators.
            var m = str.Match(@"{X = (.*), Y = (.*), Z = (.*)}");
            X = m.Groups[1].Value.StrToT<TValue>();
            Y = m.Groups[2].Value.StrToT<TValue>();
            Z = m.Groups[3].Value.StrToT<TValue>();
        }
        #endregion

        #region Deconstruct
        public void Deconstruct(out TValue x, out TValue y, out TValue z) {
            x = X;
            y = Y;
            z = Z;
        }
        #endregion

        #region IDisposable対応
        public void Dispose() {
            foreach(var value in new[] { X, Y, Z }) {
                if(value is IDisposable) {
                    (value as IDisposable).Dispose();
                }
            }
        }
        #endregion

        #region コレクション変換
        public List<TValue> ToList() {
            return new List<TValue>() { X, Y, Z };
        }
        public TValue[] ToArray() {
            return new[] { X, Y, Z };
        }
        #endregion

        #region クローン
        public void CopyForm(XyzValue<TValue> src) {
            X = src.X;
            Y = src.Y;
            Z = src.Z;
        }
        public XyzValue<TValue> Clone() {
            var clone = new XyzValue<TValue>();
            clone.CopyForm(this);
            return clone;
        }
        #endregion

        #region リストアクセス
        public List<int> Indexes {
            get { return (3).Times(); }
        }
        /// <summary>
        /// Maps 0, 1 and 2 to X, Y and Z; any other index throws ArgumentOutOfRangeException.
        /// </summary>
        public TValue this[int index] {
            get {
                switch(index) {
                    case 0: return X;
                    case 1: return Y;
                    case 2: return Z;
                    default: throw new ArgumentOutOfRangeException("index");
                }
            }
            set {
                switch(index) {
                    case 0: X = value; break;
                    case 1: Y = value; break;
                    case 2: Z = value; break;
                    default: throw new ArgumentOutOfRangeException("index");
                }
            }
        }
        #endregion

        #region ディクショナリアクセス
        public string XKey { get { return "X"; } }
        public string YKey { get { return "Y"; } }
        public string ZKey { get { return "Z"; } }
        /// <summary>
        /// Lists upper-case names only; the string indexer below also accepts 'x', 'y' and 'z' and
        /// throws for anything else.
        /// </summary>
        public List<string> Keys {
            get { return new List<string>() { XKey, YKey, ZKey }; }
        }
        public TValue this[string key] {
            get {
                switch(key) {
                    case "X": case "x": return X;
                    case "Y": case "y": return Y;
                    case "Z": case "z": return Z;
                    default: throw new ArgumentOutOfRangeException("key");
                }
            }
            set {
                switch(key) {
                    case "X": case "x": X = value; break;
                    case "Y": case "y": Y = value; break;
                    case "Z": case "z": Z = value; break;
                    default: throw new ArgumentOutOfRangeException("key");
                }
            }
        }
        #endregion

    }
    #endregion

}
