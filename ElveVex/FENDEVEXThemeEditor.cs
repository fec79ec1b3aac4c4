/*
 * Opens a ThemeProperties dialog on a caller's map frame, theme property set and theme name, and
 * exposes the result to COM clients through ThemeName and ThemeProperties. EditTheme must run
 * first, since both getters return null until it does.
 */
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using ESRI.ArcGIS.Carto;
using ESRI.ArcGIS.esriSystem;

namespace ElveVex
{
	
	[ProgId("FENDEVEXThematicSeriesFrame.FENDEVEXThemeEditor"), ComClass(FENDEVEXThemeEditor.ClassId, FENDEVEXThemeEditor.InterfaceId, FENDEVEXThemeEditor.EventsId), ClassInterface(ClassInterfaceType.None), Guid("0BC1C981-39A8-4989-B886-A4189942924F")]
	public class FENDEVEXThemeEditor : FENDEVEXThemeEditor._FENDEVEXThemeEditor
	{
		
		/// <summary>
		/// ClassId and InterfaceId repeat the class and interface Guid attributes, so each pair
		/// must change together.
		/// </summary>
		public const string ClassId = "0BC1C981-39A8-4989-B886-A4189942924F";
		public const string InterfaceId = "E9ED0006-D5A5-4118-B0B5-B6558C23F14A";
		public const string EventsId = "2503EAFF-42A9-4A81-A92C-7846F3488F84";
		
		private IPropertySet m_pThemeProperties;
		
		private IMapFrame m_pMapFrame;
		
		private string m_sThemeName;
		
		[ComRegisterFunction()]
		[ComVisible(false)]
		public static void RegisterFunction(System.Type registerType)
		{
		}
		
		[ComUnregisterFunction()]
		[ComVisible(false)]
		public static void UnregisterFunction(System.Type registerType)
		{
		}
		
		public FENDEVEXThemeEditor()
		{
		}
		
		public bool EditTheme(ref IMapFrame pMapFrame, ref IPropertySet pThemeProperties, ref string sThemeName)
		{
			bool functionReturnValue = false;
			IObjectCopy pObjectCopy = null;
			
			// These are stored before the dialog opens, so after Cancel the getters return the
			// caller's own arguments unchanged.
			m_pMapFrame = pMapFrame;
			m_pThemeProperties = pThemeProperties;
			m_sThemeName = sThemeName;
			
			ThemeProperties pThemeProps = new ThemeProperties();
			pThemeProps.m_pMapFrame = m_pMapFrame;
			pThemeProps.m_pThemeProperties = m_pThemeProperties;
			
			pThemeProps.m_sThemeName = m_sThemeName;
			pThemeProps.ShowDialog();
			if (pThemeProps.m_bOKClicked)
			{
				// Strings.Len gives 0 for null or empty, so a blank name from the dialog keeps the
				// incoming name.
				if (Strings.Len(pThemeProps.m_sThemeName) > 0)
				{
					m_sThemeName = pThemeProps.m_sThemeName;
				}
				pObjectCopy = new ObjectCopy();
				// ObjectCopy makes a separate set, so ThemeProperties does not share the object
				// the dialog edited.
				m_pThemeProperties = (IPropertySet) pObjectCopy.Copy(pThemeProps.m_pThemeProperties);
				functionReturnValue = true;
			}
			else
			{
				functionReturnValue = false;
			}
			
			pThemeProps.Dispose();
			return functionReturnValue;
		}
		
		public string ThemeName
		{
			get
			{
				return m_sThemeName;
			}
		}
		
		public IPropertySet ThemeProperties
		{
			get
			{
				return m_pThemeProperties;
			}
		}
		
		[ComVisible(true), Guid("E9ED0006-D5A5-4118-B0B5-B6558C23F14A")]
		public interface _FENDEVEXThemeEditor
		{
			
			
			/// <summary>
			/// Late-bound clients call members by these DispIds, so renumbering breaks them.
			/// </summary>
			[DispId(1)]
			bool EditTheme(ref IMapFrame pMapFrame, ref IPropertySet pThemeProperties, ref string sThemeName);
			
			[DispId(2)]
			string ThemeName {[DispId(2)] get;}
			
			[DispId(3)]
			IPropertySet ThemeProperties {[DispId(3)] get;}
		}
	}
	
}
