' Maps one row of the dbo.tbl_LabOrderSubWS table for LINQ to SQL, with scalar column properties
' and three foreign-key references: tbl_EnumValue, tbl_LabOrderW, and a parent row in the same
' table. Child rows are kept in a collection, so rows can form a tree through col_ParentID. The
' reference setters keep both sides of each link in step: they move this row between the old and
' new owner's collections and copy the owner's col_ID into the key field. The raw key setters
' refuse a change once the matching reference is loaded or assigned, so re-parenting has to go
' through the reference property. Setters raise PropertyChanging before they store a value and
' PropertyChanged after it.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

<Table(Name:="dbo.tbl_LabOrderSubWS")> _
Public Class tbl_LabOrderSubW
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared, nameless instance is reused for each PropertyChanging raise, so listeners cannot
    ''' tell from it which member is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_LabOrderID As Integer
    
    Private _col_LabProfileAnalysisName As String
    
    Private _col_ProfileAnalysisEnumID As Integer
    
    Private _col_ParentID As System.Nullable(Of Integer)
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_SampleType As String
    
    Private _col_LabProfileAnalysisOriginalName As String
    
    ''' <summary>
    ''' Child rows, meaning those whose col_ParentID equals this row's col_ID.
    ''' </summary>
    Private _tbl_LabOrderSubWs As EntitySet(Of tbl_LabOrderSubW)
    
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
    
    ''' <summary>
    ''' Parent row in the same table, linked through col_ParentID.
    ''' </summary>
    Private _tbl_LabOrderSubW As EntityRef(Of tbl_LabOrderSubW)
    
    Private _tbl_LabOrderW As EntityRef(Of tbl_LabOrderW)
    
    ''' <summary>
    ''' Returns the primary key to EntityBase callers; it holds the database identity only once the
    ''' insert has synced it back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    
    Public Sub New()
        MyBase.New
        ' The callbacks let a child added to or removed from this set have its ParentLabOrderSubW,
        ' and so its col_ParentID, updated to match.
        Me._tbl_LabOrderSubWs = New EntitySet(Of tbl_LabOrderSubW)(AddressOf Me.attach_tbl_LabOrderSubWs, AddressOf Me.detach_tbl_LabOrderSubWs)
        Me._tbl_EnumValue = New EntityRef(Of tbl_EnumValue)()
        Me._tbl_LabOrderSubW = New EntityRef(Of tbl_LabOrderSubW)()
        Me._tbl_LabOrderW = New EntityRef(Of tbl_LabOrderW)()
    End Sub
    
    ''' <summary>
    ''' IsDbGenerated means the database assigns the value, and AutoSync.OnInsert copies it back
    ''' into _col_ID after the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' When the value is unchanged, no events are raised and nothing is marked dirty;
            ' PropertyChanging comes first so a tracker can see the old value.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_LabOrderID", DbType:="Int NOT NULL")>  _
    Public Property col_LabOrderID() As Integer
        Get
            Return Me._col_LabOrderID
        End Get
        Set
            If ((Me._col_LabOrderID = value)  _
                        = false) Then
                ' Once the tbl_LabOrderW reference is loaded or assigned, a new raw key would
                ' contradict it, so this throws; assign tbl_LabOrderW instead, which rewrites the
                ' key itself.
                If Me._tbl_LabOrderW.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_LabOrderID = value
                Me.SendPropertyChanged("col_LabOrderID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_LabProfileAnalysisName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property col_LabProfileAnalysisName() As String
        Get
            Return Me._col_LabProfileAnalysisName
        End Get
        Set
            ' Shared String.Equals compares ordinally and treats two Nothing values as equal, so
            ' changing "abc" to "ABC" counts as a change.
            If (String.Equals(Me._col_LabProfileAnalysisName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_LabProfileAnalysisName = value
                Me.SendPropertyChanged("col_LabProfileAnalysisName")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_ProfileAnalysisEnumID", DbType:="Int NOT NULL")>  _
    Public Property col_ProfileAnalysisEnumID() As Integer
        Get
            Return Me._col_ProfileAnalysisEnumID
        End Get
        Set
            If ((Me._col_ProfileAnalysisEnumID = value)  _
                        = false) Then
                ' Same guard as for the order key: to change this key after tbl_EnumValue is
                ' loaded or assigned, assign the reference.
                If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_ProfileAnalysisEnumID = value
                Me.SendPropertyChanged("col_ProfileAnalysisEnumID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_ParentID", DbType:="Int")>  _
    Public Property col_ParentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ParentID
        End Get
        Set
            ' Nullable Equals treats Nothing and 0 as different, so setting 0 over Nothing raises
            ' both events.
            If ((Me._col_ParentID.Equals(value)) = false) Then
                If Me._tbl_LabOrderSubW.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_ParentID = value
                Me.SendPropertyChanged("col_ParentID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' No association is mapped on this key, so there is no guard before the assignment.
            If ((Me._col_UserID.Equals(value)) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_SampleType", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property col_SampleType() As String
        Get
            Return Me._col_SampleType
        End Get
        Set
            If (String.Equals(Me._col_SampleType, value) = false) Then
                Me.SendPropertyChanging
                Me._col_SampleType = value
                Me.SendPropertyChanged("col_SampleType")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_LabProfileAnalysisOriginalName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property col_LabProfileAnalysisOriginalName() As String
        Get
            Return Me._col_LabProfileAnalysisOriginalName
        End Get
        Set
            If (String.Equals(Me._col_LabProfileAnalysisOriginalName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_LabProfileAnalysisOriginalName = value
                Me.SendPropertyChanged("col_LabProfileAnalysisOriginalName")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Assigning replaces the contents of the existing set rather than the set itself, and each
    ''' item added or removed runs the attach or detach callback.
    ''' </summary>
    <Association(Name:="tbl_LabOrderSubW_tbl_LabOrderSubW", Storage:="_tbl_LabOrderSubWs", ThisKey:="col_ID", OtherKey:="col_ParentID")>  _
    Public Property tbl_LabOrderSubWs() As EntitySet(Of tbl_LabOrderSubW)
        Get
            Return Me._tbl_LabOrderSubWs
        End Get
        Set
            Me._tbl_LabOrderSubWs.Assign(value)
        End Set
    End Property
    
    <Association(Name:="tbl_EnumValue_tbl_LabOrderSubW", Storage:="_tbl_EnumValue", ThisKey:="col_ProfileAnalysisEnumID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_EnumValue() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue.Entity
        End Get
        Set
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
            ' The setter runs when the value differs, or when the reference was never loaded or
            ' assigned, so assigning Nothing to a fresh reference still marks it assigned.
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue.Entity = Nothing
                    previousValue.tbl_LabOrderSubWs.Remove(Me)
                End If
                Me._tbl_EnumValue.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_LabOrderSubWs.Add(Me)
                    Me._col_ProfileAnalysisEnumID = value.col_ID
                Else
                    ' col_ProfileAnalysisEnumID is a non-nullable Integer, so clearing the
                    ' reference leaves the key at 0 rather than Nothing.
                    Me._col_ProfileAnalysisEnumID = CType(0,Integer)
                End If
                Me.SendPropertyChanged("tbl_EnumValue")
            End If
        End Set
    End Property
    
    <Association(Name:="tbl_LabOrderSubW_tbl_LabOrderSubW", Storage:="_tbl_LabOrderSubW", ThisKey:="col_ParentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property ParentLabOrderSubW() As tbl_LabOrderSubW
        Get
            Return Me._tbl_LabOrderSubW.Entity
        End Get
        Set
            Dim previousValue As tbl_LabOrderSubW = Me._tbl_LabOrderSubW.Entity
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_LabOrderSubW.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The reference is cleared before Remove, because Remove calls the old parent's
                ' detach callback, which sets this property to Nothing again; since the entity is
                ' already Nothing and loaded, that nested call passes the check and returns.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_LabOrderSubW.Entity = Nothing
                    previousValue.tbl_LabOrderSubWs.Remove(Me)
                End If
                Me._tbl_LabOrderSubW.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Add calls value's attach callback, which assigns value back to this
                    ' property; the entity is already value, so the nested call does nothing. Then
                    ' a parent with col_ID 12 sets _col_ParentID to 12 directly, without the
                    ' guarded setter.
                    value.tbl_LabOrderSubWs.Add(Me)
                    Me._col_ParentID = value.col_ID
                Else
                    ' The parent key is nullable, so clearing the reference makes this a top-level
                    ' row.
                    Me._col_ParentID = CType(Nothing,Integer?)
                End If
                Me.SendPropertyChanged("ParentLabOrderSubW")
            End If
        End Set
    End Property
    
    <Association(Name:="tbl_LabOrderW_tbl_LabOrderSubW", Storage:="_tbl_LabOrderW", ThisKey:="col_LabOrderID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_LabOrderW() As tbl_LabOrderW
        Get
            Return Me._tbl_LabOrderW.Entity
        End Get
        Set
            Dim previousValue As tbl_LabOrderW = Me._tbl_LabOrderW.Entity
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_LabOrderW.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_LabOrderW.Entity = Nothing
                    previousValue.tbl_LabOrderSubWs.Remove(Me)
                End If
                Me._tbl_LabOrderW.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_LabOrderSubWs.Add(Me)
                    ' Copies the order's key directly into the field, bypassing the col_LabOrderID
                    ' guard that would otherwise throw now that the reference is assigned.
                    Me._col_LabOrderID = value.col_ID
                Else
                    Me._col_LabOrderID = CType(0,Integer)
                End If
                Me.SendPropertyChanged("tbl_LabOrderW")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises the event only when a handler is attached, passing the shared nameless arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, tbl_LabOrderSubW.emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Builds new arguments for each call so handlers receive the changed property's name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Called by this row's child set when a row is added; it sets the child's parent to this row,
    ''' which also copies this col_ID into the child's col_ParentID.
    ''' </summary>
    Private Sub attach_tbl_LabOrderSubWs(ByVal entity As tbl_LabOrderSubW)
        Me.SendPropertyChanging
        entity.ParentLabOrderSubW = Me
    End Sub
    
    ''' <summary>
    ''' Called when a row leaves this row's child set; it clears the child's parent, which sets the
    ''' child's col_ParentID to Nothing.
    ''' </summary>
    Private Sub detach_tbl_LabOrderSubWs(ByVal entity As tbl_LabOrderSubW)
        Me.SendPropertyChanging
        entity.ParentLabOrderSubW = Nothing
    End Sub
End Class
