' Stand-in for ArcObjects (ESRI.ArcGIS.Catalog, ESRI.ArcGIS.CatalogUI): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real: the catalog save dialog is a plain
' Windows save-file dialog; the chosen folder becomes the final location, a folder named *.gdb a file geodatabase and
' a path through a *.mdb file a personal geodatabase.
Namespace ESRI.ArcGIS.Catalog
    Public Interface IGxObject
        ReadOnly Property Category As String
        ReadOnly Property FullName As String
    End Interface

    ''' <summary>A location on disk: a folder or a geodatabase.</summary>
    Friend Class GxLocation
        Implements IGxObject
        Private ReadOnly m_Path As String
        Private ReadOnly m_Category As String

        Friend Sub New(ByVal path As String, ByVal category As String)
            m_Path = path
            m_Category = category
        End Sub

        Public ReadOnly Property Category As String Implements IGxObject.Category
            Get
                Return m_Category
            End Get
        End Property

        Public ReadOnly Property FullName As String Implements IGxObject.FullName
            Get
                Return m_Path
            End Get
        End Property
    End Class

    Public Interface IGxObjectFilter
    End Interface
    Public Interface IGxObjectFilterCollection
        Sub AddFilter(ByVal filter As IGxObjectFilter, ByVal DefaultFilter As Boolean)
    End Interface

    ''' <summary>A catalog filter, shown in the save dialog as a file-type choice.</summary>
    Public MustInherit Class GxFilterBase
        Implements IGxObjectFilter
        Friend MustOverride ReadOnly Property DialogFilter As String
    End Class
    Public Class GxFilterShapefiles
        Inherits GxFilterBase
        Friend Overrides ReadOnly Property DialogFilter As String
            Get
                Return "Shapefile (*.shp)|*.shp"
            End Get
        End Property
    End Class
    Public Class GxFilterPGDBFeatureClasses
        Inherits GxFilterBase
        Friend Overrides ReadOnly Property DialogFilter As String
            Get
                Return "Personal geodatabase feature class (in *.mdb)|*"
            End Get
        End Property
    End Class
    Public Class GxFilterFGDBFeatureClasses
        Inherits GxFilterBase
        Friend Overrides ReadOnly Property DialogFilter As String
            Get
                Return "File geodatabase feature class (in *.gdb)|*"
            End Get
        End Property
    End Class
    Public Class GxFilterdBASEFiles
        Inherits GxFilterBase
        Friend Overrides ReadOnly Property DialogFilter As String
            Get
                Return "dBASE table (*.dbf)|*.dbf"
            End Get
        End Property
    End Class
End Namespace

Namespace ESRI.ArcGIS.CatalogUI
    Public Interface IGxDialog
        Property Title As String
        Property ButtonCaption As String
        Property Name As String
        Property AllowMultiSelect As Boolean
        Property ObjectFilter As ESRI.ArcGIS.Catalog.IGxObjectFilter
        Function DoModalSave(ByVal parentWindow As Integer) As Boolean
        ReadOnly Property FinalLocation As ESRI.ArcGIS.Catalog.IGxObject
        ReadOnly Property ReplacingObject As Boolean
    End Interface

    ''' <summary>The catalog save dialog, shown as a Windows save-file dialog titled with Title.</summary>
    Public Class GxDialog
        Implements IGxDialog, ESRI.ArcGIS.Catalog.IGxObjectFilterCollection
        Private ReadOnly m_Filters As New List(Of ESRI.ArcGIS.Catalog.IGxObjectFilter)
        Private m_Default As Integer
        Private m_Location As ESRI.ArcGIS.Catalog.IGxObject
        Private m_Replacing As Boolean

        Public Property Title As String = "" Implements IGxDialog.Title
        Public Property ButtonCaption As String = "" Implements IGxDialog.ButtonCaption
        Public Property Name As String = "" Implements IGxDialog.Name
        Public Property AllowMultiSelect As Boolean Implements IGxDialog.AllowMultiSelect

        Public Property ObjectFilter As ESRI.ArcGIS.Catalog.IGxObjectFilter Implements IGxDialog.ObjectFilter
            Get
                If m_Filters.Count = 0 Then Return Nothing
                Return m_Filters(m_Default)
            End Get
            Set(value As ESRI.ArcGIS.Catalog.IGxObjectFilter)
                m_Filters.Clear()
                m_Filters.Add(value)
                m_Default = 0
            End Set
        End Property

        Public Sub AddFilter(ByVal filter As ESRI.ArcGIS.Catalog.IGxObjectFilter, ByVal DefaultFilter As Boolean) Implements ESRI.ArcGIS.Catalog.IGxObjectFilterCollection.AddFilter
            m_Filters.Add(filter)
            If DefaultFilter Then m_Default = m_Filters.Count - 1
        End Sub

        ''' <summary>Shows the save dialog; on OK, Name is the typed name, FinalLocation the folder or geodatabase that holds it,
        ''' and ReplacingObject tells whether a dataset of that name is there already.</summary>
        Public Function DoModalSave(ByVal parentWindow As Integer) As Boolean Implements IGxDialog.DoModalSave
            ' The parentWindow argument is ignored here, and the Windows dialog is shown without
            ' it, whereas ArcObjects uses it as the handle of the dialog's parent window.
            ' ButtonCaption and AllowMultiSelect are stored but never read by this stub, so the
            ' button keeps the standard Windows caption.
            Using dlg As New System.Windows.Forms.SaveFileDialog()
                dlg.Title = Title
                dlg.FileName = Name
                dlg.AddExtension = False
                dlg.CheckPathExists = False
                dlg.OverwritePrompt = True
                Dim filters As IEnumerable(Of String) = m_Filters.OfType(Of ESRI.ArcGIS.Catalog.GxFilterBase)().Select(Function(f) f.DialogFilter)
                If filters.Any() Then
                    dlg.Filter = String.Join("|", filters)
                    dlg.FilterIndex = m_Default + 1
                End If
                If dlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return False
                Dim path As String = dlg.FileName
                Dim folder As String = System.IO.Path.GetDirectoryName(path)
                Name = System.IO.Path.GetFileName(path)
                Dim ext As String = System.IO.Path.GetExtension(folder).ToLowerInvariant()
                If ext = ".gdb" Then
                    m_Location = New ESRI.ArcGIS.Catalog.GxLocation(folder, "File Geodatabase")
                    m_Replacing = HasDataset(New ESRI.ArcGIS.DataSourcesGDB.FileGDBWorkspaceFactory(), folder, Name)
                ElseIf ext = ".mdb" Then
                    m_Location = New ESRI.ArcGIS.Catalog.GxLocation(folder, "Personal Geodatabase")
                    m_Replacing = HasDataset(New ESRI.ArcGIS.DataSourcesGDB.AccessWorkspaceFactory(), folder, Name)
                Else
                    m_Location = New ESRI.ArcGIS.Catalog.GxLocation(folder, "Folder")
                    ' A name typed without extension stands for the file of the chosen type.
                    Dim typeExt As String = System.IO.Path.GetExtension(dlg.Filter.Split("|"c).ElementAtOrDefault(dlg.FilterIndex * 2 - 1))
                    m_Replacing = System.IO.File.Exists(path) OrElse (System.IO.Path.GetExtension(path) = "" AndAlso typeExt <> "" AndAlso System.IO.File.Exists(path & typeExt))
                End If
                Return True
            End Using
        End Function

        Private Shared Function HasDataset(ByVal factory As ESRI.ArcGIS.Geodatabase.IWorkspaceFactory, ByVal folder As String, ByVal name As String) As Boolean
            Dim datasets As ESRI.ArcGIS.Geodatabase.IEnumDataset = factory.OpenFromFile(folder, 0).Datasets(ESRI.ArcGIS.Geodatabase.esriDatasetType.esriDTFeatureClass)
            Dim d As ESRI.ArcGIS.Geodatabase.IDataset = datasets.Next()
            While d IsNot Nothing
                If String.Equals(d.Name, name, StringComparison.OrdinalIgnoreCase) Then Return True
                d = datasets.Next()
            End While
            Return False
        End Function

        Public ReadOnly Property FinalLocation As ESRI.ArcGIS.Catalog.IGxObject Implements IGxDialog.FinalLocation
            Get
                Return m_Location
            End Get
        End Property

        Public ReadOnly Property ReplacingObject As Boolean Implements IGxDialog.ReplacingObject
            Get
                Return m_Replacing
            End Get
        End Property
    End Class
    Public Class GxDialogClass
        Inherits GxDialog
    End Class
End Namespace
