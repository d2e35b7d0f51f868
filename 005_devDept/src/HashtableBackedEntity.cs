/*
 * Wraps the base color-assigning entity, passing the cache configuration and hashtable straight to
 * its constructor unchanged.
 */
using System.Collections;
using System.Xml.Serialization;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;
using Debug = System.Diagnostics.Debug;

internal sealed class HashtableBackedEntity : ColorAssigner {
    internal HashtableBackedEntity(CacheConfig a, Hashtable tt) : base(a, tt) { }
}
