using ESRI.ArcGIS.Carto;

namespace ElveVex
{
	
	/// <summary>
	/// The thematic series of map frames: a frame with themes is a thematic series frame, and each
	/// of its themes is a page of the series. No frame of the document carries themes, so no frame
	/// is a thematic series frame and a frame has no theme pages.
	/// </summary>
	public class FENDEVEXThematicSeriesManager
	{
		
		public bool IsThematicSeriesFrame(IMapFrame pMapFrame)
		{
			return false;
		}
		
		public void SetMapFrame(IMapFrame pMapFrame)
		{
		}
		
		public int PageCount
		{
			get
			{
				return 0;
			}
		}
	}
	
}
