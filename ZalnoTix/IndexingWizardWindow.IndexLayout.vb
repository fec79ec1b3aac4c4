' Indexes every map frame on the active page layout, once for each page that layout produces, by
' passing each frame to IndexMap with its page number, serial page offset and current map series
' page feature. A starting serial page is worked out first: from the enclosing section's first
' page in a map book, or 0 otherwise. The page count then picks one of three paths: a single pass
' over the maps, a pass per page template entry of the section in a map book, or a pass per page
' of a series layout. Before each page of a multi-page pass, the layout's default page is set and
' the RefreshLayout command is run so the frames show that page. SampleSizeReached is checked
' before each page refresh and before each map, so indexing can stop partway.
Option Strict Off
Option Explicit On


Imports System.Windows.Forms
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.GeoDatabaseUI

Imports FENDEVEXKey

Imports FENDEVEXPageLayouts.FENDEVEXPageLayoutManager.ItemPositionTypes

Imports FENDEVEXLocator
Imports FENDEVEXSeriesText
Imports EvnoLor
Imports ElveVex

Partial Public Class IndexingWizardWindow
	Inherits System.Windows.Forms.Form

#Region "Private Methods"
    ''' <summary>
    ''' pMapKeys holds string values under the keys "1" to Count. Each value names a data frame as
    ''' "DATAFRAME" plus a map index, with the active layout key in front when in a map book.
    ''' vPageCount is an Object and is compared late-bound under Option Strict Off.
    ''' </summary>
    Private Sub IndexLayout(ByRef pMapKeys As IPropertySet, ByRef vPageCount As Object, Optional ByRef pSectionPageTemplateKeys As Collection = Nothing)
        Dim i As Object
        Dim j As Object
        Dim k As Object
        Dim m As Short
        Dim vMapKey As String
        Dim vStartPage As Integer
        Dim vPage As Integer
        Dim vCommand As ICommandItem
        Dim vTemplateKey As String
        Dim pMap As IMap
        Dim pMapFrame As IMapFrame
        Dim pMaps As IMaps
        Dim pDocument As IMxDocument
        Dim vIsMapSeries As Boolean
        Dim vThemePageCount As Object
        Dim vCurrentPage As Object
        Dim pPageIndexLayer As IFeatureLayer
        Dim pPageFeature As IFeature
        Dim pMapSeriesManager As FENDEVEXMapSeries.FENDEVEXMapSeriesManager
        Dim pPageTemplateKeys As Collection
        Dim pThemeMgr As ElveVex.FENDEVEXThematicSeriesManager
        Dim vSectionKey As String

        pDocument = m_application.Document
        pMaps = pDocument.Maps

        Dim pCurrentPageLayoutSectionKey As String
        ' vQ receives the two parts of a section entry written as "template key$local page".
        Dim vQ$()
        Dim pUID As IUID
        Dim vLocPage As Integer
        Dim vSectionStartPage As Integer
        Dim vInSerPage As Integer
        Dim vMapPageOffset As Integer
        'First here we just have to get the page that is the start of the section
        If m_bIsMapBook Then
            pCurrentPageLayoutSectionKey = m_pTOCLayoutsManager.ActiveKey
            vSectionKey = m_pBookLayoutManager.ParentSectionKey(pCurrentPageLayoutSectionKey)
            vSectionStartPage = 1
            ' The section's starting page is the book-wide number of the section's first page and
            ' overwrites the 1 set just above.
            vSectionStartPage = m_pBookLayoutManager.SectionStartingPageNumber(vSectionKey)

            vPage = 0

            pPageTemplateKeys = m_pBookLayoutManager.SectionPageTemplateKeys(vSectionKey)
            ' Finds the 1-based position of the active layout among the section's page template
            ' entries, keeping that entry's local page number in vLocPage.
            For j = 1 To pPageTemplateKeys.Count
                vTemplateKey = pPageTemplateKeys(j)
                ' Each entry must contain a "$" followed by a number, because vQ(1) is read and
                ' converted to Integer.
                vQ = Split(vTemplateKey, "$")
                vTemplateKey = vQ(0)
                vLocPage = vQ(1)

                If vTemplateKey = pCurrentPageLayoutSectionKey Then
                    vPage = CInt(j)
                    Exit For
                End If
            Next
            ' Example: the section starts at page 5 and the active layout is found at position 3
            ' with local page 2, giving 5 + (3 - 2) - 1 = 5. If no entry matches, vPage stays 0
            ' and vLocPage holds the last entry's local page.
            vInSerPage = vSectionStartPage + (vPage - vLocPage) - 1
        Else
            'For a single map just start the serial numbers with 0
            vInSerPage = 0
        End If
        ' One UID object is reused for the command lookup on every page.
        pUID = New UIDClass


        ' Single-page path: every map is indexed against page 1 with no layout refresh.
        If vPageCount = 1 Then

            ShowProgress(" " & "Indexing page...")
            For i = 1 To pMapKeys.Count

                If Not SampleSizeReached() Then

                    'Handling legends
                    vMapKey = CType(pMapKeys.GetProperty(CStr(i)), String)
                    ' In a map book, a key whose text after the active key and "DATAFRAME" is not
                    ' numeric is a legend. Setting vIsMapSeries True here only marks it so the
                    ' block below skips it; the flag is reset before it is used for a frame. For
                    ' example "…DATAFRAME3" leaves "3" and is indexed.
                    If m_bIsMapBook And Not IsNumeric(Replace(vMapKey, m_pTOCLayoutsManager.ActiveKey & "DATAFRAME", "")) Then
                        vIsMapSeries = True
                    Else
                        vIsMapSeries = False
                    End If

                    If Not vIsMapSeries Then
                        If m_bIsMapBook Then
                            ' The conversion to Short needs a numeric suffix within Short range.
                            ' The check above ensures it is numeric in a map book; outside one,
                            ' the key must be "DATAFRAME" followed by a number. The result is used
                            ' directly as the index into the document's maps.
                            m = CType(Replace(vMapKey, m_pTOCLayoutsManager.ActiveKey & "DATAFRAME", ""), Short)
                        Else
                            m = CType(Replace(vMapKey, "DATAFRAME", ""), Short)
                        End If

                        'Get the map frame
                        pMap = pMaps.Item(m)
                        ' The layout frame is found by the map's name, not by its index.
                        pMapFrame = General_Functions.FindDataFrame(pDocument, pMap.Name)
                        ' Frames not placed on the layout are skipped entirely.
                        If MapIsOnLayout(pMapFrame) Then
                            vIsMapSeries = False
                            ' A frame that is not a drawable map series is indexed from the plain
                            ' serial start.
                            vMapPageOffset = vInSerPage
                            pMapSeriesManager = New FENDEVEXMapSeries.FENDEVEXMapSeriesManager
                            If pMapSeriesManager.IsMapSeriesFrame(pMapFrame) Then
                                If pMapSeriesManager.CanDrawPages(pMapFrame) Then
                                    pMapSeriesManager.SetMapFrame(pMapFrame)
                                    vIsMapSeries = True

                                    vStartPage = pMapSeriesManager.StartingPage
                                    ' Example: vInSerPage 4 and StartingPage 3 give an offset of 4
                                    ' + 3 - 1 = 6.
                                    vMapPageOffset = vInSerPage + vStartPage - 1
                                    ' In the single-page path the series always supplies its first
                                    ' page feature.
                                    pPageFeature = pMapSeriesManager.GetPageFeature(1)
                                    pPageIndexLayer = pMapSeriesManager.IndexLayer

                                Else
                                    pPageFeature = Nothing
                                    pPageIndexLayer = Nothing
                                End If
                            End If
                            ' The page argument is fixed at 1 in this path.
                            IndexMap(pMapFrame, 1, vMapPageOffset, vIsMapSeries, pPageIndexLayer, pPageFeature)

                        End If
                    End If
                End If
            Next
            ShowProgress("Done", True)

        ElseIf m_bIsMapBook Then
            ' Here the serial start is the section start minus one, so entry i maps to page
            ' vInSerPage + i. For example, a section starting at 5 with i = 2 shows "Indexing page
            ' 6".
            vInSerPage = vSectionStartPage - 1
            For i = 1 To pPageTemplateKeys.Count
                vTemplateKey = pPageTemplateKeys(i)
                vQ = Split(vTemplateKey, "$")
                vTemplateKey = vQ(0)
                vLocPage = vQ(1)

                ' Only entries belonging to the active layout are indexed. Entries of other
                ' layouts are skipped but still advance i.
                If vTemplateKey = m_pTOCLayoutsManager.ActiveKey Then


                    ShowProgress(" " & "Indexing page " & vInSerPage + i & "...")

                    ' The default page must be set before the refresh so the frames redraw for
                    ' vLocPage. If the command is not found, indexing runs on whatever the layout
                    ' currently shows.
                    If Not SampleSizeReached() Then
                        'Set this page as the Default page in the template
                        m_pBookLayoutManager.SetTemplateDefaultPage(m_pTOCLayoutsManager.ActiveKey, vLocPage)
                        'In order to avoid code duplication, invoke the command associated with
                        'updating the layout to refresh and update the page layout
                        pUID.Value = "FENDEVEXLayoutsCmds.RefreshLayout"
                        vCommand = m_application.Document.CommandBars.Find(pUID, False, False)
                        If Not vCommand Is Nothing Then
                            vCommand.Execute()
                        End If
                    End If

                    For j = 1 To pMapKeys.Count
                        If Not SampleSizeReached() Then
                            vMapKey = CType(pMapKeys.GetProperty(CStr(j)), String)

                            'Handling legends
                            If m_bIsMapBook And Not IsNumeric(Replace(vMapKey, m_pTOCLayoutsManager.ActiveKey & "DATAFRAME", "")) Then
                                vIsMapSeries = True
                            Else
                                vIsMapSeries = False
                            End If


                            If Not vIsMapSeries Then
                                If m_bIsMapBook Then
                                    m = CType(Replace(vMapKey, m_pTOCLayoutsManager.ActiveKey & "DATAFRAME", ""), Short)
                                Else
                                    m = CType(Replace(vMapKey, "DATAFRAME", ""), Short)
                                End If
                                'Get the map frame
                                pMap = pMaps.Item(m)
                                pMapFrame = General_Functions.FindDataFrame(pDocument, pMap.Name)
                                If MapIsOnLayout(pMapFrame) Then
                                    vIsMapSeries = False
                                    vMapPageOffset = vInSerPage
                                    pMapSeriesManager = New FENDEVEXMapSeries.FENDEVEXMapSeriesManager
                                    If pMapSeriesManager.IsMapSeriesFrame(pMapFrame) Then
                                        If pMapSeriesManager.CanDrawPages(pMapFrame) Then
                                            pMapSeriesManager.SetMapFrame(pMapFrame)
                                            vIsMapSeries = True
                                            vStartPage = pMapSeriesManager.StartingPage
                                            vMapPageOffset = vInSerPage + vStartPage - 1
                                            ' The entry's local page selects the series page.
                                            ' Local pages beyond the series page count fall
                                            ' through to the thematic handling.
                                            If vLocPage <= pMapSeriesManager.PageCount Then
                                                pPageFeature = pMapSeriesManager.GetPageFeature(vLocPage)
                                                pPageIndexLayer = pMapSeriesManager.IndexLayer
                                            Else
                                                ' Unless a thematic page is found below, no page.
                                                vIsMapSeries = False
                                                pPageFeature = Nothing
                                                pPageIndexLayer = Nothing

                                                'This MapBook starts the new DataFrame pages with 2, continuing. - NAD#1194
                                                pThemeMgr = New ElveVex.FENDEVEXThematicSeriesManager
                                                vCurrentPage = vLocPage
                                                If pThemeMgr.IsThematicSeriesFrame(pMapFrame) Then
                                                    pThemeMgr.SetMapFrame(pMapFrame)
                                                    vThemePageCount = pThemeMgr.PageCount
                                                    ' Wrapping into the series only happens when the
                                                    ' thematic series has more than one page. Otherwise
                                                    ' the frame is indexed as non-series with no page
                                                    ' feature.
                                                    If vThemePageCount > 1 Then
                                                        vIsMapSeries = True
                                                        ' Subtracts whole series lengths until the page
                                                        ' falls within the series. Example: a series page
                                                        ' count of 4 and vLocPage 10 give 6 for k = 1 and 2
                                                        ' for k = 2, so series page 2 is used. If no k
                                                        ' brings it within range, the last computed value is
                                                        ' passed on.
                                                        For k = 1 To vThemePageCount
                                                            vCurrentPage = vLocPage - (k * pMapSeriesManager.PageCount)
                                                            If vCurrentPage <= pMapSeriesManager.PageCount Then
                                                                Exit For
                                                            End If
                                                        Next
                                                        pPageFeature = pMapSeriesManager.GetPageFeature(CLng(vCurrentPage))
                                                        pPageIndexLayer = pMapSeriesManager.IndexLayer
                                                    End If
                                                End If

                                            End If
                                        Else
                                            pPageFeature = Nothing
                                            pPageIndexLayer = Nothing
                                        End If
                                    End If

                                    ' The page argument is i, the entry's position in the section
                                    ' list, not its local page.
                                    IndexMap(pMapFrame, CInt(i), vMapPageOffset, vIsMapSeries, pPageIndexLayer, pPageFeature)
                                End If


                            End If
                        End If
                    Next
                    ShowProgress("Done", True)
                End If
            Next
        Else
            ' Series layout path outside a map book: one pass for each page from 1 to vPageCount,
            ' with the serial start at 0.
            For i = 1 To vPageCount

                ShowProgress(" " & "Indexing page " & i & "...")

                If Not SampleSizeReached() Then
                    'Set this page as the Default page in the template
                    m_pSeriesLayoutManager.SetTemplateDefaultPage(m_pTOCLayoutsManager.ActiveKey, CType(i, Integer))
                    'In order to avoid code duplication, invoke the command associated with 
                    'updating the layout to refresh and update the page layout
                    pUID.Value = "FENDEVEXLayoutsCmds.RefreshLayout"
                    vCommand = m_application.Document.CommandBars.Find(pUID, False, False)
                    If Not vCommand Is Nothing Then
                        vCommand.Execute()
                    End If
                End If


                For j = 1 To pMapKeys.Count
                    If Not SampleSizeReached() Then
                        vMapKey = CType(pMapKeys.GetProperty(CStr(j)), String)
                        'Get the map frame
                        m = CType(Replace(vMapKey, "DATAFRAME", ""), Short)

                        pMap = pMaps.Item(m)
                        pMapFrame = General_Functions.FindDataFrame(pDocument, pMap.Name)
                        If MapIsOnLayout(pMapFrame) Then

                            vIsMapSeries = False
                            vMapPageOffset = vInSerPage
                            pMapSeriesManager = New FENDEVEXMapSeries.FENDEVEXMapSeriesManager
                            If pMapSeriesManager.IsMapSeriesFrame(pMapFrame) Then

                                If pMapSeriesManager.CanDrawPages(pMapFrame) Then
                                    pMapSeriesManager.SetMapFrame(pMapFrame)
                                    vIsMapSeries = True
                                    vStartPage = pMapSeriesManager.StartingPage
                                    vMapPageOffset = vInSerPage + vStartPage - 1
                                    ' The loop's page number itself selects the series page.
                                    If i <= pMapSeriesManager.PageCount Then
                                        pPageFeature = pMapSeriesManager.GetPageFeature(CLng(i))
                                        pPageIndexLayer = pMapSeriesManager.IndexLayer
                                    Else
                                        ' Unless a thematic page is found below, no page.
                                        vIsMapSeries = False
                                        pPageFeature = Nothing
                                        pPageIndexLayer = Nothing
                                        'This MapBook starts the new DataFrame pages with 2, continuing. - NAD#1194
                                        pThemeMgr = New ElveVex.FENDEVEXThematicSeriesManager
                                        vCurrentPage = i
                                        If pThemeMgr.IsThematicSeriesFrame(pMapFrame) Then
                                            pThemeMgr.SetMapFrame(pMapFrame)
                                            vThemePageCount = pThemeMgr.PageCount
                                            If vThemePageCount > 1 Then
                                                vIsMapSeries = True
                                                For k = 1 To vThemePageCount
                                                    ' Same wrap into the series as in the map book path,
                                                    ' driven by i instead of the local page.
                                                    vCurrentPage = i - (k * pMapSeriesManager.PageCount)
                                                    If vCurrentPage <= pMapSeriesManager.PageCount Then
                                                        Exit For
                                                    End If
                                                Next
                                                pPageFeature = pMapSeriesManager.GetPageFeature(CLng(vCurrentPage))
                                                pPageIndexLayer = pMapSeriesManager.IndexLayer
                                            End If
                                        End If
                                    End If
                                Else
                                    pPageFeature = Nothing
                                    pPageIndexLayer = Nothing
                                End If
                            End If

                            ' IndexMap receives the loop's page number along with the offset and
                            ' series page feature chosen above.
                            IndexMap(pMapFrame, CInt(i), vMapPageOffset, vIsMapSeries, pPageIndexLayer, pPageFeature)

                        End If


                    End If
                Next
                ' "Done" is reported after each page, whether or not the sample limit stopped its
                ' maps.
                ShowProgress("Done", True)
            Next
        End If



    End Sub
#End Region

End Class
