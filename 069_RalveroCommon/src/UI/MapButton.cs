/*
 * Holds an opaque inner object together with an Action; both are fixed at construction.
 */
using System;

namespace Ralvero.Common.UI
{
    internal class MapButton
    {
        internal MapButton(object innerObject, Action action)
        {
            InnerObject = innerObject;
            Action = action;
        }

        internal object InnerObject { get; }
        internal Action Action { get; }
    }
}
