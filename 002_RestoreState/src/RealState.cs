/* ****************************************************************************
 * 
 * RealState.cs contains:
 * Class RealState     : main class
 * Class Properties    : stores properties for each control in a Hashtable
 * Class RealStateDesigner: assigns the component's parent when it is created
 * 
 *****************************************************************************/


using System;
using System.Collections;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using Microsoft.Win32;

namespace RestoreState
{
	/// <summary>
	/// Saves chosen layout settings of the controls on a form to the current user's registry when
	/// the form closes, and applies them again when it loads. The designer extends each control
	/// with the Restore properties, and each is stored in a Properties object that is created on
	/// first access. Setting Parent hooks OnLoad to a Form's or UserControl's Load event. OnLoad
	/// builds the registry path from the container names, reads the saved values and then hooks the
	/// form's Closed event. OnClosed writes values under the same path, so load and save must agree
	/// on it.
	/// </summary>
	[ToolboxBitmap(typeof(RealState)),
	ProvideProperty("RestoreLocation", typeof(Control)),
	ProvideProperty("RestoreFont", typeof(Control)),
	ProvideProperty("RestoreDataGridViewColumnsWidth", typeof(DataGridView)),
	ProvideProperty("RestoreListViewColumnsWidth", typeof(ListView)),
	ProvideProperty("RestoreComboBoxItemsHistory", typeof(ComboBox)),
	Designer(typeof(RealStateDesigner)),
	ToolboxItem(true)]
	public class RealState : Component, IExtenderProvider		{
		/// <summary>
		/// Root key under HKEY_CURRENT_USER; m_subRegPath is the container part of the path, built
		/// in OnLoad.
		/// </summary>
		private string m_RegPath;
		private string m_subRegPath;

		/// <summary>
		/// Per-control settings, plus change flags and last normal bounds kept up to date by the
		/// control's own events.
		/// </summary>
		public class Properties
		{
			public bool    RestoreLocation;
			public bool    RestoreFont;
			public bool    RestoreColumnsWidth;
			/// <summary>
			/// Number of ComboBox items to keep, 0 to 255; 0 turns the feature off.
			/// </summary>
			public byte    RestoreItemsHistory;

			/// <summary>
			/// Bounds last seen while a form was in Normal state; these are saved instead of the
			/// current bounds.
			/// </summary>
			public int     m_normalLeft;
			public int     m_normalTop;
			public int     m_normalWidth;
			public int     m_normalHeight;

			/// <summary>
			/// Set by events and cleared after a restore, so only changes made after loading are
			/// written back.
			/// </summary>
			public bool    m_wasFontChanged = false;
			public bool    m_wasResized = false;
			public bool    m_wasMoved = false;

			private bool   m_isForm;
			public  Control m_control;
			public  string m_subRegPath;

			/// <summary>
			/// Casts o to Control, so a non-Control key throws here; CanExtend only offers the
			/// properties to controls. Location restore is on by default only for forms.
			/// </summary>
			public Properties(object o) 
			{
				RestoreLocation      = o is Form;
				RestoreColumnsWidth  = false;
				RestoreItemsHistory  = 0;

				m_control = (Control)o;
				m_isForm = o is Form;
				// The control's Name is the last path segment, so two tracked controls with the
				// same name under the same container share one registry key.
				m_subRegPath = m_control.Name;

				m_control.FontChanged += new EventHandler(OnFontChanged);
				m_control.Resize      += new EventHandler(OnResize);
				m_control.Move        += new EventHandler(OnMove);
			}

			private void OnFontChanged(object sender, EventArgs e)
			{
				m_wasFontChanged = true;
			}

			private void OnResize(object sender, EventArgs e)
			{
				// For a form that is Maximized or Minimized the resize is ignored. A form
				// maximized from 800x600 still saves 800x600.
				if( !m_isForm || (((Form)m_control).WindowState == FormWindowState.Normal) )
				{
					m_wasResized = true;

					m_normalWidth     = m_control.Width;
					m_normalHeight    = m_control.Height;
				}
			}

			private void OnMove(object sender, EventArgs e)
			{
				if( !m_isForm || (((Form)m_control).WindowState == FormWindowState.Normal) )
				{
					m_wasMoved = true;
					
					m_normalLeft      = m_control.Left;
					m_normalTop       = m_control.Top;
				}
			}	
		}

		public RealState()
		{
			m_RegPath    = @"Software\RestoreState\RealState";
			m_properties = new Hashtable();
		}

		private Hashtable m_properties;
		/// <summary>
		/// Reading creates and registers an entry, so even a Get from the designer starts tracking
		/// the control and hooks its events.
		/// </summary>
		public Properties this[object o]
		{
			get { return EnsureExists(o); }
			set { m_properties[o] = value; }
		}

		private Properties EnsureExists(object key)
		{
			Properties ps = (Properties)m_properties[key];
			if (ps == null) 
			{
				ps = new Properties(key);
				m_properties[key] = ps;
			}
			return ps;
		}


		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;
		private Control m_parent = null;
		private Form m_parentForm = null;

		public RealState(System.ComponentModel.IContainer parent) : this()
		{
			parent.Add(this);
			InitializeComponent();
		}

		[Category("RealState"),
		Description("Registry path to store controls' State"),
		DefaultValue(@"Software\RestoreState\RealState")]
		public string RegistryPath
		{
			get	{return m_RegPath;}
			set	{m_RegPath = value;}
		}


		[Browsable(false)]
		public Control Parent
		{
			get	{return m_parent;}
			// Unhooks the handlers from the previous form before switching, so handlers are not
			// attached twice.
			set {
				if( m_parent == value )
					return;

				if( !DesignMode && m_parentForm != null )
				{
					m_parentForm.Closed -= new EventHandler(OnClosed);
					m_parentForm.Load   -= new EventHandler(OnLoad);
				}

				m_parent = value;

				// Handlers are attached only at run time, so nothing is read or written while
				// designing.
				if( !DesignMode )
				{
					if( m_parent is Form )
					{
						m_parentForm = (Form)m_parent;
						m_parentForm.Load += new EventHandler(OnLoad);
					}
					else if( m_parent is UserControl )
					{
						UserControl uc = (UserControl)m_parent;
						uc.Load += new EventHandler(OnLoad);
					}
				}
			}
		}

	
		[Category("RealState"),
		Description("Save and restore Control's position and size")]
		public bool GetRestoreLocation(Control c)
		{
			return this[c].RestoreLocation;
		}
		public void SetRestoreLocation(Control c, bool val)
		{
			this[c].RestoreLocation = val;
		}
		/// <summary>
		/// The designer writes a SetRestoreLocation call into generated code only when this returns
		/// true.
		/// </summary>
		private bool ShouldSerializeRestoreLocation(Control c)
		{
			return this[c].RestoreLocation;
		}
		/// <summary>
		/// Restores the default from the Properties constructor: on for forms, off for other
		/// controls.
		/// </summary>
		private void ResetRestoreLocation(Control c)
		{
			this[c].RestoreLocation = c is Form;
		}


		[Category("RealState"),
		Description("Save and restore Control's font name and size")]
		public bool GetRestoreFont(Control c)
		{
			return this[c].RestoreFont;
		}
		public void SetRestoreFont(Control c, bool val)
		{
			this[c].RestoreFont = val;
		}
		private bool ShouldSerializeRestoreFont(Control c)
		{
			return this[c].RestoreFont;
		}


		/// <summary>
		/// ListView and DataGridView share one RestoreColumnsWidth flag, so these two properties
		/// read and write the same value.
		/// </summary>
		[Category("RealState"),
			Description("Save and restore ListView's column widths")]
			public bool GetRestoreListViewColumnsWidth(Control c)
		{
			return this[c].RestoreColumnsWidth;
		}
		public void SetRestoreListViewColumnsWidth(Control c, bool val)
		{
			this[c].RestoreColumnsWidth = val;
		}
		private bool ShouldSerializeRestoreListViewColumnsWidth(Control c)
		{
			return this[c].RestoreColumnsWidth;
		}


		[Category("RealState"),
			Description("Save and restore DataGridView's column widths")]
			public bool GetRestoreDataGridViewColumnsWidth(Control c)
		{
			return this[c].RestoreColumnsWidth;
		}
		public void SetRestoreDataGridViewColumnsWidth(Control c, bool val)
		{
			this[c].RestoreColumnsWidth = val;
		}
		private bool ShouldSerializeRestoreDataGridViewColumnsWidth(Control c)
		{
			return this[c].RestoreColumnsWidth;
		}


		[Category("RealState"),
		Description("Save and restore ComboBox's Items history up to 255, 0 means no save or restore")]
		public byte GetRestoreComboBoxItemsHistory(Control c)
		{
			return this[c].RestoreItemsHistory;
		}
		public void SetRestoreComboBoxItemsHistory(Control c, byte val)
		{
			this[c].RestoreItemsHistory = val;
		}
		private byte ShouldSerializeRestoreComboBoxItemsHistory(Control c)
		{
			return this[c].RestoreItemsHistory;
		}

	
		private void OnLoad(object sender, EventArgs e)
		{
			Control parent = m_parent;

			m_subRegPath = @"\";

			while( !(parent is Form) && parent != null)
			{
				m_subRegPath = @"\" + parent.Name + m_subRegPath;
				parent = parent.Parent;
			}

			m_parentForm = parent as Form;

			// With no Form above the parent nothing is restored, and Closed is never hooked, so
			// nothing is saved either.
			if( m_parentForm == null ) return;

			m_parentForm.Closed  += new EventHandler(OnClosed);
			// Layout is suspended so that applying many sizes and fonts does not lay out the
			// controls again after each one.
			m_parent.SuspendLayout();

			foreach(DictionaryEntry dict in m_properties)
			{
				Properties p = (Properties)dict.Value;
				string path = m_RegPath + m_subRegPath + p.m_subRegPath;
				//Restore Control's Location and State
				if( p.RestoreLocation)
				{
					//Restore State
					RegistryKey key = Registry.CurrentUser.OpenSubKey(path);
					// A missing key means nothing has been saved yet; the control keeps its
					// designer values.
					if( key != null)
					{
						LoadControlLocationAndState(key, p);
						key.Close();
					}
				}

				//Restore Control's font
				if( p.RestoreFont )
				{
					RegistryKey key = Registry.CurrentUser.OpenSubKey(path + @"\Font");
					if( key != null)
					{
						LoadControlFont(key, p);
						key.Close();
					}
				}

				if( p.RestoreColumnsWidth)
				{
					RegistryKey key = Registry.CurrentUser.OpenSubKey(path + @"\ColumnHeaders");
					if( key != null)
					{
						if( p.m_control is ListView )
							LoadListViewColumns(key, p);
						else if( p.m_control is DataGridView )
							LoadDataGridViewColumns(key, p);
						key.Close();
					}
				}

				// Items are read only for a ComboBox, though the key is opened for any control
				// with a nonzero count.
				if( p.RestoreItemsHistory != 0)
				{
					RegistryKey key = Registry.CurrentUser.OpenSubKey(path + @"\Items");
					if( key != null)
					{
						if( p.m_control is ComboBox )
							LoadComboboxItemsHistory(key, p);
						key.Close();
					}
				}
			}

			m_parent.ResumeLayout();
		}

		/// <summary>
		/// CreateSubKey opens or creates each control's key, so a key exists for every tracked
		/// control after the first close, even if no values are written.
		/// </summary>
		private void OnClosed(object sender, EventArgs e)
		{
			foreach(DictionaryEntry dict in m_properties)
			{
				Properties p = (Properties)dict.Value;
				string path = m_RegPath + m_subRegPath + p.m_subRegPath;
				RegistryKey key = Registry.CurrentUser.CreateSubKey(path);

				//Save control location and state
				if( p.RestoreLocation)
				{
					if( p.m_control is Form )
					{
						FormWindowState state = ((Form)p.m_control).WindowState;
						// WindowState is stored as its integer value and cast back on load.
						key.SetValue("WindowState", (int)state);
					}
					SaveControlLocation(key, p);
				}

				//Save font changes
				if( p.RestoreFont )
				{
					RegistryKey fontKey = Registry.CurrentUser.CreateSubKey(path + @"\Font");
					SaveControlFont(fontKey, p);
					fontKey.Close();
				}

				//Save column widths
				if( p.RestoreColumnsWidth && p.m_control != null)
				{
					RegistryKey chKey = Registry.CurrentUser.CreateSubKey(path + @"\ColumnHeaders");
					if( p.m_control is ListView)
						SaveListViewColumns(chKey, p);
					else if( p.m_control is DataGridView )
						SaveDataGridViewColumns(chKey, p);
					chKey.Close();
				}

				//Save combobox history
				if( p.RestoreItemsHistory != 0 && p.m_control != null)
				{
					RegistryKey itemsKey = Registry.CurrentUser.CreateSubKey(path + @"\Items");
					if( p.m_control is ComboBox )
						SaveComboboxItemsHistory(itemsKey, p);
					itemsKey.Close();
				}
				key.Close();
			}
		}

		private void LoadControlLocationAndState(RegistryKey key, Properties p)
		{
			object left   = key.GetValue("Left");
			object top    = key.GetValue("Top");
			object width  = key.GetValue("Width");
			object height = key.GetValue("Height");
			object wstate = key.GetValue("WindowState");

			if(left != null && top != null )
			{
				// The saved top-left corner is applied only if it lies on a current screen, so a
				// position on a monitor that is no longer connected is skipped. The moved flag is
				// still cleared.
				Point location = new Point((int)left, (int)top);
				foreach(Screen s in Screen.AllScreens)
				{
					if( s.Bounds.Contains(location) )
					{
						p.m_control.Location = location;
						break;
					}
				}
				p.m_wasMoved = false;
			}

			if(width != null && height != null)
			{
				// Setting Size raises Resize, which sets m_wasResized; it is cleared again so
				// restored values are not counted as a user change.
				p.m_control.Size = new Size((int)width, (int)height);
				p.m_wasResized = false;
			}

			Form f = p.m_control as Form;
			if(f != null && wstate != null )
			{
				// A form saved while minimized reopens in Normal state rather than minimized.
				f.WindowState = (FormWindowState)wstate;
				if( f.WindowState == FormWindowState.Minimized )
					f.WindowState = FormWindowState.Normal;
			}
		}

		private void SaveControlLocation(RegistryKey key, Properties p)
		{
			// Values that were not changed are left as they already are in the registry, not
			// overwritten.
			if( p.m_wasMoved )
			{
				key.SetValue("Left",      p.m_normalLeft);
				key.SetValue("Top",       p.m_normalTop);
			}
			if( p.m_wasResized )
			{
				key.SetValue("Width",     p.m_normalWidth);
				key.SetValue("Height",    p.m_normalHeight);
			}
		}

		private void LoadControlFont(RegistryKey key, Properties p)
		{	
			object name = key.GetValue("FontName");
			object size = key.GetValue("FontSize");

			if(name != null && size != null)
			{
				// SetValue stores a float as a string, so the size is converted back with
				// Convert.ToSingle.
				p.m_control.Font = new Font((string)name, Convert.ToSingle(size));
				p.m_wasFontChanged = false;
			}
		}

		private void SaveControlFont(RegistryKey key, Properties p)
		{
			if( p.m_wasFontChanged )
			{
				key.SetValue("FontName",  p.m_control.Font.Name);
				key.SetValue("FontSize",  p.m_control.Font.Size);
			}
		}

		private void LoadListViewColumns(RegistryKey key, Properties p)
		{
			ListView l = p.m_control as ListView;
			
			if( l != null && key != null )
				for( int i = 0; i < l.Columns.Count; ++i)
				{
					// ListView widths are keyed by column index, so reordering columns in code
					// moves widths to other columns.
					object o = key.GetValue(l.Columns[i].Index.ToString());
					if(o != null)
						l.Columns[i].Width = (int)o;
				}
		}

		private void SaveListViewColumns(RegistryKey key, Properties p)
		{
			ListView l = p.m_control as ListView;
			for( int i = 0; i < l.Columns.Count; ++i)
				key.SetValue(l.Columns[i].Index.ToString(), l.Columns[i].Width);
		}
		
		private void LoadDataGridViewColumns(RegistryKey key, Properties p)
		{
			DataGridView dg = p.m_control as DataGridView;
			
			if( dg != null && key != null )
				for( int i = 0; i < dg.Columns.Count; ++i)
				{
					// DataGridView widths are keyed by column Name; columns with no saved value
					// keep their width.
					object o = key.GetValue(dg.Columns[i].Name);
					if(o != null)
						dg.Columns[i].Width = (int)o;
				}
		}

		private void SaveDataGridViewColumns(RegistryKey key, Properties p)
		{
			DataGridView dg = p.m_control as DataGridView;
			for( int i = 0; i < dg.Columns.Count; ++i)
				key.SetValue(dg.Columns[i].Name, dg.Columns[i].Width);
		}

		private void LoadComboboxItemsHistory(RegistryKey key, Properties p)
		{
			ComboBox c = p.m_control as ComboBox;
			
			if( c != null && key != null )
				for( int i = 0; i < p.RestoreItemsHistory; ++i)
				{
					object o = key.GetValue(i.ToString());
					if(o != null)
						c.Items.Add(o);
				}
		}

		private void SaveComboboxItemsHistory(RegistryKey key, Properties p)
		{
			ComboBox c = p.m_control as ComboBox;
			// With a limit of 10 and 4 items, values "0" to "3" are written.
			int j = Math.Min(p.RestoreItemsHistory, c.Items.Count);
			for( int i = 0; i < j; ++i)
				key.SetValue(i.ToString(), c.Items[i]);
		}

		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
		}

		/// <summary>
		/// Every Control gets the extended properties; the ProvideProperty attributes limit some of
		/// them to specific control types.
		/// </summary>
		bool IExtenderProvider.CanExtend(object o)
		{
			return o is Control;
		}
	}

	/// <summary>
	/// Design-time helper that links a newly dropped RealState to a control.
	/// </summary>
	class RealStateDesigner: ComponentDesigner
	{
		[Obsolete("This method has been deprecated. Use InitializeNewComponent instead.  http://go.microsoft.com/fwlink/?linkid=14202")]
		public override void OnSetComponentDefaults()
		{
			RealState rs = (RealState)Component;
			// Uses the component at index 0 of the designer's container, cast to Control, as the
			// parent.
			rs.Parent = (Control)Component.Site.Container.Components[0];
		}
	}
}
