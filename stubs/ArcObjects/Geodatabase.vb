' Stand-in for ArcObjects (ESRI.ArcGIS.Geodatabase, ESRI.ArcGIS.GeoDatabaseUI, ESRI.ArcGIS.DataSourcesFile, ESRI.ArcGIS.DataSourcesGDB): ArcMap's object library cannot be had here.
' Only the types and members that the add-in calls, doing their work for real: tables and feature classes live in memory,
' shapefiles and dBASE tables are real files read and written through NetTopologySuite.IO.Esri.Shapefile, geodatabases and
' the scratch workspace are in-memory workspaces keyed by path. Where clauses are evaluated by a small SQL evaluator.
Imports System.IO
Imports System.Runtime.InteropServices
Imports NetTopologySuite.IO.Esri
Imports NetTopologySuite.IO.Esri.Dbf.Fields
Imports ESRI.ArcGIS.Geometry

Namespace ESRI.ArcGIS.Geodatabase
    Public Enum esriSpatialRelEnum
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
    Public Interface IGeometryDef
        ReadOnly Property GeometryType As esriGeometryType
        ReadOnly Property SpatialReference As ISpatialReference
    End Interface
    Public Interface IGeometryDefEdit
        WriteOnly Property GeometryType As esriGeometryType
        WriteOnly Property SpatialReference As ISpatialReference
    End Interface
    Public Interface IField
        ReadOnly Property Name As String
        ReadOnly Property [Type] As esriFieldType
        ReadOnly Property Length As Integer
        ReadOnly Property GeometryDef As IGeometryDef
    End Interface
    Public Interface IFieldEdit
        WriteOnly Property Name As String
        WriteOnly Property [Type] As esriFieldType
        WriteOnly Property Length As Integer
        WriteOnly Property GeometryDef As IGeometryDef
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

    ''' <summary>A field: name, type, length and, for the shape field, its geometry definition.</summary>
    Public Class Field
        Implements IField, IFieldEdit
        Public Property Name As String Implements IField.Name, IFieldEdit.Name
        Public Property [Type] As esriFieldType = esriFieldType.esriFieldTypeString Implements IField.Type, IFieldEdit.Type
        Public Property Length As Integer Implements IField.Length, IFieldEdit.Length
        Public Property GeometryDef As IGeometryDef Implements IField.GeometryDef, IFieldEdit.GeometryDef
    End Class

    ''' <summary>An ordered set of fields, found by name without regard to case.</summary>
    Public Class Fields
        Implements IFields, IFieldsEdit
        Friend ReadOnly Items As New List(Of IField)

        Public Property FieldCount As Integer Implements IFields.FieldCount, IFieldsEdit.FieldCount
            Get
                Return Items.Count
            End Get
            Set(value As Integer)
                While Items.Count < value
                    Items.Add(Nothing)
                End While
                If Items.Count > value Then Items.RemoveRange(value, Items.Count - value)
            End Set
        End Property

        Public Property Field(ByVal Index As Integer) As IField Implements IFields.Field, IFieldsEdit.Field
            Get
                Return Items(Index)
            End Get
            Set(value As IField)
                Items(Index) = value
            End Set
        End Property

        Public Sub AddField(ByVal Field As IField)
            Items.Add(Field)
        End Sub

        Public Function FindField(ByVal Name As String) As Integer Implements IFields.FindField
            If Name Is Nothing Then Return -1
            For i As Integer = 0 To Items.Count - 1
                If Items(i) IsNot Nothing AndAlso String.Equals(Items(i).Name, Name.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function
    End Class

    Public Class GeometryDef
        Implements IGeometryDef, IGeometryDefEdit
        Public Property GeometryType As esriGeometryType Implements IGeometryDef.GeometryType, IGeometryDefEdit.GeometryType
        Public Property SpatialReference As ISpatialReference Implements IGeometryDef.SpatialReference, IGeometryDefEdit.SpatialReference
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
    Public Interface IFeature
        Inherits IRow
        Property Shape As IGeometry
        ReadOnly Property ShapeCopy As IGeometry
    End Interface
    Public Interface IFeatureBuffer
        Inherits IRowBuffer
        Property Shape As IGeometry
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
        Property Geometry As IGeometry
        Property GeometryField As String
        Property SpatialRel As esriSpatialRelEnum
    End Interface
    Public Class QueryFilter
        Implements IQueryFilter
        Public Property WhereClause As String = "" Implements IQueryFilter.WhereClause
    End Class
    Public Class SpatialFilter
        Inherits QueryFilter
        Implements ISpatialFilter
        Public Property Geometry As IGeometry Implements ISpatialFilter.Geometry
        Public Property GeometryField As String Implements ISpatialFilter.GeometryField
        Public Property SpatialRel As esriSpatialRelEnum Implements ISpatialFilter.SpatialRel
    End Class
    Public Class SpatialFilterClass
        Inherits SpatialFilter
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
        ReadOnly Property ShapeType As esriGeometryType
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
        Function CreateFeatureClass(ByVal Name As String, ByVal Fields As IFields, ByVal CLSID As ESRI.ArcGIS.esriSystem.UID, ByVal EXTCLSID As ESRI.ArcGIS.esriSystem.UID, ByVal FeatureType As esriFeatureType, ByVal ShapeFieldName As String, ByVal ConfigKeyword As String) As IFeatureClass
    End Interface
    Public Interface IGeoDataset
        ReadOnly Property SpatialReference As ISpatialReference
    End Interface
    Public Interface IEnumDataset
        Function [Next]() As IDataset
    End Interface
    Public Interface IWorkspace
        ReadOnly Property Datasets(ByVal DatasetType As esriDatasetType) As IEnumDataset
    End Interface
    Public Interface IWorkspace2
        Inherits IWorkspace
        ReadOnly Property NameExists(ByVal Type As esriDatasetType, ByVal Name As String) As Boolean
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
        Function CreateFeatureClass(ByVal Name As String, ByVal Fields As IFields, ByVal CLSID As ESRI.ArcGIS.esriSystem.UID, ByVal EXTCLSID As ESRI.ArcGIS.esriSystem.UID, ByVal FeatureType As esriFeatureType, ByVal ShapeFieldName As String, ByVal ConfigKeyword As String) As IFeatureClass
        Function OpenFeatureClass(ByVal Name As String) As IFeatureClass
        Function OpenFeatureDataset(ByVal Name As String) As IFeatureDataset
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
        Property ShapeType As esriGeometryType
    End Interface

    ''' <summary>Names a feature class in a workspace.</summary>
    Public Class FeatureClassName
        Implements IFeatureClassName, IDatasetName, ESRI.ArcGIS.esriSystem.IName
        Public Property FeatureType As esriFeatureType = esriFeatureType.esriFTSimple Implements IFeatureClassName.FeatureType
        Public Property ShapeFieldName As String = "Shape" Implements IFeatureClassName.ShapeFieldName
        Public Property ShapeType As esriGeometryType Implements IFeatureClassName.ShapeType
        Public Property Name As String Implements IDatasetName.Name
        Public Property WorkspaceName As IWorkspaceName Implements IDatasetName.WorkspaceName
    End Class

    ''' <summary>Names a workspace; Open gives the workspace.</summary>
    Friend Class WorkspaceName
        Implements IWorkspaceName, ESRI.ArcGIS.esriSystem.IName
        Private ReadOnly m_Workspace As Workspace
        Friend Sub New(ByVal ws As Workspace)
            m_Workspace = ws
        End Sub
        Public Function Open() As Object
            Return m_Workspace
        End Function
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

    ''' <summary>Sorts the rows of a table (or of a selection set on it) by a comma-separated list of fields; a stable sort.</summary>
    Public Class TableSort
        Implements ITableSort
        Private ReadOnly m_Ascending As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly m_CaseSensitive As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)
        Private m_Rows As List(Of IRow)

        Public Property Table As ITable Implements ITableSort.Table
        Public Property SelectionSet As ISelectionSet Implements ITableSort.SelectionSet
        Public Property Fields As String = "" Implements ITableSort.Fields
        Public Property QueryFilter As IQueryFilter Implements ITableSort.QueryFilter
        Public Property Compare As ITableSortCallBack Implements ITableSort.Compare

        Public Property Ascending(ByVal Field As String) As Boolean Implements ITableSort.Ascending
            Get
                Dim b As Boolean
                Return Not m_Ascending.TryGetValue(Field, b) OrElse b
            End Get
            Set(value As Boolean)
                m_Ascending(Field) = value
            End Set
        End Property

        Public Property CaseSensitive(ByVal Field As String) As Boolean Implements ITableSort.CaseSensitive
            Get
                Dim b As Boolean
                Return Not m_CaseSensitive.TryGetValue(Field, b) OrElse b
            End Get
            Set(value As Boolean)
                m_CaseSensitive(Field) = value
            End Set
        End Property

        ''' <summary>
        ''' TrackCancel is not read, so a sort here runs to its end and cannot be cancelled, unlike
        ''' ArcObjects, where the track-cancel object can stop it.
        ''' </summary>
        Public Sub Sort(ByVal TrackCancel As ESRI.ArcGIS.esriSystem.ITrackCancel) Implements ITableSort.Sort
            Dim source As ICursor = Nothing
            If SelectionSet IsNot Nothing Then
                SelectionSet.Search(QueryFilter, False, source)
            Else
                source = Table.Search(QueryFilter, False)
            End If
            Dim rows As New List(Of IRow)
            Dim r As IRow = source.NextRow()
            While r IsNot Nothing
                rows.Add(r)
                r = source.NextRow()
            End While
            Dim names As String() = (If(Fields, "")).Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToArray()
            Dim idx As Integer() = names.Select(Function(n) Table.FindField(n)).ToArray()
            Dim order As New List(Of Integer)(Enumerable.Range(0, rows.Count))
            Dim cmp As Comparison(Of Integer) =
                Function(a As Integer, b As Integer) As Integer
                    For k As Integer = 0 To names.Length - 1
                        If idx(k) < 0 Then Continue For
                        Dim v1 As Object = rows(a).Value(idx(k)), v2 As Object = rows(b).Value(idx(k))
                        Dim c As Integer
                        If Compare IsNot Nothing Then
                            c = Compare.Compare(v1, v2, idx(k), k)
                        Else
                            c = CompareValues(v1, v2, CaseSensitive(names(k)))
                        End If
                        If Not Ascending(names(k)) Then c = -c
                        If c <> 0 Then Return c
                    Next
                    Return a.CompareTo(b)
                End Function
            order.Sort(cmp)
            m_Rows = order.Select(Function(i) rows(i)).ToList()
        End Sub

        Public ReadOnly Property Rows As ICursor Implements ITableSort.Rows
            Get
                If m_Rows Is Nothing Then Return Nothing
                Return New RowCursor(m_Rows)
            End Get
        End Property

        Private Shared Function CompareValues(ByVal v1 As Object, ByVal v2 As Object, ByVal caseSensitive As Boolean) As Integer
            Dim n1 As Boolean = v1 Is Nothing OrElse TypeOf v1 Is DBNull, n2 As Boolean = v2 Is Nothing OrElse TypeOf v2 Is DBNull
            If n1 OrElse n2 Then Return If(n1, 0, 1) - If(n2, 0, 1)
            If TypeOf v1 Is IGeometry OrElse TypeOf v2 Is IGeometry Then Return 0
            If WhereClause.IsNumber(v1) AndAlso WhereClause.IsNumber(v2) Then Return CDbl(v1).CompareTo(CDbl(v2))
            If TypeOf v1 Is Date AndAlso TypeOf v2 Is Date Then Return CDate(v1).CompareTo(CDate(v2))
            Return String.Compare(CStr(v1), CStr(v2), Not caseSensitive, Globalization.CultureInfo.CurrentCulture)
        End Function
    End Class

    ' ---------------------------------------------------------------------------------------------------------------
    ' Rows and cursors
    ' ---------------------------------------------------------------------------------------------------------------

    ''' <summary>A row, feature, row buffer or feature buffer of a table.</summary>
    Friend Class Row
        Implements IFeature, IFeatureBuffer
        Friend ReadOnly Table As Table
        Friend ReadOnly Values As Object()
        Friend m_OID As Integer = -1
        Private m_Nts As NetTopologySuite.Geometries.Geometry

        Friend Sub New(ByVal owner As Table)
            Table = owner
            ReDim Values(owner.FieldList.FieldCount - 1)
            For i As Integer = 0 To Values.Length - 1
                Values(i) = DBNull.Value
            Next
        End Sub

        Public Property Value(ByVal Index As Integer) As Object Implements IRowBuffer.Value
            Get
                If Index = Table.OIDIndex Then Return m_OID
                Return Values(Index)
            End Get
            Set(value As Object)
                If Index = Table.OIDIndex Then Return
                Values(Index) = Table.Coerce(Index, value)
                If Index = Table.ShapeIndex Then m_Nts = Nothing
            End Set
        End Property

        Public ReadOnly Property Fields As IFields Implements IRowBuffer.Fields
            Get
                Return Table.FieldList
            End Get
        End Property

        Public ReadOnly Property OID As Integer Implements IRow.OID
            Get
                Return m_OID
            End Get
        End Property

        Public ReadOnly Property HasOID As Boolean Implements IRow.HasOID
            Get
                Return Table.OIDIndex >= 0
            End Get
        End Property

        Public Property Shape As IGeometry Implements IFeature.Shape, IFeatureBuffer.Shape
            Get
                If Table.ShapeIndex < 0 Then Return Nothing
                Return TryCast(Values(Table.ShapeIndex), IGeometry)
            End Get
            Set(value As IGeometry)
                Me.Value(Table.ShapeIndex) = value
            End Set
        End Property

        Public ReadOnly Property ShapeCopy As IGeometry Implements IFeature.ShapeCopy
            Get
                Dim g As IGeometry = Shape
                If g Is Nothing Then Return Nothing
                Return NtsBridge.FromNts(NtsBridge.ToNts(g), g.SpatialReference)
            End Get
        End Property

        ''' <summary>The shape as a NetTopologySuite geometry, kept until the shape is set again.</summary>
        Friend Function NtsShape() As NetTopologySuite.Geometries.Geometry
            If m_Nts Is Nothing AndAlso Shape IsNot Nothing Then m_Nts = NtsBridge.ToNts(Shape)
            Return m_Nts
        End Function
    End Class

    ''' <summary>
    ''' A search cursor over a list of rows, features, datasets or elements (handing them out as
    ''' ICursor, IFeatureCursor, IEnumDataset, IEnumElement), or an insert cursor on a table
    ''' (buffered: rows land at Flush).
    ''' </summary>
    Friend Class RowCursor
        Implements ICursor, IFeatureCursor, IEnumDataset, ESRI.ArcGIS.Carto.IEnumElement
        Private ReadOnly m_Rows As List(Of Object)
        Private m_Pos As Integer
        Private ReadOnly m_Target As Table
        Private ReadOnly m_Buffered As Boolean
        Private ReadOnly m_Pending As New List(Of Row)

        Friend Sub New(ByVal rows As IEnumerable)
            m_Rows = rows.Cast(Of Object)().ToList()
        End Sub

        Friend Sub New(ByVal target As Table, ByVal buffered As Boolean)
            m_Target = target
            m_Buffered = buffered
        End Sub

        Public Function NextRow() As IRow Implements ICursor.NextRow
            Return CType(NextItem(), IRow)
        End Function

        Private Function NextItem() As Object
            If m_Rows Is Nothing OrElse m_Pos >= m_Rows.Count Then Return Nothing
            m_Pos += 1
            Return m_Rows(m_Pos - 1)
        End Function

        Public Function NextDataset() As IDataset Implements IEnumDataset.Next
            Return CType(NextItem(), IDataset)
        End Function

        Public Function NextElement() As ESRI.ArcGIS.Carto.IElement Implements ESRI.ArcGIS.Carto.IEnumElement.Next
            Return CType(NextItem(), ESRI.ArcGIS.Carto.IElement)
        End Function

        Public Sub Reset() Implements ESRI.ArcGIS.Carto.IEnumElement.Reset
            m_Pos = 0
        End Sub

        Public Function NextFeature() As IFeature Implements IFeatureCursor.NextFeature
            Return CType(NextRow(), IFeature)
        End Function

        Public Function InsertRow(ByVal buffer As IRowBuffer) As Object Implements ICursor.InsertRow
            Dim r As Row = m_Target.NewRowFrom(buffer)
            If m_Buffered Then
                m_Pending.Add(r)
            Else
                m_Target.AddRows({r})
            End If
            Return r.m_OID
        End Function

        Public Function InsertFeature(ByVal buffer As IFeatureBuffer) As Object Implements IFeatureCursor.InsertFeature
            Return InsertRow(buffer)
        End Function

        Public Sub Flush() Implements ICursor.Flush, IFeatureCursor.Flush
            If m_Target Is Nothing Then Return
            m_Target.AddRows(m_Pending)
            m_Pending.Clear()
        End Sub
    End Class

    ' ---------------------------------------------------------------------------------------------------------------
    ' Tables and feature classes
    ' ---------------------------------------------------------------------------------------------------------------

    ''' <summary>A table held in memory; when FilePath is set it is a dBASE table (or, as FeatureClass, a shapefile) saved on every change.</summary>
    Friend Class Table
        Implements ITable, IObjectClass, IDataset
        Friend ReadOnly TableName As String
        Friend ReadOnly FieldList As Fields
        Friend ReadOnly Owner As Workspace
        Friend FilePath As String
        Friend ReadOnly RowList As New List(Of Row)
        Friend ReadOnly ByOID As New Dictionary(Of Integer, Row)
        Friend NextOID As Integer
        Friend OIDIndex As Integer = -1
        Friend ShapeIndex As Integer = -1
        Private ReadOnly m_Clauses As New Dictionary(Of String, WhereClause)

        Friend Sub New(ByVal name As String, ByVal flds As Fields, ByVal ws As Workspace, ByVal firstOID As Integer)
            TableName = name
            FieldList = flds
            Owner = ws
            NextOID = firstOID
            For i As Integer = 0 To flds.FieldCount - 1
                If flds.Field(i).Type = esriFieldType.esriFieldTypeOID AndAlso OIDIndex < 0 Then OIDIndex = i
                If flds.Field(i).Type = esriFieldType.esriFieldTypeGeometry AndAlso ShapeIndex < 0 Then ShapeIndex = i
            Next
        End Sub

        Public ReadOnly Property Fields As IFields Implements IClass.Fields
            Get
                Return FieldList
            End Get
        End Property

        Public Function FindField(ByVal Name As String) As Integer Implements IClass.FindField
            Return FieldList.FindField(Name)
        End Function

        Public ReadOnly Property OIDFieldName As String Implements IClass.OIDFieldName
            Get
                If OIDIndex < 0 Then Return ""
                Return FieldList.Field(OIDIndex).Name
            End Get
        End Property

        Public ReadOnly Property AliasName As String Implements IObjectClass.AliasName
            Get
                Return TableName
            End Get
        End Property

        Public ReadOnly Property Name As String Implements IDataset.Name
            Get
                Return TableName
            End Get
        End Property

        ''' <summary>
        ''' Even a plain table gets a FeatureClassName here, while ArcObjects gives a table's
        ''' dataset a table name object.
        ''' </summary>
        Public ReadOnly Property FullName As ESRI.ArcGIS.esriSystem.IName Implements IDataset.FullName
            Get
                Return New FeatureClassName With {.Name = TableName, .WorkspaceName = New WorkspaceName(Owner)}
            End Get
        End Property

        Public ReadOnly Property Workspace As IWorkspace Implements IDataset.Workspace
            Get
                Return Owner
            End Get
        End Property

        Public Sub Delete() Implements IDataset.Delete
            Owner.Remove(Me)
        End Sub

        Public Function InsertCursor(ByVal useBuffering As Boolean) As ICursor Implements ITable.Insert
            Return New RowCursor(Me, useBuffering)
        End Function

        Public Function CreateRowBuffer() As IRowBuffer Implements ITable.CreateRowBuffer
            Return New Row(Me)
        End Function

        ''' <summary>
        ''' Recycling is ignored: the cursor hands out the table's own stored rows, one object per
        ''' row, while an ArcObjects recycling cursor reuses a single row object for every NextRow.
        ''' </summary>
        Public Function SearchRows(ByVal QueryFilter As IQueryFilter, ByVal Recycling As Boolean) As ICursor Implements ITable.Search
            Return New RowCursor(Filter(RowList, QueryFilter))
        End Function

        Public Function GetRow(ByVal OID As Integer) As IRow Implements ITable.GetRow
            Dim r As Row = Nothing
            If Not ByOID.TryGetValue(OID, r) Then Throw New COMException("No row with OID " & OID & " in " & TableName & ".")
            Return r
        End Function

        Public Function RowCount(ByVal QueryFilter As IQueryFilter) As Integer Implements ITable.RowCount
            Return Filter(RowList, QueryFilter).Count
        End Function

        ''' <summary>The rows that pass the filter's where clause and, for a spatial filter, its spatial test.</summary>
        Friend Function Filter(ByVal rows As List(Of Row), ByVal QueryFilter As IQueryFilter) As List(Of Row)
            If QueryFilter Is Nothing Then Return New List(Of Row)(rows)
            Dim where As WhereClause = Nothing
            Dim sql As String = If(QueryFilter.WhereClause, "").Trim()
            If sql <> "" AndAlso Not m_Clauses.TryGetValue(sql, where) Then
                where = New WhereClause(sql, FieldList)
                m_Clauses(sql) = where
            End If
            Dim spatial As NetTopologySuite.Geometries.Geometry = Nothing
            Dim sf As ISpatialFilter = TryCast(QueryFilter, ISpatialFilter)
            ' The filter's SpatialRel and GeometryField are not read, so every spatial filter here
            ' tests intersection with the table's shape field, while ArcObjects applies the
            ' relation the filter names.
            If sf IsNot Nothing AndAlso sf.Geometry IsNot Nothing AndAlso ShapeIndex >= 0 Then spatial = NtsBridge.ToNts(InClassReference(sf.Geometry))
            Dim result As New List(Of Row)
            For Each r As Row In rows
                If where IsNot Nothing AndAlso where.Evaluate(r) <> True Then Continue For
                If spatial IsNot Nothing Then
                    Dim g As NetTopologySuite.Geometries.Geometry = r.NtsShape()
                    If g Is Nothing OrElse g.IsEmpty OrElse Not spatial.Intersects(g) Then Continue For
                End If
                result.Add(r)
            Next
            Return result
        End Function

        ''' <summary>Converts a value to the type of field <paramref name="index"/>, as storing it would.</summary>
        Friend Function Coerce(ByVal index As Integer, ByVal v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Select Case FieldList.Field(index).Type
                Case esriFieldType.esriFieldTypeSmallInteger : Return CShort(v)
                Case esriFieldType.esriFieldTypeInteger : Return CInt(v)
                Case esriFieldType.esriFieldTypeSingle : Return CSng(v)
                Case esriFieldType.esriFieldTypeDouble : Return CDbl(v)
                Case esriFieldType.esriFieldTypeString : Return CStr(v)
                Case esriFieldType.esriFieldTypeDate : Return CDate(v)
                Case Else : Return v
            End Select
        End Function

        ''' <summary>A new row of this table holding a copy of the buffer's values, with the next OID.</summary>
        Friend Function NewRowFrom(ByVal buffer As IRowBuffer) As Row
            Dim r As New Row(Me)
            For i As Integer = 0 To r.Values.Length - 1
                If i = OIDIndex Then Continue For
                Dim v As Object = buffer.Value(i)
                If i = ShapeIndex AndAlso TypeOf v Is IGeometry Then v = InClassReference(CType(v, IGeometry))
                r.Value(i) = v
                If FilePath IsNot Nothing AndAlso TypeOf r.Values(i) Is DBNull Then r.Values(i) = ShapefileStore.BlankValue(FieldList.Field(i).Type)
            Next
            r.m_OID = NextOID
            NextOID += 1
            Return r
        End Function

        ''' <summary>A copy of the geometry in this class's spatial reference, projected when it has another one.</summary>
        Private Function InClassReference(ByVal g As IGeometry) As IGeometry
            Dim sr As ISpatialReference = TryCast(Me, IGeoDataset)?.SpatialReference
            Dim c As IGeometry = NtsBridge.FromNts(NtsBridge.ToNts(g), g.SpatialReference)
            If sr IsNot Nothing AndAlso g.SpatialReference IsNot Nothing AndAlso g.SpatialReference IsNot sr AndAlso
                    Not CType(sr, ESRI.ArcGIS.esriSystem.IClone).IsEqual(CType(g.SpatialReference, ESRI.ArcGIS.esriSystem.IClone)) Then
                c.Project(sr)
            End If
            If sr IsNot Nothing Then c.SpatialReference = sr
            Return c
        End Function

        ''' <summary>
        ''' Save rewrites the whole file on each call, so an unbuffered insert cursor on a shapefile
        ''' or dBASE table writes the file again for every row inserted, while ArcObjects appends
        ''' the row.
        ''' </summary>
        Friend Sub AddRows(ByVal rows As IEnumerable(Of Row))
            For Each r As Row In rows
                RowList.Add(r)
                ByOID(r.m_OID) = r
            Next
            Save()
        End Sub

        ''' <summary>Writes a file-backed table to disk; an in-memory one has nothing to write.</summary>
        Friend Sub Save()
            If FilePath IsNot Nothing Then ShapefileStore.Write(Me)
        End Sub
    End Class

    ''' <summary>A feature class: a table with a shape field.</summary>
    Friend Class FeatureClass
        Inherits Table
        Implements IFeatureClass, IGeoDataset

        Friend Sub New(ByVal name As String, ByVal flds As Fields, ByVal ws As Workspace, ByVal firstOID As Integer)
            MyBase.New(name, flds, ws, firstOID)
        End Sub

        Private ReadOnly Property Def As IGeometryDef
            Get
                Return FieldList.Field(ShapeIndex).GeometryDef
            End Get
        End Property

        Public ReadOnly Property ShapeType As esriGeometryType Implements IFeatureClass.ShapeType
            Get
                If Def Is Nothing Then Return esriGeometryType.esriGeometryNull
                Return Def.GeometryType
            End Get
        End Property

        Public ReadOnly Property ShapeFieldName As String Implements IFeatureClass.ShapeFieldName
            Get
                Return FieldList.Field(ShapeIndex).Name
            End Get
        End Property

        Public ReadOnly Property SpatialReference As ISpatialReference Implements IGeoDataset.SpatialReference
            Get
                If Def Is Nothing Then Return Nothing
                Return Def.SpatialReference
            End Get
        End Property

        Public ReadOnly Property FeatureDataset As IFeatureDataset Implements IFeatureClass.FeatureDataset
            Get
                Return Nothing
            End Get
        End Property

        Public Function InsertFeatures(ByVal useBuffering As Boolean) As IFeatureCursor Implements IFeatureClass.Insert
            Return New RowCursor(Me, useBuffering)
        End Function

        Public Function CreateFeatureBuffer() As IFeatureBuffer Implements IFeatureClass.CreateFeatureBuffer
            Return New Row(Me)
        End Function

        Public Function GetFeature(ByVal ID As Integer) As IFeature Implements IFeatureClass.GetFeature
            Return CType(GetRow(ID), IFeature)
        End Function

        Public Function Search(ByVal filter As IQueryFilter, ByVal Recycling As Boolean) As IFeatureCursor Implements IFeatureClass.Search
            Return CType(SearchRows(filter, Recycling), IFeatureCursor)
        End Function
    End Class

    ' ---------------------------------------------------------------------------------------------------------------
    ' Workspaces
    ' ---------------------------------------------------------------------------------------------------------------

    ''' <summary>A workspace: a folder of shapefiles and dBASE tables, or an in-memory geodatabase (or scratch workspace).</summary>
    Friend Class Workspace
        Implements IWorkspace2, IFeatureWorkspace, IWorkspaceEdit, IDataset
        Friend ReadOnly PathName As String
        Friend ReadOnly IsFolder As Boolean
        Private ReadOnly m_Tables As New Dictionary(Of String, Table)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly m_Order As New List(Of Table)

        Private Shared ReadOnly s_Open As New Dictionary(Of String, Workspace)(StringComparer.OrdinalIgnoreCase)

        Private Sub New(ByVal path As String, ByVal folder As Boolean)
            PathName = path
            IsFolder = folder
        End Sub

        ''' <summary>The one workspace of a path, so tables opened twice are one object.</summary>
        Friend Shared Function Open(ByVal path As String, ByVal folder As Boolean) As Workspace
            Dim full As String = IO.Path.GetFullPath(LocalPath(path)).TrimEnd(IO.Path.DirectorySeparatorChar)
            Dim key As String = If(folder, "folder:", "gdb:") & full
            SyncLock s_Open
                Dim ws As Workspace = Nothing
                If Not s_Open.TryGetValue(key, ws) Then
                    ws = New ESRI.ArcGIS.Geodatabase.Workspace(full, folder)
                    s_Open(key) = ws
                End If
                Return ws
            End SyncLock
        End Function

        ''' <summary>A path with the program's backslashes turned into this system's separator.</summary>
        Friend Shared Function LocalPath(ByVal p As String) As String
            If IO.Path.DirectorySeparatorChar <> "\"c Then p = p.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Return p
        End Function

        Private Function FilePathOf(ByVal name As String, ByVal ext As String) As String
            Return IO.Path.Combine(PathName, name & ext)
        End Function

        Private Shared Function BaseName(ByVal name As String) As String
            Dim ext As String = IO.Path.GetExtension(name)
            If String.Equals(ext, ".shp", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(ext, ".dbf", StringComparison.OrdinalIgnoreCase) Then
                Return IO.Path.GetFileNameWithoutExtension(name)
            End If
            Return name
        End Function

        ''' <summary>The fields a new table gets: the caller's fields, with names cut to 10 characters in a folder, and an OID field first when none is given.</summary>
        Private Function NewFields(ByVal given As IFields, ByVal oidName As String) As Fields
            Dim f As New Fields
            For i As Integer = 0 To given.FieldCount - 1
                Dim src As IField = given.Field(i)
                If src Is Nothing Then Continue For
                Dim c As New Field With {.Name = src.Name, .Type = src.Type, .Length = src.Length, .GeometryDef = src.GeometryDef}
                If IsFolder Then
                    If c.Type = esriFieldType.esriFieldTypeOID Then c.Name = oidName
                    If c.Type = esriFieldType.esriFieldTypeGeometry Then c.Name = "Shape"
                    If c.Name.Length > 10 Then c.Name = c.Name.Substring(0, 10)
                End If
                If f.FindField(c.Name) >= 0 Then Continue For
                f.AddField(c)
            Next
            If Not f.Items.Any(Function(x) x.Type = esriFieldType.esriFieldTypeOID) Then
                f.Items.Insert(0, New Field With {.Name = oidName, .Type = esriFieldType.esriFieldTypeOID, .Length = 4})
            End If
            Return f
        End Function

        Private Sub CheckNew(ByVal name As String, ByVal ext As String)
            If m_Tables.ContainsKey(name) OrElse (IsFolder AndAlso File.Exists(FilePathOf(name, ext))) Then
                Throw New COMException("A dataset named " & name & " already exists in " & PathName & ".")
            End If
        End Sub

        Private Sub Keep(ByVal t As Table)
            m_Tables(t.TableName) = t
            m_Order.RemoveAll(Function(x) String.Equals(x.TableName, t.TableName, StringComparison.OrdinalIgnoreCase))
            m_Order.Add(t)
        End Sub

        Public Function CreateTable(ByVal Name As String, ByVal Fields As IFields, ByVal CLSID As ESRI.ArcGIS.esriSystem.UID, ByVal EXTCLSID As ESRI.ArcGIS.esriSystem.UID, ByVal ConfigKeyword As String) As ITable Implements IFeatureWorkspace.CreateTable
            Name = BaseName(Name)
            CheckNew(Name, ".dbf")
            Dim t As New Table(Name, NewFields(Fields, If(IsFolder, "OID", "OBJECTID")), Me, If(IsFolder, 0, 1))
            If IsFolder Then t.FilePath = FilePathOf(Name, ".dbf")
            Keep(t)
            t.Save()
            Return t
        End Function

        Public Function CreateFeatureClass(ByVal Name As String, ByVal Fields As IFields, ByVal CLSID As ESRI.ArcGIS.esriSystem.UID, ByVal EXTCLSID As ESRI.ArcGIS.esriSystem.UID, ByVal FeatureType As esriFeatureType, ByVal ShapeFieldName As String, ByVal ConfigKeyword As String) As IFeatureClass Implements IFeatureWorkspace.CreateFeatureClass
            Name = BaseName(Name)
            CheckNew(Name, ".shp")
            Dim fc As New FeatureClass(Name, NewFields(Fields, If(IsFolder, "FID", "OBJECTID")), Me, If(IsFolder, 0, 1))
            If fc.ShapeIndex < 0 Then Throw New COMException("The fields of " & Name & " have no geometry field.")
            If IsFolder Then fc.FilePath = FilePathOf(Name, ".shp")
            Keep(fc)
            fc.Save()
            Return fc
        End Function

        Public Function OpenFeatureClass(ByVal Name As String) As IFeatureClass Implements IFeatureWorkspace.OpenFeatureClass
            Name = BaseName(Name)
            Dim t As Table = Nothing
            If m_Tables.TryGetValue(Name, t) AndAlso TypeOf t Is FeatureClass AndAlso (t.FilePath Is Nothing OrElse File.Exists(t.FilePath)) Then Return CType(t, FeatureClass)
            If IsFolder AndAlso File.Exists(FilePathOf(Name, ".shp")) Then
                Dim fc As FeatureClass = ShapefileStore.ReadShapefile(FilePathOf(Name, ".shp"), Me)
                Keep(fc)
                Return fc
            End If
            Throw New COMException("Feature class " & Name & " not found in " & PathName & ".")
        End Function

        Public ReadOnly Property Datasets(ByVal DatasetType As esriDatasetType) As IEnumDataset Implements IWorkspace.Datasets
            Get
                Dim list As New List(Of IDataset)
                If IsFolder Then
                    For Each f As String In Directory.GetFiles(PathName, "*.shp").OrderBy(Function(s) s)
                        list.Add(CType(OpenFeatureClass(IO.Path.GetFileNameWithoutExtension(f)), IDataset))
                    Next
                Else
                    list.AddRange(m_Order.OfType(Of FeatureClass)())
                End If
                Return New RowCursor(list)
            End Get
        End Property

        Public ReadOnly Property NameExists(ByVal Type As esriDatasetType, ByVal Name As String) As Boolean Implements IWorkspace2.NameExists
            Get
                Dim t As Table = Nothing
                If m_Tables.TryGetValue(BaseName(Name), t) AndAlso TypeOf t Is FeatureClass Then Return True
                Return IsFolder AndAlso File.Exists(FilePathOf(BaseName(Name), ".shp"))
            End Get
        End Property

        ''' <summary>No feature datasets are made here, so none can be opened.</summary>
        Public Function OpenFeatureDataset(ByVal Name As String) As IFeatureDataset Implements IFeatureWorkspace.OpenFeatureDataset
            Throw New COMException("Feature dataset " & Name & " not found in " & PathName & ".")
        End Function

        Friend Sub Remove(ByVal t As Table)
            m_Tables.Remove(t.TableName)
            m_Order.Remove(t)
            If t.FilePath IsNot Nothing Then ShapefileStore.DeleteFiles(t.FilePath)
        End Sub

        ''' <summary>
        ''' Empty body: no edit session, undo stack or rollback exists here, and inserted rows join
        ''' their table as soon as the cursor adds them.
        ''' </summary>
        Public Sub StartEditing(ByVal withUndoRedo As Boolean) Implements IWorkspaceEdit.StartEditing
        End Sub

        Public Sub StartEditOperation() Implements IWorkspaceEdit.StartEditOperation
        End Sub

        Public Sub StopEditOperation() Implements IWorkspaceEdit.StopEditOperation
        End Sub

        ''' <summary>Edits apply at once; stopping writes every file-backed table of the workspace again.</summary>
        Public Sub StopEditing(ByVal saveEdits As Boolean) Implements IWorkspaceEdit.StopEditing
            ' saveEdits is not read, so a session stopped with False still keeps its edits and
            ' writes them, while ArcObjects discards the session's edits in that case.
            For Each t As Table In m_Order
                t.Save()
            Next
        End Sub

        Public ReadOnly Property Name As String Implements IDataset.Name
            Get
                Return IO.Path.GetFileName(PathName)
            End Get
        End Property

        Public ReadOnly Property FullName As ESRI.ArcGIS.esriSystem.IName Implements IDataset.FullName
            Get
                Return New WorkspaceName(Me)
            End Get
        End Property

        Public ReadOnly Property Workspace As IWorkspace Implements IDataset.Workspace
            Get
                Return Me
            End Get
        End Property

        Public Sub Delete() Implements IDataset.Delete
            Throw New NotSupportedException("A workspace cannot be deleted here.")
        End Sub
    End Class


    ' ---------------------------------------------------------------------------------------------------------------
    ' Shapefiles and dBASE tables on disk
    ' ---------------------------------------------------------------------------------------------------------------

    ''' <summary>Reads and writes shapefiles (.shp/.shx/.dbf/.prj) and dBASE tables through NetTopologySuite.IO.Esri.Shapefile.</summary>
    Friend Module ShapefileStore
        ''' <summary>Shapefiles hold no nulls: an unset value is stored blank.</summary>
        Friend Function BlankValue(ByVal t As esriFieldType) As Object
            Select Case t
                Case esriFieldType.esriFieldTypeString : Return ""
                Case esriFieldType.esriFieldTypeSmallInteger : Return CShort(0)
                Case esriFieldType.esriFieldTypeInteger : Return 0
                Case esriFieldType.esriFieldTypeSingle : Return 0.0F
                Case esriFieldType.esriFieldTypeDouble : Return 0.0
                Case Else : Return DBNull.Value
            End Select
        End Function

        Private Function IsAttribute(ByVal f As IField) As Boolean
            Return f.Type <> esriFieldType.esriFieldTypeOID AndAlso f.Type <> esriFieldType.esriFieldTypeGeometry
        End Function

        Private Function DbfFields(ByVal t As Table) As DbfField()
            Dim list As New List(Of DbfField)
            For Each f As IField In t.FieldList.Items.Where(AddressOf IsAttribute)
                Select Case f.Type
                    Case esriFieldType.esriFieldTypeString : DbfFieldsExtensions.AddCharacterField(list, f.Name, Math.Max(1, Math.Min(254, If(f.Length > 0, f.Length, 50))))
                    Case esriFieldType.esriFieldTypeSmallInteger, esriFieldType.esriFieldTypeInteger : DbfFieldsExtensions.AddNumericInt32Field(list, f.Name)
                    Case esriFieldType.esriFieldTypeDate : DbfFieldsExtensions.AddDateField(list, f.Name)
                    Case Else : DbfFieldsExtensions.AddNumericDoubleField(list, f.Name)
                End Select
            Next
            ' A dBASE file needs one field at least.
            If list.Count = 0 Then DbfFieldsExtensions.AddNumericInt32Field(list, "Id")
            Return list.ToArray()
        End Function

        Private Sub SetValues(ByVal t As Table, ByVal r As Row, ByVal target As DbfFieldCollection)
            Dim k As Integer = 0
            For i As Integer = 0 To t.FieldList.FieldCount - 1
                Dim f As IField = t.FieldList.Field(i)
                If Not IsAttribute(f) Then Continue For
                Dim v As Object = r.Values(i)
                If TypeOf v Is DBNull Then v = Nothing
                If v IsNot Nothing Then
                    Select Case f.Type
                        Case esriFieldType.esriFieldTypeString : v = CStr(v)
                        Case esriFieldType.esriFieldTypeSmallInteger, esriFieldType.esriFieldTypeInteger : v = CInt(v)
                        Case esriFieldType.esriFieldTypeDate : v = CDate(v)
                        Case Else : v = CDbl(v)
                    End Select
                End If
                target(k).Value = v
                k += 1
            Next
            If k = 0 Then target(0).Value = r.m_OID
        End Sub

        Private Function ShapeTypeOf(ByVal t As esriGeometryType) As ShapeType
            Select Case t
                Case esriGeometryType.esriGeometryPoint : Return ShapeType.Point
                Case esriGeometryType.esriGeometryMultipoint : Return ShapeType.MultiPoint
                Case esriGeometryType.esriGeometryPolyline : Return ShapeType.PolyLine
                Case Else : Return ShapeType.Polygon
            End Select
        End Function

        Private Function GeometryTypeOf(ByVal t As ShapeType) As esriGeometryType
            If t.IsPoint() Then Return esriGeometryType.esriGeometryPoint
            If t.IsMultiPoint() Then Return esriGeometryType.esriGeometryMultipoint
            If t.IsPolyLine() Then Return esriGeometryType.esriGeometryPolyline
            Return esriGeometryType.esriGeometryPolygon
        End Function

        Private Function EmptyShape(ByVal t As esriGeometryType) As NetTopologySuite.Geometries.Geometry
            Dim gf As NetTopologySuite.Geometries.GeometryFactory = NetTopologySuite.Geometries.GeometryFactory.Default
            Select Case t
                Case esriGeometryType.esriGeometryPoint : Return gf.CreatePoint()
                Case esriGeometryType.esriGeometryMultipoint : Return gf.CreateMultiPoint()
                Case esriGeometryType.esriGeometryPolyline : Return gf.CreateMultiLineString()
                Case Else : Return gf.CreateMultiPolygon()
            End Select
        End Function

        ''' <summary>Writes the whole table: the shapefile of a feature class, the .dbf of a table.</summary>
        Friend Sub Write(ByVal t As Table)
            Dim fields As DbfField() = DbfFields(t)
            Dim fc As FeatureClass = TryCast(t, FeatureClass)
            If fc IsNot Nothing Then
                Dim options As New Shapefiles.Writers.ShapefileWriterOptions(ShapeTypeOf(fc.ShapeType), fields)
                Dim wkt As String = SpatialReferenceText(fc.SpatialReference)
                If wkt IsNot Nothing Then options.Projection = wkt
                Using w As Shapefiles.Writers.ShapefileWriter = Shapefile.OpenWrite(t.FilePath, options)
                    For Each r As Row In t.RowList
                        Dim g As NetTopologySuite.Geometries.Geometry = r.NtsShape()
                        w.Geometry = If(g, EmptyShape(fc.ShapeType))
                        SetValues(t, r, w.Fields)
                        w.Write()
                    Next
                End Using
            Else
                Using w As New Dbf.DbfWriter(t.FilePath, fields, Text.Encoding.UTF8)
                    For Each r As Row In t.RowList
                        SetValues(t, r, w.Fields)
                        w.Write()
                    Next
                End Using
            End If
        End Sub

        Private Function FieldsOf(ByVal dbf As DbfFieldCollection, ByVal oidName As String, ByVal shape As Field) As Fields
            Dim f As New Fields
            f.AddField(New Field With {.Name = oidName, .Type = esriFieldType.esriFieldTypeOID, .Length = 4})
            If shape IsNot Nothing Then f.AddField(shape)
            For i As Integer = 0 To dbf.Count - 1
                Dim d As DbfField = dbf(i)
                Dim t As esriFieldType
                If TypeOf d Is DbfCharacterField Then
                    t = esriFieldType.esriFieldTypeString
                ElseIf TypeOf d Is DbfNumericInt32Field Then
                    t = esriFieldType.esriFieldTypeInteger
                ElseIf TypeOf d Is DbfDateField Then
                    t = esriFieldType.esriFieldTypeDate
                ElseIf TypeOf d Is DbfLogicalField Then
                    t = esriFieldType.esriFieldTypeSmallInteger
                Else
                    t = esriFieldType.esriFieldTypeDouble
                End If
                f.AddField(New Field With {.Name = d.Name, .Type = t, .Length = d.Length})
            Next
            Return f
        End Function

        Private Sub ReadValues(ByVal t As Table, ByVal r As Row, ByVal source As DbfFieldCollection)
            Dim k As Integer = 0
            For i As Integer = 0 To t.FieldList.FieldCount - 1
                If Not IsAttribute(t.FieldList.Field(i)) Then Continue For
                Dim v As Object = source(k).Value
                If TypeOf v Is Boolean Then v = If(CBool(v), 1S, 0S)
                r.Values(i) = If(v Is Nothing, BlankValue(t.FieldList.Field(i).Type), t.Coerce(i, v))
                k += 1
            Next
        End Sub

        Friend Function ReadShapefile(ByVal path As String, ByVal ws As Workspace) As FeatureClass
            Using reader As Shapefiles.Readers.ShapefileReader = Shapefile.OpenRead(path)
                Dim def As New GeometryDef With {.GeometryType = GeometryTypeOf(reader.ShapeType), .SpatialReference = SpatialReferenceOf(reader.Projection)}
                Dim shape As New Field With {.Name = "Shape", .Type = esriFieldType.esriFieldTypeGeometry, .GeometryDef = def}
                Dim fc As New FeatureClass(IO.Path.GetFileNameWithoutExtension(path), FieldsOf(reader.Fields, "FID", shape), ws, 0)
                fc.FilePath = path
                Dim deleted As Boolean
                While reader.Read(deleted)
                    If deleted Then Continue While
                    Dim r As New Row(fc)
                    Dim g As NetTopologySuite.Geometries.Geometry = If(reader.Geometry, EmptyShape(def.GeometryType))
                    r.Values(fc.ShapeIndex) = NtsBridge.FromNts(g, def.SpatialReference)
                    ReadValues(fc, r, reader.Fields)
                    r.m_OID = fc.NextOID
                    fc.NextOID += 1
                    fc.RowList.Add(r)
                    fc.ByOID(r.m_OID) = r
                End While
                Return fc
            End Using
        End Function

        Friend Sub DeleteFiles(ByVal path As String)
            Dim stem As String = IO.Path.Combine(IO.Path.GetDirectoryName(path), IO.Path.GetFileNameWithoutExtension(path))
            Dim exts As String() = If(String.Equals(IO.Path.GetExtension(path), ".dbf", StringComparison.OrdinalIgnoreCase),
                                      {".dbf", ".cpg"}, {".shp", ".shx", ".dbf", ".prj", ".cpg", ".sbn", ".sbx"})
            For Each e As String In exts
                If File.Exists(stem & e) Then File.Delete(stem & e)
            Next
        End Sub

        ''' <summary>The .prj text of a spatial reference, or Nothing when it has none.</summary>
        Private Function SpatialReferenceText(ByVal sr As ISpatialReference) As String
            If sr Is Nothing Then Return Nothing
            Return SpatialReferences.ToWkt(sr)
        End Function

        ''' <summary>The spatial reference that a .prj text describes; Nothing without one (or with one that cannot be read).</summary>
        Private Function SpatialReferenceOf(ByVal wkt As String) As ISpatialReference
            If String.IsNullOrWhiteSpace(wkt) Then Return Nothing
            Try
                Return SpatialReferences.FromWkt(wkt)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Module

    ' ---------------------------------------------------------------------------------------------------------------
    ' Where clauses
    ' ---------------------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' A where clause bound to the fields of a table: comparisons (=, &lt;&gt;, &lt;, &gt;, &lt;=, &gt;=), [NOT] LIKE with % and _,
    ''' [NOT] IN (...), IS [NOT] NULL, AND/OR/NOT and parentheses; operands are fields (plain, "quoted" or [bracketed]),
    ''' numbers and 'strings'. NULL makes a comparison unknown, which no row passes.
    ''' </summary>
    Friend NotInheritable Class WhereClause
        Private Enum Kind
            Word
            Number
            Text
            QuotedName
            Symbol
            [End]
        End Enum

        Private Structure Token
            Public K As Kind
            Public S As String
        End Structure

        Private ReadOnly m_Tokens As New List(Of Token)
        Private m_Pos As Integer
        Private ReadOnly m_Fields As IFields
        Private ReadOnly m_Test As Func(Of IRowBuffer, Boolean?)

        Friend Sub New(ByVal sql As String, ByVal flds As IFields)
            m_Fields = flds
            Tokenize(sql)
            m_Test = ParseOr()
            If Peek.K <> Kind.End Then Fail("unexpected '" & Peek.S & "'")
        End Sub

        Friend Function Evaluate(ByVal row As IRowBuffer) As Boolean?
            Return m_Test(row)
        End Function

        Private Shared Sub Fail(ByVal what As String)
            Throw New COMException("An invalid SQL statement was used: " & what & ".")
        End Sub

        Private Sub Tokenize(ByVal s As String)
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c Then
                    Dim sb As New Text.StringBuilder
                    i += 1
                    While True
                        If i >= s.Length Then Fail("unterminated string")
                        If s(i) = "'"c Then
                            If i + 1 < s.Length AndAlso s(i + 1) = "'"c Then
                                sb.Append("'"c)
                                i += 2
                                Continue While
                            End If
                            i += 1
                            Exit While
                        End If
                        sb.Append(s(i))
                        i += 1
                    End While
                    m_Tokens.Add(New Token With {.K = Kind.Text, .S = sb.ToString()})
                ElseIf c = """"c OrElse c = "["c Then
                    Dim close As Char = If(c = "["c, "]"c, """"c)
                    Dim j As Integer = s.IndexOf(close, i + 1)
                    If j < 0 Then Fail("unterminated name")
                    m_Tokens.Add(New Token With {.K = Kind.QuotedName, .S = s.Substring(i + 1, j - i - 1)})
                    i = j + 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                    Dim j As Integer = i
                    While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c)
                        j += 1
                    End While
                    m_Tokens.Add(New Token With {.K = Kind.Number, .S = s.Substring(i, j - i)})
                    i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j As Integer = i
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "."c)
                        j += 1
                    End While
                    m_Tokens.Add(New Token With {.K = Kind.Word, .S = s.Substring(i, j - i)})
                    i = j
                Else
                    Dim two As String = If(i + 1 < s.Length, s.Substring(i, 2), "")
                    If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" Then
                        m_Tokens.Add(New Token With {.K = Kind.Symbol, .S = If(two = "!=", "<>", two)})
                        i += 2
                    ElseIf "=<>(),-".IndexOf(c) >= 0 Then
                        m_Tokens.Add(New Token With {.K = Kind.Symbol, .S = c.ToString()})
                        i += 1
                    Else
                        Fail("unexpected character '" & c & "'")
                    End If
                End If
            End While
            m_Tokens.Add(New Token With {.K = Kind.End, .S = ""})
        End Sub

        Private ReadOnly Property Peek As Token
            Get
                Return m_Tokens(m_Pos)
            End Get
        End Property

        Private Function IsWord(ByVal w As String, Optional ByVal ahead As Integer = 0) As Boolean
            Dim t As Token = m_Tokens(Math.Min(m_Pos + ahead, m_Tokens.Count - 1))
            Return t.K = Kind.Word AndAlso String.Equals(t.S, w, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function IsSymbol(ByVal s As String) As Boolean
            Return Peek.K = Kind.Symbol AndAlso Peek.S = s
        End Function

        Private Sub Expect(ByVal s As String)
            If Not IsSymbol(s) Then Fail("'" & s & "' expected")
            m_Pos += 1
        End Sub

        Private Function ParseOr() As Func(Of IRowBuffer, Boolean?)
            Return ParseJoined("OR", True, Function() ParseJoined("AND", False, AddressOf ParseNot))
        End Function

        ''' <summary>Operands joined by OR (decisive True) or AND (decisive False), in three-valued logic.</summary>
        Private Function ParseJoined(ByVal word As String, ByVal decisive As Boolean, ByVal operand As Func(Of Func(Of IRowBuffer, Boolean?))) As Func(Of IRowBuffer, Boolean?)
            Dim left As Func(Of IRowBuffer, Boolean?) = operand()
            While IsWord(word)
                m_Pos += 1
                Dim a As Func(Of IRowBuffer, Boolean?) = left, b As Func(Of IRowBuffer, Boolean?) = operand()
                left = Function(r)
                           Dim x As Boolean? = a(r)
                           If x = decisive Then Return decisive
                           Dim y As Boolean? = b(r)
                           If y = decisive Then Return decisive
                           If x.HasValue AndAlso y.HasValue Then Return Not decisive
                           Return Nothing
                       End Function
            End While
            Return left
        End Function

        Private Function ParseNot() As Func(Of IRowBuffer, Boolean?)
            If IsWord("NOT") Then
                m_Pos += 1
                Dim a As Func(Of IRowBuffer, Boolean?) = ParseNot()
                Return Function(r) Negate(a(r))
            End If
            Return ParsePredicate()
        End Function

        Private Shared Function Negate(ByVal x As Boolean?) As Boolean?
            If x.HasValue Then Return Not x.Value
            Return Nothing
        End Function

        Private Function ParsePredicate() As Func(Of IRowBuffer, Boolean?)
            If IsSymbol("(") Then
                m_Pos += 1
                Dim inner As Func(Of IRowBuffer, Boolean?) = ParseOr()
                Expect(")")
                Return inner
            End If
            Dim left As Func(Of IRowBuffer, Object) = ParseOperand()
            Dim negated As Boolean = False
            If IsWord("IS") Then
                m_Pos += 1
                If IsWord("NOT") Then
                    negated = True
                    m_Pos += 1
                End If
                If Not IsWord("NULL") Then Fail("NULL expected")
                m_Pos += 1
                Return Function(r) IsNull(left(r)) <> negated
            End If
            If IsWord("NOT") Then
                negated = True
                m_Pos += 1
            End If
            Dim test As Func(Of IRowBuffer, Boolean?)
            If IsWord("LIKE") Then
                m_Pos += 1
                Dim pattern As Func(Of IRowBuffer, Object) = ParseOperand()
                test = Function(r)
                           Dim v As Object = left(r), p As Object = pattern(r)
                           If IsNull(v) OrElse IsNull(p) Then Return Nothing
                           Return Text.RegularExpressions.Regex.IsMatch(AsText(v), LikeToRegex(AsText(p)), Text.RegularExpressions.RegexOptions.Singleline)
                       End Function
            ElseIf IsWord("IN") Then
                m_Pos += 1
                Expect("(")
                Dim items As New List(Of Func(Of IRowBuffer, Object)) From {ParseOperand()}
                While IsSymbol(",")
                    m_Pos += 1
                    items.Add(ParseOperand())
                End While
                Expect(")")
                test = Function(r)
                           Dim v As Object = left(r)
                           If IsNull(v) Then Return Nothing
                           Dim unknown As Boolean = False
                           For Each it As Func(Of IRowBuffer, Object) In items
                               Dim c As Integer? = CompareValues(v, it(r))
                               If c = 0 Then Return True
                               If Not c.HasValue Then unknown = True
                           Next
                           If unknown Then Return Nothing
                           Return False
                       End Function
            ElseIf Not negated AndAlso Peek.K = Kind.Symbol AndAlso {"=", "<>", "<", ">", "<=", ">="}.Contains(Peek.S) Then
                Dim op As String = Peek.S
                m_Pos += 1
                Dim right As Func(Of IRowBuffer, Object) = ParseOperand()
                test = Function(r)
                           Dim c As Integer? = CompareValues(left(r), right(r))
                           If Not c.HasValue Then Return Nothing
                           Select Case op
                               Case "=" : Return c = 0
                               Case "<>" : Return c <> 0
                               Case "<" : Return c < 0
                               Case ">" : Return c > 0
                               Case "<=" : Return c <= 0
                               Case Else : Return c >= 0
                           End Select
                       End Function
            Else
                Fail("comparison expected")
                Return Nothing
            End If
            If negated Then Return Function(r) Negate(test(r))
            Return test
        End Function

        Private Function ParseOperand() As Func(Of IRowBuffer, Object)
            Dim t As Token = Peek
            m_Pos += 1
            Select Case t.K
                Case Kind.Number
                    Dim d As Double = Double.Parse(t.S, Globalization.CultureInfo.InvariantCulture)
                    Return Function(r) d
                Case Kind.Text
                    Dim s As String = t.S
                    Return Function(r) s
                Case Kind.QuotedName
                    Return FieldOperand(t.S)
                Case Kind.Symbol
                    If t.S = "-" AndAlso Peek.K = Kind.Number Then
                        Dim d As Double = -Double.Parse(Peek.S, Globalization.CultureInfo.InvariantCulture)
                        m_Pos += 1
                        Return Function(r) d
                    End If
                Case Kind.Word
                    If String.Equals(t.S, "NULL", StringComparison.OrdinalIgnoreCase) Then Return Function(r) Nothing
                    Return FieldOperand(t.S)
            End Select
            Fail("value expected")
            Return Nothing
        End Function

        Private Function FieldOperand(ByVal name As String) As Func(Of IRowBuffer, Object)
            Dim idx As Integer = m_Fields.FindField(name)
            If idx < 0 AndAlso name.Contains(".") Then idx = m_Fields.FindField(name.Substring(name.LastIndexOf("."c) + 1))
            If idx < 0 Then Fail("no field " & name)
            Return Function(r) r.Value(idx)
        End Function

        Private Shared Function IsNull(ByVal v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function

        Friend Shared Function IsNumber(ByVal v As Object) As Boolean
            Return TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Single OrElse
                   TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Byte
        End Function

        Private Shared Function AsText(ByVal v As Object) As String
            If IsNumber(v) Then Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
            Return CStr(v)
        End Function

        ''' <summary>Compares two values: numerically when both are numbers (or one is a number and the other reads as one), else as text (case-sensitive). Nothing when either is NULL.</summary>
        Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer?
            If IsNull(a) OrElse IsNull(b) Then Return Nothing
            Dim da As Double, db As Double
            If (IsNumber(a) OrElse IsNumber(b)) AndAlso ToNumber(a, da) AndAlso ToNumber(b, db) Then Return da.CompareTo(db)
            Return Math.Sign(String.CompareOrdinal(AsText(a), AsText(b)))
        End Function

        Private Shared Function ToNumber(ByVal v As Object, ByRef d As Double) As Boolean
            If IsNumber(v) Then
                d = Convert.ToDouble(v)
                Return True
            End If
            Return Double.TryParse(AsText(v).Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d)
        End Function

        Private Shared Function LikeToRegex(ByVal pattern As String) As String
            Dim sb As New Text.StringBuilder("^")
            For Each c As Char In pattern
                Select Case c
                    Case "%"c : sb.Append(".*")
                    Case "_"c : sb.Append(".")
                    Case Else : sb.Append(Text.RegularExpressions.Regex.Escape(c.ToString()))
                End Select
            Next
            Return sb.Append("$").ToString()
        End Function
    End Class
End Namespace

Namespace ESRI.ArcGIS.GeoDatabaseUI
    Public Enum esriTableSelectionActions
        esriSelectFeatures = 2
    End Enum
End Namespace

Namespace ESRI.ArcGIS.DataSourcesFile
    ''' <summary>Opens a folder as a workspace of shapefiles and dBASE tables.</summary>
    Public Class ShapefileWorkspaceFactory
        Implements ESRI.ArcGIS.Geodatabase.IWorkspaceFactory
        Public Function OpenFromFile(ByVal fileName As String, ByVal hWnd As Integer) As ESRI.ArcGIS.Geodatabase.IWorkspace Implements ESRI.ArcGIS.Geodatabase.IWorkspaceFactory.OpenFromFile
            If Not IO.Directory.Exists(ESRI.ArcGIS.Geodatabase.Workspace.LocalPath(fileName)) Then
                Throw New COMException("Folder not found: " & fileName)
            End If
            Return ESRI.ArcGIS.Geodatabase.Workspace.Open(fileName, True)
        End Function
    End Class
End Namespace

Namespace ESRI.ArcGIS.DataSourcesGDB
    ''' <summary>Opens a file geodatabase (.gdb) as an in-memory workspace kept for the path.</summary>
    Public Class FileGDBWorkspaceFactory
        Implements ESRI.ArcGIS.Geodatabase.IWorkspaceFactory
        ''' <summary>
        ''' Nothing is read from or written to the path, and a path that does not exist raises no
        ''' error: the workspace and its tables live only in memory for the session, while
        ''' ArcObjects opens the geodatabase on disk and throws when it is missing.
        ''' </summary>
        Public Function OpenFromFile(ByVal fileName As String, ByVal hWnd As Integer) As ESRI.ArcGIS.Geodatabase.IWorkspace Implements ESRI.ArcGIS.Geodatabase.IWorkspaceFactory.OpenFromFile
            Return ESRI.ArcGIS.Geodatabase.Workspace.Open(fileName, False)
        End Function
    End Class

    ''' <summary>Opens a personal geodatabase (.mdb) as an in-memory workspace kept for the path.</summary>
    Public Class AccessWorkspaceFactory
        Inherits FileGDBWorkspaceFactory
    End Class

    ''' <summary>Gives the scratch workspace: one in-memory geodatabase (named scratch.gdb in the temporary folder) for the session.</summary>
    Public Class ScratchWorkspaceFactory
        Implements ESRI.ArcGIS.Geodatabase.IScratchWorkspaceFactory
        Public ReadOnly Property DefaultScratchWorkspace As ESRI.ArcGIS.Geodatabase.IWorkspace Implements ESRI.ArcGIS.Geodatabase.IScratchWorkspaceFactory.DefaultScratchWorkspace
            Get
                Return ESRI.ArcGIS.Geodatabase.Workspace.Open(IO.Path.Combine(IO.Path.GetTempPath(), "scratch.gdb"), False)
            End Get
        End Property
    End Class
End Namespace
