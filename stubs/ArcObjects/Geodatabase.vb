' Stand-in for ArcObjects (ESRI.ArcGIS.Geodatabase, ESRI.ArcGIS.GeoDatabaseUI, ESRI.ArcGIS.DataSourcesFile, ESRI.ArcGIS.DataSourcesGDB): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real.
Namespace ESRI.ArcGIS.Geodatabase
    Public Enum esriSpatialRelEnum
        esriSpatialRelUndefined = 0
        esriSpatialRelIntersects = 1
    End Enum
    Public Enum esriFieldType
        esriFieldTypeSmallInteger = 0
        esriFieldTypeInteger = 1
        esriFieldTypeSingle = 2
        esriFieldTypeDouble = 3
        esriFieldTypeString = 4
        esriFieldTypeDate = 5
        esriFieldTypeOID = 6
        esriFieldTypeGeometry = 7
    End Enum
    Public Enum esriDatasetType
        esriDTFeatureClass = 5
    End Enum
    Public Enum esriFeatureType
        esriFTSimple = 1
    End Enum
    Public Interface IField
        ReadOnly Property Name As String
    End Interface
    Public Interface IFieldEdit
        WriteOnly Property Name As String
        WriteOnly Property [Type] As esriFieldType
        WriteOnly Property Length As Integer
    End Interface
    Public Interface IFields
        ReadOnly Property FieldCount As Integer
        ReadOnly Property Field(ByVal Index As Integer) As IField
        Function FindField(ByVal Name As String) As Integer
    End Interface
    Public Interface IFieldsEdit
        WriteOnly Property FieldCount As Integer
        WriteOnly Property Field(ByVal Index As Integer) As IField
    End Interface
    Public Class Fields
    End Class
    Public Class Field
    End Class
    Public Interface IRowBuffer
        Property Value(ByVal Index As Integer) As Object
        ReadOnly Property Fields As IFields
    End Interface
    Public Interface IRow
        Inherits IRowBuffer
        ReadOnly Property OID As Integer
        ReadOnly Property HasOID As Boolean
    End Interface
    Public Interface IObject
        Inherits IRow
    End Interface
    Public Interface IFeature
        Inherits IObject
        Property Shape As ESRI.ArcGIS.Geometry.IGeometry
        ReadOnly Property ShapeCopy As ESRI.ArcGIS.Geometry.IGeometry
    End Interface
    Public Interface IFeatureBuffer
        Inherits IRowBuffer
        Property Shape As ESRI.ArcGIS.Geometry.IGeometry
    End Interface
    Public Interface ICursor
        Function NextRow() As IRow
        Function InsertRow(ByVal buffer As IRowBuffer) As Object
        Sub Flush()
    End Interface
    Public Interface IFeatureCursor
        Function NextFeature() As IFeature
        Function InsertFeature(ByVal buffer As IFeatureBuffer) As Object
        Sub Flush()
    End Interface
    Public Interface IQueryFilter
        Property WhereClause As String
    End Interface
    Public Interface ISpatialFilter
        Inherits IQueryFilter
        Property Geometry As ESRI.ArcGIS.Geometry.IGeometry
        Property GeometryField As String
        Property SpatialRel As esriSpatialRelEnum
    End Interface
    Public Class QueryFilter
    End Class
    Public Class SpatialFilter
    End Class
    Public Class SpatialFilterClass
    End Class
    Public Interface ISelectionSet
        ReadOnly Property Count As Integer
        Sub Search(ByVal QueryFilter As IQueryFilter, ByVal Recycling As Boolean, ByRef Cursor As ICursor)
    End Interface
    Public Interface IClass
        ReadOnly Property Fields As IFields
        Function FindField(ByVal Name As String) As Integer
        ReadOnly Property OIDFieldName As String
    End Interface
    Public Interface ITable
        Inherits IClass
        Function Insert(ByVal useBuffering As Boolean) As ICursor
        Function CreateRowBuffer() As IRowBuffer
        Function Search(ByVal QueryFilter As IQueryFilter, ByVal Recycling As Boolean) As ICursor
        Function GetRow(ByVal OID As Integer) As IRow
        Function RowCount(ByVal QueryFilter As IQueryFilter) As Integer
    End Interface
    Public Interface IObjectClass
        Inherits IClass
        ReadOnly Property AliasName As String
    End Interface
    Public Interface IFeatureClass
        Inherits IObjectClass
        ReadOnly Property ShapeType As ESRI.ArcGIS.Geometry.esriGeometryType
        ReadOnly Property ShapeFieldName As String
        ReadOnly Property FeatureDataset As IFeatureDataset
        Function Insert(ByVal useBuffering As Boolean) As IFeatureCursor
        Function CreateFeatureBuffer() As IFeatureBuffer
        Function GetFeature(ByVal ID As Integer) As IFeature
        Function Search(ByVal filter As IQueryFilter, ByVal Recycling As Boolean) As IFeatureCursor
    End Interface
    Public Interface IDataset
        ReadOnly Property Name As String
        ReadOnly Property FullName As ESRI.ArcGIS.esriSystem.IName
        ReadOnly Property Workspace As IWorkspace
        Sub Delete()
    End Interface
    Public Interface IFeatureDataset
        Inherits IDataset
    End Interface
    Public Interface IGeoDataset
        ReadOnly Property SpatialReference As ESRI.ArcGIS.Geometry.ISpatialReference
    End Interface
    Public Interface IEnumDataset
        Function [Next]() As IDataset
    End Interface
    Public Interface IWorkspace
        ReadOnly Property Datasets(ByVal DatasetType As esriDatasetType) As IEnumDataset
    End Interface
    Public Interface IWorkspaceEdit
        Sub StartEditing(ByVal withUndoRedo As Boolean)
        Sub StartEditOperation()
        Sub StopEditOperation()
        Sub StopEditing(ByVal saveEdits As Boolean)
    End Interface
    Public Interface IWorkspaceFactory
        Function OpenFromFile(ByVal fileName As String, ByVal hWnd As Integer) As IWorkspace
    End Interface
    Public Interface IFeatureWorkspace
        Function CreateTable(ByVal Name As String, ByVal Fields As IFields, ByVal CLSID As ESRI.ArcGIS.esriSystem.UID, ByVal EXTCLSID As ESRI.ArcGIS.esriSystem.UID, ByVal ConfigKeyword As String) As ITable
    End Interface
    Public Interface IScratchWorkspaceFactory
        ReadOnly Property DefaultScratchWorkspace As IWorkspace
    End Interface
    Public Interface IWorkspaceName
    End Interface
    Public Interface IDatasetName
        Property Name As String
        Property WorkspaceName As IWorkspaceName
    End Interface
    Public Interface IFeatureClassName
        Property FeatureType As esriFeatureType
        Property ShapeFieldName As String
        Property ShapeType As ESRI.ArcGIS.Geometry.esriGeometryType
    End Interface
    Public Class FeatureClassName
    End Class
    Public Interface IRelQueryTable
    End Interface
    Public Interface ITableSortCallBack
        Function Compare(ByVal value1 As Object, ByVal value2 As Object, ByVal FieldIndex As Integer, ByVal fieldSortIndex As Integer) As Integer
    End Interface
    Public Interface ITableSort
        Property Table As ITable
        Property SelectionSet As ISelectionSet
        Property Fields As String
        Property Ascending(ByVal Field As String) As Boolean
        Property CaseSensitive(ByVal Field As String) As Boolean
        Property QueryFilter As IQueryFilter
        Property Compare As ITableSortCallBack
        Sub Sort(ByVal TrackCancel As ESRI.ArcGIS.esriSystem.ITrackCancel)
        ReadOnly Property Rows As ICursor
    End Interface
    Public Class TableSort
    End Class
End Namespace

Namespace ESRI.ArcGIS.GeoDatabaseUI
    Public Enum esriTableSelectionActions
        esriNoAction = 0
        esriSelectCurrentRow = 1
        esriSelectFeatures = 2
        esriDrawFeatures = 3
    End Enum
End Namespace

Namespace ESRI.ArcGIS.DataSourcesFile
    Public Class ShapefileWorkspaceFactory
    End Class
End Namespace

Namespace ESRI.ArcGIS.DataSourcesGDB
    Public Class ScratchWorkspaceFactory
    End Class
End Namespace
