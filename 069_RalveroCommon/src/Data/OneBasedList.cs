/*
 * Wraps a List<T> so it can be used as a dictionary whose keys are positions counted from 1, where
 * key k reads and writes element k−1. Keys are never stored; they are derived from positions on
 * each access. As a result, inserting or removing shifts the keys of every later element.
 * Dictionary-style Add calls ignore the key and append. Enumeration and CopyTo produce pairs
 * numbered from 1. List-style members such as Insert, Sort, Reverse and Resize pass straight
 * through to the wrapped list.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;

namespace Ralvero.Common.Data;

[Serializable]
[DebuggerDisplay("Count = {Count}")]
[System.Runtime.InteropServices.ComVisible(false)]
public class OneBasedList<TValue> : IDictionary<int, TValue>, IDictionary
{
    /// <summary>
    /// The sole storage; an element's key is always its index plus one.
    /// </summary>
    private List<TValue> Items { get; }

    public OneBasedList()
    {
        Items = new List<TValue>();
    }
    public OneBasedList(int capacity)
    {
        Items = new List<TValue>(capacity);
    }
    public OneBasedList(IEnumerable<TValue> collection)
    {
        Items = new List<TValue>(collection);
    }
    public void Add(TValue item)
    {
        Items.Add(item);
    }
    public void AddRange(IEnumerable<TValue> collection)
    {
        Items.AddRange(collection);
    }
    public void Clear()
    {
        Items.Clear();
    }
    public bool ContainsValue(TValue value)
    {
        return Items.Contains(value);
    }
    public IEnumerator<KeyValuePair<int, TValue>> GetEnumerator()
    {
        for (int i = 0; i < Items.Count; ++i)
        {
            // Keys are generated from the loop index, so [a,b] enumerates as (1,a), (2,b).
            yield return new KeyValuePair<int, TValue>(i + 1, Items[i]);
        }
    }
    IDictionaryEnumerator IDictionary.GetEnumerator()
    {
        // The non-generic enumerator works on a temporary Dictionary copy, so changes made during
        // enumeration do not show up in it.
        return ((IDictionary)new Dictionary<int, TValue>(this)).GetEnumerator();
    }

    IEnumerator IEnumerable.GetEnumerator()
    {
        return GetEnumerator();
    }

    #region IDictionary<int,TValue> 멤버

    public int Count => Items.Count;

    public IList<int> Keys
    {
        // Keys are produced anew from a range starting at 1 on every read, not from stored data.
        get { return Range.New<int>(1, Items.Count).GetValues(); }
    }
    ICollection<int> IDictionary<int, TValue>.Keys => Keys;
    ICollection IDictionary.Keys
    {
        get { return Range.New<int>(1, Items.Count).GetValues(); }
    }

    public IList<TValue> Values
    {
        // Returns a copy, so edits to it do not reach the collection.
        get { return new List<TValue>(Items); }
    }
    ICollection<TValue> IDictionary<int, TValue>.Values => Values;
    ICollection IDictionary.Values
    {
        get { return new List<TValue>(Items); }
    }
    public bool IsReadOnly => false;
    bool IDictionary.IsFixedSize => false;

    private object _syncRoot;
    object ICollection.SyncRoot
    {
        get
        {
            if (_syncRoot == null)
            {
                // CompareExchange ensures concurrent first reads all end up with the same lock
                // object.
                System.Threading.Interlocked.CompareExchange<Object>(ref _syncRoot, new Object(), null);
            }
            return _syncRoot;
        }
    }
    bool ICollection.IsSynchronized => false;

    public TValue this[int key]
    {
        // key 1 maps to index 0; key 0 or a key above Count fails inside List's indexer.
        get { return Items[key - 1]; }
        set { Items[key - 1] = value; }
    }
    object IDictionary.this[object key]
    {
        get { return this[(int)key]; }
        set { this[(int)key] = (TValue)value; }
    }

    public bool ContainsKey(int key)
    {
        return (IndexOfKey(key) >= 0);
    }
    void IDictionary<int, TValue>.Add(int key, TValue value)
    {
        // The key argument is ignored and the value is appended with key Count+1, whatever key was
        // passed.
        Add(value);
    }
    void ICollection<KeyValuePair<int, TValue>>.Add(KeyValuePair<int, TValue> item)
    {
        Add(item.Value);
    }
    void IDictionary.Add(object key, object value)
    {
        Add((TValue)value);
    }

    public bool Remove(int key)
    {
        int index = IndexOfKey(key);
        if (index >= 0)
        {
            // Later elements move down, so removing key 2 from [a,b,c] leaves c at key 2.
            Items.RemoveAt(index);
        }
        return (index >= 0);
    }
    bool ICollection<KeyValuePair<int, TValue>>.Remove(
        KeyValuePair<int, TValue> keyValuePair)
    {
        int index = IndexOfKey(keyValuePair.Key);
        // A pair is removed only when its key exists and the value at that position matches.
        if (index < 0
            || !EqualityComparer<TValue>.Default.Equals(Items[index],
                keyValuePair.Value)) return false;
        Items.RemoveAt(index);
        return true;
    }
    void IDictionary.Remove(object key)
    {
        Remove((int)key);
    }
    private int IndexOfKey(int key)
    {
        if (key.IsBetween(1, Count))
        {
            // Converts a valid key to its zero-based index, for example 3 to 2; -1 signals an
            // invalid key to the callers above.
            return key - 1;
        }
        return -1;
    }
    bool IDictionary.Contains(object key)
    {
        return ContainsKey((int)key);
    }
    bool ICollection<KeyValuePair<int, TValue>>.Contains(KeyValuePair<int, TValue> item)
    {
        int index = IndexOfKey(item.Key);
        if (index < 0
            || !EqualityComparer<TValue>.Default.Equals(Items[index],
                item.Value)) return false;
        return true;
    }

    public bool TryGetValue(int key, out TValue value)
    {
        if (IndexOfKey(key) >= 0)
        {
            value = this[key];
            return true;
        }
        else
        {
            value = default(TValue);
            return false;
        }
    }

    void ICollection<KeyValuePair<int, TValue>>.CopyTo(KeyValuePair<int, TValue>[] array, int arrayIndex)
    {
        ((ICollection<KeyValuePair<int, TValue>>)new Dictionary<int, TValue>(this)).CopyTo(array, arrayIndex);
    }
    void ICollection.CopyTo(Array array, int index)
    {
        ((ICollection)new Dictionary<int, TValue>(this)).CopyTo(array, index);
    }
    #endregion

    #region Items

    /// <summary>
    /// Gets or sets the number of elements that the List`1 can contain.
    /// </summary>
    public int Capacity
    {
        get { return Items.Capacity; }
        set { Items.Capacity = value; }
    }
    /// <summary>
    /// Inserts an element into the List`1 at the specified index.
    /// </summary>
    /// <param name="key">
    /// The one-based index at which item should be inserted.
    /// </param>
    /// <param name="item">
    /// The object to insert. The value can be null for reference types.
    /// </param>
    public void Insert(int key, TValue item)
    {
        // Inserting at key k shifts the element that had key k and all later ones up by one.
        Items.Insert(key - 1, item);
    }
    public void InsertRange(int key, IEnumerable<TValue> collection)
    {
        Items.InsertRange(key - 1, collection);
    }
    /// <summary>
    /// Reverses the order of the elements in the entire List`1.
    /// </summary>
    public void Reverse()
    {
        Items.Reverse();
    }
    /// <summary>
    /// Sorts the elements in the entire List`1 using the default comparer.
    /// </summary>
    public void Sort()
    {
        Items.Sort();
    }
    /// <summary>
    /// 요소 수를 변경합니다.
    /// </summary>
    /// <param name="count"></param>
    /// <param name="defaultValue"></param>
    public void Resize(int count, TValue defaultValue = default(TValue))
    {
        // Wraps the single value in a function so both overloads share one path; reference-type
        // values are shared rather than copied.
        Resize(count, () => defaultValue);
    }
    /// <summary>
    /// 요소 수를 변경합니다.
    /// </summary>
    /// <param name="count"></param>
    /// <param name="func"></param>
    public void Resize(int count, Func<TValue> func)
    {
        Items.Resize(count, func);
    }
    #endregion
}
