/*
 * Parses command-line arguments into an ordered list of key/value pairs. An item starting with '/'
 * gives the text up to the first '=' as key and the rest as value; any other item gives an empty
 * key and the whole item as value. Lookups by key, by key and occurrence, or by position all read
 * that list, and key comparison is case-sensitive unless ConvertKeysToUpper has been called.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
  public class CommandLineArgs
  {
    private const char KeyPrefix = '/';
    private const char KeySeparator = '=';
    private KeyValueList<string, string> Items { get; }

    public CommandLineArgs() : this(Environment.GetCommandLineArgs().Skip(1))
    {
    }

    public CommandLineArgs(IEnumerable<string> args)
    {
      Items = new KeyValueList<string, string>();
      foreach (var item in args.Select(x => x.Trim()))
      {
        string key, value;
        if (item.StartsWith(KeyPrefix.ToString()))
        {
          // Splitting on every '=' and rejoining the tail keeps later separators in the value,
          // e.g. "/a=b=c" gives key "a", value "b=c", while "/a" gives value "".
          var vs = item.Split(KeySeparator);
          key = vs[0].Mid(1);
          value = vs.Length >= 2 ? vs.Skip(1).JoinStr(KeySeparator.ToString()) : "";
        }
        else
        {
          key = "";
          value = item;
        }
        key = key.Trim();
        value = value.Trim();
        Items.Add(key, value);
      }
    }

    /// <summary>
    /// Rebuilds the list with upper-cased keys in the same order, so callers must then look up with
    /// upper-case keys.
    /// </summary>
    public void ConvertKeysToUpper()
    {
      var list = Items.Select(x => new KeyValuePair<string, string>(x.Key.ToUpper(), x.Value)).ToList();
      Items.Initialize(list);
    }

    /// <summary>
    /// First throws when no entry has this key; ValueOrDefault checks ContainsKey first to avoid
    /// that.
    /// </summary>
    public string this[string key] => Items.First(x => x.Key == key).Value;

    /// <summary>
    /// index picks the nth occurrence of a repeated key, counting from 0.
    /// </summary>
    public string this[string key, int index] => Items.Where(x => x.Key == key).ToList()[index].Value;

    public KeyValuePair<string, string> this[int index] => Items[index];

    public bool ContainsKey(string key) => Items.ContainsKey(key);

    public bool ContainsValue(string value) => Items.ContainsValue(value);

    public int Count => Items.Count;

    public string ValueOrDefault(string key, string defaultValue = "") => ContainsKey(key) ? this[key] : defaultValue;
  }
}
