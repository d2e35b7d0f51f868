/*
 * Carries the details of one collection change to event handlers: the member name, the new and old
 * element, and the kind of change. Each instance also gets its own undo stack. The two-argument
 * constructor leaves the old element null and the action at its enum default.
 */
using System;
using System.Collections;
using System.ComponentModel;

internal sealed class CollectionChangeArgs : EventArgs
{
	private string memberName;
	private object element;
	private object oldElement;
	private CollectionChangeAction action;
	/// <summary>
	/// Created once per instance and never replaced, so GetUndoStack always hands out this same
	/// object and anything pushed onto it stays with these arguments.
	/// </summary>
	private Stack undoStack = new Stack();

	public CollectionChangeArgs(string memberName, object element)
	{
		this.memberName = memberName;
		this.element = element;
	}

	public CollectionChangeArgs(string memberName, object element, object oldElement, CollectionChangeAction action)
	{
		this.memberName = memberName;
		this.element = element;
		this.oldElement = oldElement;
		this.action = action;
	}

	public string GetMemberName()
	{
		return memberName;
	}

	public void SetMemberName(string value)
	{
		memberName = value;
	}

	public object GetElement()
	{
		return element;
	}

	public void SetElement(object value)
	{
		element = value;
	}

	public object GetOldElement()
	{
		return oldElement;
	}

	public void SetOldElement(object value)
	{
		oldElement = value;
	}

	public CollectionChangeAction GetAction()
	{
		return action;
	}

	public void SetAction(CollectionChangeAction value)
	{
		action = value;
	}

	public Stack GetUndoStack()
	{
		return undoStack;
	}
}
