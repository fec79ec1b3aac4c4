' Layout managers that the Indexing Wizard creates (FENDEVEXPageLayouts, FENDEVEXSeriesLayouts, FENDEVEXBookLayouts) and
' its map series manager (FENDEVEXMapSeries): only the members it calls, answering for a document that has a page layout
' only, with no series layouts, no map books and no map series frames.
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Geodatabase

Namespace Global.FENDEVEXPageLayouts
    Public Class FENDEVEXPageLayoutManager
    End Class
End Namespace

Namespace Global.FENDEVEXSeriesLayouts
    Public Class FENDEVEXSeriesLayoutManager
        ''' <summary>The document holds no series templates, so no template has pages.</summary>
        Public Function TemplatePageCount(ByVal sTemplateKey As String) As Integer
            Return 0
        End Function

        Public Sub SetTemplateDefaultPage(ByVal sTemplateKey As String, ByVal iPage As Integer)
        End Sub
    End Class
End Namespace

Namespace Global.FENDEVEXBookLayouts
    Public Class FENDEVEXBookLayoutManager
        ' The document holds no map books: no template has a section, no section a book.
        Public Function ParentSectionKey(ByVal sTemplateKey As String) As String
            Return ""
        End Function

        Public Function ParentBookKey(ByVal sSectionKey As String) As String
            Return ""
        End Function

        Public Function SectionName(ByVal sSectionKey As String) As String
            Return ""
        End Function

        Public Function BookName(ByVal sBookKey As String) As String
            Return ""
        End Function

        ''' <summary>Items are "templateKey$localPage"; a section that does not exist has none.</summary>
        Public Function SectionPageTemplateKeys(ByVal sSectionKey As String) As Collection
            Return New Collection
        End Function

        Public Function SectionStartingPageNumber(ByVal sSectionKey As String) As Integer
            Return 1
        End Function

        Public Function TemplatePageCount(ByVal sTemplateKey As String) As Integer
            Return 0
        End Function

        Public Sub SetTemplateDefaultPage(ByVal sTemplateKey As String, ByVal iLocalPage As Integer)
        End Sub
    End Class
End Namespace

Namespace Global.FENDEVEXMapSeries
    Public Class FENDEVEXMapSeriesManager
        ''' <summary>No frame of the document carries a map series.</summary>
        Public Function IsMapSeriesFrame(ByVal pMapFrame As IMapFrame) As Boolean
            Return False
        End Function

        Public Function CanDrawPages(ByVal pMapFrame As IMapFrame) As Boolean
            Return False
        End Function

        Public Sub SetMapFrame(ByVal pMapFrame As IMapFrame)
        End Sub

        Public ReadOnly Property IndexLayer() As IFeatureLayer
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property StartingPage() As Integer
            Get
                Return 1
            End Get
        End Property

        Public ReadOnly Property PageCount() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Function GetPageFeature(ByVal lPage As Integer) As IFeature
            Return Nothing
        End Function
    End Class
End Namespace
