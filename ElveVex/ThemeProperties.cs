/*
 * Shows a theme's name and its property set as rows of name and value, and on OK writes the edits
 * into that same set object. The caller must assign the public fields before showing the form,
 * because Load reads them, and reads the name, set and flag once it closes.
 */
using System;
using System.Windows.Forms;
using ESRI.ArcGIS.Carto;
using ESRI.ArcGIS.esriSystem;

namespace ElveVex
{
	
	/// <summary>
	/// The theme of a map frame for editing: its name and the properties of its set. OK writes the
	/// name and the edited properties back and sets m_bOKClicked; Cancel leaves them as they were.
	/// </summary>
	public class ThemeProperties : Form
	{
		
		public IMapFrame m_pMapFrame;
		
		public IPropertySet m_pThemeProperties;
		
		public string m_sThemeName;
		
		public bool m_bOKClicked;
		
		public Label lblThemeName;
		public TextBox txtThemeName;
		public DataGridView grdProperties;
		public Button cmdOK;
		public Button cmdCancel;
		
		public ThemeProperties()
		{
			InitializeComponent();
		}
		
		private void InitializeComponent()
		{
			this.lblThemeName = new Label();
			this.txtThemeName = new TextBox();
			this.grdProperties = new DataGridView();
			this.cmdOK = new Button();
			this.cmdCancel = new Button();
			this.lblThemeName.Location = new System.Drawing.Point(12, 15);
			this.lblThemeName.Size = new System.Drawing.Size(80, 20);
			this.lblThemeName.Text = "Theme name:";
			this.txtThemeName.Location = new System.Drawing.Point(96, 12);
			this.txtThemeName.Size = new System.Drawing.Size(276, 20);
			this.grdProperties.Location = new System.Drawing.Point(12, 44);
			this.grdProperties.Size = new System.Drawing.Size(360, 180);
			this.grdProperties.AllowUserToAddRows = false;
			this.grdProperties.AllowUserToDeleteRows = false;
			this.grdProperties.RowHeadersVisible = false;
			this.grdProperties.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
			this.grdProperties.Columns.Add("Property", "Property");
			this.grdProperties.Columns.Add("Value", "Value");
			this.grdProperties.Columns[0].ReadOnly = true;
			this.cmdOK.Location = new System.Drawing.Point(216, 236);
			this.cmdOK.Size = new System.Drawing.Size(75, 23);
			this.cmdOK.Text = "OK";
			this.cmdOK.Click += new EventHandler(this.cmdOK_Click);
			this.cmdCancel.Location = new System.Drawing.Point(297, 236);
			this.cmdCancel.Size = new System.Drawing.Size(75, 23);
			this.cmdCancel.Text = "Cancel";
			this.cmdCancel.Click += new EventHandler(this.cmdCancel_Click);
			this.AcceptButton = this.cmdOK;
			this.CancelButton = this.cmdCancel;
			this.ClientSize = new System.Drawing.Size(384, 271);
			this.Controls.AddRange(new Control[] {this.lblThemeName, this.txtThemeName, this.grdProperties, this.cmdOK, this.cmdCancel});
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.Text = "Theme Properties";
			this.Load += new EventHandler(this.ThemeProperties_Load);
		}
		
		private void ThemeProperties_Load(object sender, EventArgs e)
		{
			object names;
			object values;
			
			txtThemeName.Text = m_sThemeName;
			// Returns two parallel arrays, so row i pairs names[i] with values[i].
			m_pThemeProperties.GetAllProperties(out names, out values);
			for (int i = 0; i < ((object[]) names).Length; i++)
			{
				grdProperties.Rows.Add(((object[]) names)[i], ((object[]) values)[i]);
			}
		}
		
		private void cmdOK_Click(object sender, EventArgs e)
		{
			// Commits a cell still being edited so its text is read below.
			grdProperties.EndEdit();
			foreach (DataGridViewRow pRow in grdProperties.Rows)
			{
				string sName = (string) pRow.Cells[0].Value;
				object pValue = pRow.Cells[1].Value;
				object pOldValue = m_pThemeProperties.GetProperty(sName);
				// An edited cell holds text: it goes back in the type the property had.
				if (pValue is string && pOldValue is IConvertible)
				{
					// For example, "12" typed over an int property is stored as 12; text that does
					// not parse makes ChangeType throw.
					pValue = Convert.ChangeType(pValue, pOldValue.GetType());
				}
				m_pThemeProperties.SetProperty(sName, pValue);
			}
			m_sThemeName = txtThemeName.Text;
			m_bOKClicked = true;
			Close();
		}
		
		private void cmdCancel_Click(object sender, EventArgs e)
		{
			m_bOKClicked = false;
			Close();
		}
	}
	
}
