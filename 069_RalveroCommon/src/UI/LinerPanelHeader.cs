/*
 * Holds the settings of a header label (text, visibility, width, padding, alignment, colour and
 * font size) and raises PropertyChanged whenever one of them actually changes. The Label control
 * is created only when Visible turns true, and Dispose detaches and releases it.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class LinerPanelHeader : IDisposable, INotifyPropertyChanged
	{
		public LinerPanelHeader()
		{
		}

		/// <summary>
		/// Starts with an empty handler, so OnPropertyChanged can raise the event without a null
		/// check even when nobody subscribes.
		/// </summary>
		public event PropertyChangedEventHandler PropertyChanged = delegate { };

		internal Label Label { get; private set; } = null;
		private string _Text { get; set; } = "";
		private bool _Visible { get; set; } = false;
		private float _FontSize { get; set; } = 0;
		private int _Width { get; set; } = 150;
		private Padding _Padding { get; set; } = new Padding(0, 0, 4, 0);
		private ContentAlignment _TextAlign { get; set; } = ContentAlignment.MiddleLeft;
		private Color _ForeColor { get; set; } = SystemColors.ControlText;

		public void Dispose()
		{
			if (Label != null)
			{
				// Detaches the label before disposing it, and the null afterwards makes a second
				// Dispose call do nothing.
				Label.Parent = null;
				Label.Dispose();
				Label = null;
			}
		}

		[Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", typeof(System.Drawing.Design.UITypeEditor))]
		public string Text
		{
			get => _Text;
			set
			{
				// An equal value returns early, so assigning the current value raises no event.
				if (_Text == value) return;
				_Text = value;
				OnPropertyChanged();
			}
		}

		public bool Visible
		{
			get => _Visible;
			set
			{
				if (_Visible == value) return;
				_Visible = value;
				// The label is kept when Visible turns false again; only Dispose releases it.
				if (Visible && Label == null)
					Label = new Label();
				OnPropertyChanged();
			}
		}

		public int Width
		{
			get => _Width;
			set
			{
				if (_Width == value) return;
				_Width = value;
				OnPropertyChanged();
			}
		}

		public Padding Padding
		{
			get => _Padding;
			set
			{
				if (_Padding == value) return;
				_Padding = value;
				OnPropertyChanged();
			}
		}

		public ContentAlignment TextAlign
		{
			get => _TextAlign;
			set
			{
				if (_TextAlign == value) return;
				_TextAlign = value;
				OnPropertyChanged();
			}
		}

		public Color ForeColor
		{
			get => _ForeColor;
			set
			{
				if (_ForeColor == value) return;
				_ForeColor = value;
				OnPropertyChanged();
			}
		}

		public float FontSize
		{
			get => _FontSize;
			set => Property.Set(_FontSize, value, (v) => _FontSize = v, OnPropertyChanged);
		}

		/// <summary>
		/// An empty property name tells listeners that any property may have changed, so every
		/// setter sends the same event.
		/// </summary>
		protected void OnPropertyChanged() => PropertyChanged(this, new PropertyChangedEventArgs(""));
	}
}
