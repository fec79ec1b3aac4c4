using System.Collections.Generic;
using ESRI.ArcGIS.Carto;
using ESRI.ArcGIS.esriSystem;

namespace ElveVex
{
	
	/// <summary>
	/// The thematic series of map frames: a frame with themes is a thematic series frame, and each
	/// of its themes is a page of the series.
	/// </summary>
	public class FENDEVEXThematicSeriesManager
	{
		
		// The themes of each thematic series frame; a frame that has none is not listed.
		private static readonly Dictionary<IMapFrame, List<IPropertySet>> m_pFrameThemes = new Dictionary<IMapFrame, List<IPropertySet>>();
		
		private IMapFrame m_pMapFrame;
		
		public FENDEVEXThematicSeriesManager()
		{
		}
		
		public bool IsThematicSeriesFrame(IMapFrame pMapFrame)
		{
			return m_pFrameThemes.ContainsKey(pMapFrame);
		}
		
		public void SetMapFrame(IMapFrame pMapFrame)
		{
			m_pMapFrame = pMapFrame;
		}
		
		public int PageCount
		{
			get
			{
				List<IPropertySet> pThemes;
				
				if (m_pMapFrame == null || !m_pFrameThemes.TryGetValue(m_pMapFrame, out pThemes))
				{
					return 0;
				}
				return pThemes.Count;
			}
		}
	}
	
}
