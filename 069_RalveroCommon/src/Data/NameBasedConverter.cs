/*
 * Copies public property values between objects by name, pairing each readable source property
 * with a writable target property of the same name and exactly the same type. Copy looks up the
 * runtime types of both objects and caches one ObjectCopy per type pair; that ObjectCopy's static
 * constructor builds the list of per-property getter/setter copiers once, and each later Copy just
 * runs through that list. Clone creates a new target with its parameterless constructor and copies
 * into it.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Ralvero.Common.Data
{
    public static class NameBasedConverter
    {
        private static readonly ConcurrentDictionary<Tuple<Type, Type>, IObjectCopy> _cache = new ConcurrentDictionary<Tuple<Type, Type>, IObjectCopy>();

        public static TResult Clone<TResult>(object source) where TResult : new()
        {
            var target = new TResult();

            Copy(source, target);

            return target;
        }

        public static void Copy(object source, object result)
        {
            // A null source or result throws NullReferenceException here; since runtime types are
            // used, properties declared on derived types are included.
            GetCache(source.GetType(), result.GetType()).Copy(source, result);
        }

        private static IObjectCopy GetCache(Type source, Type target)
        {
            // Both types must be reference types, since ObjectCopy's class constraints make
            // MakeGenericType throw for value types.
            return _cache.GetOrAdd(Tuple.Create(source, target), m => Activator.CreateInstance(typeof(ObjectCopy<,>).MakeGenericType(m.Item1, m.Item2)) as IObjectCopy);
        }

        private class ObjectCopy<TSource, TTarget> : IObjectCopy where TSource : class where TTarget : class
        {
            private static readonly List<IPropertyCopy> _list = new List<IPropertyCopy>();

            static ObjectCopy()
            {
                var souceProperty = typeof(TSource).GetProperties().Where(p => p.CanRead);
                var targetProperty = typeof(TTarget).GetProperties().Where(p => p.CanWrite).ToDictionary(p => p.Name);

                // Names must match and property types must be identical, so an int source property
                // is not copied to a long target property.
                foreach (var sp in souceProperty.Where(p => { PropertyInfo wk; return (targetProperty.TryGetValue(p.Name, out wk) ? wk : null)?.PropertyType == p.PropertyType; }))
                {
                    var getter = PropertyCache<TSource>.GetGetter(sp.Name);
                    if (getter != null)
                    {
                        var setter = PropertyCache<TTarget>.GetSetter(sp.Name);
                        if (setter != null)
                        {
                            // PropertyCopy<> is nested in a generic class, so its generic
                            // definition takes TSource and TTarget ahead of the property type.
                            var pc = Activator.CreateInstance(typeof(PropertyCopy<>).MakeGenericType(typeof(TSource), typeof(TTarget), sp.PropertyType)) as IPropertyCopy;
                            if (pc != null)
                            {
                                pc.SetDelegate(getter, setter);
                            }
                            _list.Add(pc);
                        }
                    }
                }
            }

            public void Copy(object source, object target)
            {
                var src = source as TSource;
                var t = target as TTarget;

                foreach (var d in _list)
                {
                    d.Copy(src, t);
                }
            }

            private interface IPropertyCopy
            {
                void Copy(TSource source, TTarget target);

                void SetDelegate(Delegate getter, Delegate setter);
            }

            private class PropertyCopy<TProp> : IPropertyCopy
            {
                private Func<TSource, TProp> _getter;
                private Action<TTarget, TProp> _setter;

                public void SetDelegate(Delegate getter, Delegate setter)
                {
                    this._getter = (Func<TSource, TProp>)getter;
                    this._setter = (Action<TTarget, TProp>)setter;
                }

                public void Copy(TSource source, TTarget target)
                {
                    this._setter(target, this._getter(source));
                }
            }
        }

        private interface IObjectCopy
        {
            void Copy(object source, object target);
        }
    }
}
