' Maps one row of dbo.tbl_ReportLayoutControl for LINQ to SQL: each column lives in a private
' field behind a property whose setter raises PropertyChanging before a real change and
' PropertyChanged after it, which is how a DataContext tracking the object notices edits to
' submit. A control links to an optional band and to a control type through EntityRef fields, and
' holds its property rows in an EntitySet. The reference setters and the set's attach and detach
' callbacks keep both ends of each link and the foreign key columns in step, so editing either
' side updates the other.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ReportLayoutControl")>  _
Public Class tbl_ReportLayoutControl
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance serves every changing notification, so its property name is empty and
    ''' PropertyChanging listeners cannot tell which member is about to change; only PropertyChanged
    ''' carries the name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_ReportBandID As System.Nullable(Of Integer)
    
    Private _col_ReportLayoutControlTypeID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_ControlName As String
    
    Private _col_IsLoadedBeforeBands As Integer
    
    Private _col_Zindex As System.Nullable(Of Integer)
    
    Private _tbl_ReportLayoutControlProperties As EntitySet(Of tbl_ReportLayoutControlProperty)
    
    Private _tbl_ReportLayoutBand As EntityRef(Of tbl_ReportLayoutBand)
    
    Private _tbl_ReportLayoutControlType As EntityRef(Of tbl_ReportLayoutControlType)
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        ' The set is built with callbacks: adding a property row runs attach, which points the row
        ' back at this control, and removing one runs detach, which clears that link.
        Me._tbl_ReportLayoutControlProperties = New EntitySet(Of tbl_ReportLayoutControlProperty)(AddressOf Me.attach_tbl_ReportLayoutControlProperties, AddressOf Me.detach_tbl_ReportLayoutControlProperties)
        ' Both references start with nothing loaded or assigned, so the foreign key setters below
        ' may still change the ID columns freely until a reference is set or loaded.
        Me._tbl_ReportLayoutBand = Nothing
        Me._tbl_ReportLayoutControlType = Nothing
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_ID
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            ' Events fire only when the value really differs, so assigning the same number leaves
            ' the object unmarked.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReportBandID", DbType:="Int")>  _
    Public Property col_ReportBandID() As System.Nullable(Of Integer)
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_ReportBandID
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            ' Nullable Equals treats two Nothing values as equal, so setting Nothing over Nothing
            ' is ignored.
            If (Me._col_ReportBandID.Equals(value)  _
                        = false) Then
                ' Once the band reference has been loaded or assigned, the raw ID can no longer be
                ' changed here; changing the band must then go through the tbl_ReportLayoutBand
                ' property, which rewrites this ID itself.
                If (Me._tbl_ReportLayoutBand.HasLoadedOrAssignedValue = true) Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ReportBandID = value
                Me.SendPropertyChanged("col_ReportBandID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReportLayoutControlTypeID", DbType:="Int NOT NULL")>  _
    Public Property col_ReportLayoutControlTypeID() As Integer
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_ReportLayoutControlTypeID
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            If ((Me._col_ReportLayoutControlTypeID = value)  _
                        = false) Then
                ' Same rule as the band ID: after the type reference is loaded or assigned, only
                ' tbl_ReportLayoutControlType may change this column.
                If Me._tbl_ReportLayoutControlType.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ReportLayoutControlTypeID = value
                Me.SendPropertyChanged("col_ReportLayoutControlTypeID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_UserID
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            If (Me._col_UserID.Equals(value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ControlName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_ControlName() As String
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_ControlName
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            If (String.Equals(Me._col_ControlName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ControlName = value
                Me.SendPropertyChanged("col_ControlName")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The column is an Int, not a bit, so callers compare it as a number.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsLoadedBeforeBands", DbType:="Int NOT NULL")>  _
    Public Property col_IsLoadedBeforeBands() As Integer
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_IsLoadedBeforeBands
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            If ((Me._col_IsLoadedBeforeBands = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsLoadedBeforeBands = value
                Me.SendPropertyChanged("col_IsLoadedBeforeBands")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Zindex", DbType:="Int")>  _
    Public Property col_Zindex() As System.Nullable(Of Integer)
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_Zindex
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            If (Me._col_Zindex.Equals(value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Zindex = value
                Me.SendPropertyChanged("col_Zindex")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' One-to-many link: each property row whose col_ReportLayoutControlID equals this control's
    ''' col_ID belongs to this set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReportLayoutControl_tbl_ReportLayoutControlProperty", Storage:="_tbl_ReportLayoutControlProperties", ThisKey:="col_ID", OtherKey:="col_ReportLayoutControlID")>  _
    Public Property tbl_ReportLayoutControlProperties() As EntitySet(Of tbl_ReportLayoutControlProperty)
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._tbl_ReportLayoutControlProperties
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            ' Assign replaces the set's contents, running detach for each row dropped and attach
            ' for each row added, so the rows' back references are updated too.
            Me._tbl_ReportLayoutControlProperties.Assign(value)
        End Set
    End Property
    
    ''' <summary>
    ''' DeleteRule only records the database's cascade rule; the mapping here matches
    ''' col_ReportBandID to the band's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReportLayoutBand_tbl_ReportLayoutControl", Storage:="_tbl_ReportLayoutBand", ThisKey:="col_ReportBandID", OtherKey:="col_ID", IsForeignKey:=true, DeleteRule:="CASCADE")>  _
    Public Property tbl_ReportLayoutBand() As tbl_ReportLayoutBand
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._tbl_ReportLayoutBand.Entity
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            Dim previousValue As tbl_ReportLayoutBand = Me._tbl_ReportLayoutBand.Entity
            ' Runs on a real change, and also when the reference has never been loaded or
            ' assigned, so even assigning Nothing to an untouched reference marks it assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_ReportLayoutBand.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before the old band's collection is updated, so if
                    ' that removal calls back into this setter it finds no previous band and does
                    ' nothing.
                    Me._tbl_ReportLayoutBand.Entity = Nothing
                    previousValue.tbl_ReportLayoutControls.Remove(Me)
                End If
                Me._tbl_ReportLayoutBand.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_ReportLayoutControls.Add(Me)
                    ' The field is written directly because the col_ReportBandID setter would now
                    ' throw, the reference being assigned; a band with col_ID 7 leaves
                    ' col_ReportBandID at 7.
                    Me._col_ReportBandID = value.col_ID
                Else
                    ' Clearing the band makes the nullable column Nothing, so the row is saved
                    ' with no band.
                    Me._col_ReportBandID = CType(Nothing,Integer?)
                End If
                Me.SendPropertyChanged("tbl_ReportLayoutBand")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReportLayoutControlType_tbl_ReportLayoutControl", Storage:="_tbl_ReportLayoutControlType", ThisKey:="col_ReportLayoutControlTypeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_ReportLayoutControlType() As tbl_ReportLayoutControlType
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._tbl_ReportLayoutControlType.Entity
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            Dim previousValue As tbl_ReportLayoutControlType = Me._tbl_ReportLayoutControlType.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_ReportLayoutControlType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_ReportLayoutControlType.Entity = Nothing
                    previousValue.tbl_ReportLayoutControls.Remove(Me)
                End If
                Me._tbl_ReportLayoutControlType.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_ReportLayoutControls.Add(Me)
                    ' A type with col_ID 3 leaves col_ReportLayoutControlTypeID at 3, written past
                    ' the throwing setter.
                    Me._col_ReportLayoutControlTypeID = value.col_ID
                Else
                    ' The column is not nullable, so clearing the type stores 0 instead of
                    ' Nothing.
                    Me._col_ReportLayoutControlTypeID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_ReportLayoutControlType")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the event's hidden backing field; it is Nothing when no handler
        ' is attached, and raising is skipped then.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Called by the EntitySet when a row is added; this control is reported as changing first,
    ''' then the row's reference setter sets its col_ReportLayoutControlID to this control's col_ID.
    ''' </summary>
    Private Sub attach_tbl_ReportLayoutControlProperties(ByVal entity As tbl_ReportLayoutControlProperty)
        Me.SendPropertyChanging
        entity.tbl_ReportLayoutControl = Me
    End Sub
    
    Private Sub detach_tbl_ReportLayoutControlProperties(ByVal entity As tbl_ReportLayoutControlProperty)
        ' Setting the row's reference to Nothing makes its foreign key 0, and because that link is
        ' DeleteOnNull the row is deleted on submit rather than orphaned.
        Me.SendPropertyChanging
        entity.tbl_ReportLayoutControl = Nothing
    End Sub
End Class
