/*
 * Keeps one shared static list holding a single TextFields entry built from five table strings.
 */
using System.Collections.Generic;

using devDept.Graphics;
using devDept.Geometry;
using System.Runtime.CompilerServices;
using System.Xml.Serialization;

internal sealed class DefaultEntryList
{
    private static readonly List<TextFields> entries = new List<TextFields>(new TextFields[]{new TextFields(StringTable.erk(-510387323), StringTable.erk(-510387227), StringTable.erk(-510387224), StringTable.erk(-510387215), StringTable.erk(-510212830))});

    public static List<TextFields> GetDefaultEntries()
    {
        // Returns the shared instance itself, so any change a caller makes to the list is seen by
        // every later caller.
        return entries;
    }
}
