/*
 * Wraps a Form so its state can be read from other threads: every property except Type reads
 * through Form.InvokeAndCast. Type needs no UI thread and is read directly. GetNameAndValues hands
 * the form to NameAndValuesGetHelper.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using System.ComponentModel;

namespace Ralvero.Common.UI
{
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class ThreadsafeForm : INameAndValuesGetMethod
	{
		private Form Form { get; }
		public ThreadsafeForm(Form form)
		{
			Form = form;
		}
		public string Text { get { return Form.InvokeAndCast(() => Form.Text); } }
		public bool IsActive { get { return Form.InvokeAndCast(() => Form.IsActive()); } }
		public Type Type { get { return Form.GetType(); } }
		public bool Enabled { get { return Form.InvokeAndCast(() => Form.Enabled); } }
		public bool Visible { get { return Form.InvokeAndCast(() => Form.Visible); } }
		public bool IsHandleCreated { get { return Form.InvokeAndCast(() => Form.IsHandleCreated); } }
		public bool IsDisposed { get { return Form.InvokeAndCast(() => Form.IsDisposed); } }
		public virtual KeyValueList<string, string> GetNameAndValues()
		{
			return NameAndValuesGetHelper.GetNameAndValues(Form);
		}
		public bool IsMdiContainer { get { return Form.InvokeAndCast(() => Form.IsMdiContainer); } }
	}
}
