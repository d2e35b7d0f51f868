// Stand-in for the control-array base classes of the VB6 compatibility library
// (Microsoft.VisualBasic.Compatibility.VB6.BaseControlArray / BaseOcxArray): an index per control,
// and each event the array declares raised with the single control as sender.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;
using System.Runtime.ExceptionServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public abstract class BaseControlArray : Component, ISupportInitialize
    {
        readonly Dictionary<object, short> indices = new Dictionary<object, short>();
        readonly SortedList<short, object> controls = new SortedList<short, object>();
        readonly HashSet<object> hooked = new HashSet<object>();

        protected BaseControlArray() { }
        protected BaseControlArray(IContainer Container) { if (Container != null) Container.Add(this); }

        public void BeginInit() { }
        public void EndInit() { }

        protected abstract Type GetControlInstanceType();

        protected bool BaseCanExtend(object target)
        {
            return target != null && GetControlInstanceType().IsInstanceOfType(target);
        }

        protected short BaseGetIndex(object o)
        {
            short i;
            if (o != null && indices.TryGetValue(o, out i)) return i;
            return -1;
        }

        protected void BaseSetIndex(object o, short Index)
        {
            short old;
            if (indices.TryGetValue(o, out old)) controls.Remove(old);
            indices[o] = Index;
            controls[Index] = o;
            if (hooked.Add(o)) HookUpControlEvents(o);
        }

        protected bool BaseShouldSerializeIndex(object o) { return indices.ContainsKey(o); }

        protected void BaseResetIndex(object o)
        {
            short old;
            if (indices.TryGetValue(o, out old)) { controls.Remove(old); indices.Remove(o); }
        }

        protected object BaseGetItem(short Index)
        {
            object o;
            if (controls.TryGetValue(Index, out o)) return o;
            throw new IndexOutOfRangeException("Control array element " + Index + " doesn't exist");
        }

        /// <summary>Joins each event this array declares (in this assembly) to the same-named event of the control.</summary>
        protected virtual void HookUpControlEvents(object o)
        {
            foreach (EventInfo arrayEvent in GetType().GetEvents())
            {
                if (arrayEvent.DeclaringType.Assembly != typeof(BaseControlArray).Assembly) continue;
                EventInfo ctlEvent = o.GetType().GetEvent(arrayEvent.Name);
                FieldInfo field = FindField(arrayEvent.DeclaringType, arrayEvent.Name);
                if (ctlEvent == null || field == null) continue;
                Type argsType = ctlEvent.EventHandlerType.GetMethod("Invoke").GetParameters()[1].ParameterType;
                object fwd = Activator.CreateInstance(typeof(Forwarder<>).MakeGenericType(argsType), this, field);
                ctlEvent.AddEventHandler(o, Delegate.CreateDelegate(ctlEvent.EventHandlerType, fwd, "Handle"));
            }
        }

        static FieldInfo FindField(Type t, string name)
        {
            for (; t != null; t = t.BaseType)
            {
                FieldInfo f = t.GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.DeclaredOnly);
                if (f != null) return f;
            }
            return null;
        }

        sealed class Forwarder<TArgs>
        {
            readonly object owner;
            readonly FieldInfo field;
            public Forwarder(object owner, FieldInfo field) { this.owner = owner; this.field = field; }
            public void Handle(object sender, TArgs e)
            {
                var d = field.GetValue(owner) as Delegate;
                if (d == null) return;
                try { d.DynamicInvoke(sender, e); }
                catch (TargetInvocationException ex) { ExceptionDispatchInfo.Capture(ex.InnerException).Throw(); }
            }
        }
    }

    /// <summary>Typed members shared by the control arrays (Item, GetIndex, SetIndex …).</summary>
    public abstract class BaseControlArray<T> : BaseControlArray, IExtenderProvider where T : class
    {
        protected BaseControlArray() { }
        protected BaseControlArray(IContainer Container) : base(Container) { }

        public T this[short Index] { get { return (T)BaseGetItem(Index); } }
        public short GetIndex(T o) { return BaseGetIndex(o); }
        public void SetIndex(T o, short Index) { BaseSetIndex(o, Index); }
        public bool ShouldSerializeIndex(T o) { return BaseShouldSerializeIndex(o); }
        public void ResetIndex(T o) { BaseResetIndex(o); }
        public bool CanExtend(object target) { return BaseCanExtend(target); }
        protected override Type GetControlInstanceType() { return typeof(T); }
    }

    /// <summary>Base of the program's own arrays of ActiveX controls.</summary>
    public abstract class BaseOcxArray : BaseControlArray
    {
        protected BaseOcxArray() { }
        protected BaseOcxArray(IContainer Container) : base(Container) { }
    }
}
