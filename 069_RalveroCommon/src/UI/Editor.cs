/*
 * Coordinates moving data between a configuration and form controls through events. Update raises
 * BeforeUpdate, then CtlToConfig (unless skipped), Validate, ConfigToCtl and AfterUpdate, in that
 * order. Separately, StartEnterToTab makes Enter in a single-line TextBox move focus like Tab, and
 * unhooks itself when the form closes.
 */
using System;
using Ralvero.Common.Data;
using System.ComponentModel;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
	[TypeConverter( typeof( CommentPropertyConverter ) )]
	public class Editor : System.ComponentModel.Component
	{
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// Every event starts with an empty delegate, so Update can raise each one without a null
		/// check.
		/// </summary>
		public event EventHandler ConfigToCtl = delegate { };
		public event EventHandler CtlToConfig = delegate { };
		public event EventHandler Validate = delegate { };
		public event EventHandler BeforeUpdate = delegate { };
		public event EventHandler AfterUpdate = delegate { };

		public Editor()
		{
			InitializeComponent();
		}
		
		public Editor( IContainer container )
		{
			container.Add( this );
			InitializeComponent();
		}
		public Editor( Action configToCtl, Action ctlToConfig, Action validate )
		{
			InitializeComponent();
			ConfigToCtl += (s,e)=>configToCtl();
			CtlToConfig += (s,e)=>ctlToConfig();
			Validate += (s,e)=>validate();
		}
		public Editor( EventHandler configToCtl, EventHandler ctlToConfig, EventHandler validate )
		{
			InitializeComponent();
			ConfigToCtl += configToCtl;
			CtlToConfig += ctlToConfig;
			Validate += validate;
		}

		public void StartEnterToTab( Form frm )
		{
			// KeyPreview lets the form see KeyUp before the focused control handles it.
			frm.KeyPreview = true;
			frm.KeyUp += new KeyEventHandler( Form_KeyUp );
			frm.FormClosed += new FormClosedEventHandler( frm_FormClosed );
		}

		void frm_FormClosed( object sender, EventArgs e )
		{
			Form frm = sender as Form;
			if( frm == null ) return;
			frm.KeyUp -= new KeyEventHandler( Form_KeyUp );
			frm.FormClosed -= new FormClosedEventHandler( frm_FormClosed );
		}

		void Form_KeyUp( object sender, KeyEventArgs e )
		{
			if( e.KeyCode == Keys.Enter ) {
				Form frm = sender as Form;
				if( frm == null ) return;
				Control c = frm.ActiveControl;
				// Descends through nested containers to the innermost focused control, since
				// frm.ActiveControl can be a UserControl or panel holding the TextBox.
				while( c is ContainerControl )
				{
					ContainerControl cc = c as ContainerControl;
					if( cc.ActiveControl == null ) break;
					c = cc.ActiveControl;
				}
				TextBox tb = c as TextBox;
				if( tb == null || tb.Multiline ) return;
				// Enter is left alone while GetImeOn reports true, so it can still complete
				// input-method text.
				if( c.GetImeOn() ) return;
				
				// Shift+Enter moves backward; the remaining arguments take only tab stops, descend
				// into nested controls and wrap around.
				frm.SelectNextControl( c, e.Shift == false, true, true, true );
				e.Handled = true;
			}
		}

		protected override void Dispose( bool disposing )
		{
			// From here on every Update call returns at once, so no handler runs after disposal.
			UpdateDisabled = true;
			if( disposing && ( components != null ) ) {
				components.Dispose();
			}
			base.Dispose( disposing );
		}
		
		#region Component Designer generated code
		
		/// <summary>
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
		}
		
		#endregion
		
		public bool Updating { get; private set; }

		bool UpdateDisabled { get; set; }

		public void Update()
		{
			Update( true );
		}
		
		public void Update( bool doCtlToConfig )
		{
			if( UpdateDisabled ) return;
			// Guards against re-entry: a handler that calls Update during the sequence gets an
			// immediate return. If a handler throws, finally clears the flag and the exception
			// propagates, so later stages are skipped.
			if( Updating ) return;
			try {
				Updating = true;
				BeforeUpdate( this, System.EventArgs.Empty );
				// Pass false to refresh controls from the configuration without first reading the
				// controls back.
				if( doCtlToConfig ) CtlToConfig( this, System.EventArgs.Empty );
				Validate( this, System.EventArgs.Empty );
				ConfigToCtl( this, System.EventArgs.Empty );
				AfterUpdate( this, System.EventArgs.Empty );
			}
			finally {
				Updating = false;
			}
		}
	}
}
