' Maps one row of dbo.tbl_ReportLayoutControlProperty, a named value (text or binary) belonging to
' a single report layout control, for LINQ to SQL change tracking. Column setters raise
' PropertyChanging and PropertyChanged only on a real change. The tbl_ReportLayoutControl
' reference is the child end of the control's tbl_ReportLayoutControlProperties set: its setter
' moves the row between controls' sets and keeps col_ReportLayoutControlID equal to the owner's
' col_ID, while the owner's attach and detach callbacks call back into this setter.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ReportLayoutControlProperty")>  _
Public Class tbl_ReportLayoutControlProperty
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared by all changing notifications, so listeners get an empty property name from
    ''' PropertyChanging.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_ReportLayoutControlID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_BinaryValue As System.Data.Linq.Binary
    
    Private _col_Property As String
    
    Private _col_Value As String
    
    Private _tbl_ReportLayoutControl As EntityRef(Of tbl_ReportLayoutControl)
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        ' No owner is loaded or assigned yet, so col_ReportLayoutControlID may still be set
        ' directly.
        Me._tbl_ReportLayoutControl = Nothing
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_ID
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            ' Assigning the value it already holds raises no events and leaves the row unmarked.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReportLayoutControlID", DbType:="Int NOT NULL")>  _
    Public Property col_ReportLayoutControlID() As Integer
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_ReportLayoutControlID
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            If ((Me._col_ReportLayoutControlID = value)  _
                        = false) Then
                ' After the owner reference is loaded or assigned, the ID may only change through
                ' tbl_ReportLayoutControl, which keeps the reference and ID consistent.
                If Me._tbl_ReportLayoutControl.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ReportLayoutControlID = value
                Me.SendPropertyChanged("col_ReportLayoutControlID")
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
    
    ''' <summary>
    ''' UpdateCheck.Never keeps this image column out of the optimistic concurrency comparison LINQ
    ''' to SQL does on update and delete.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BinaryValue", DbType:="Image", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_BinaryValue() As System.Data.Linq.Binary
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_BinaryValue
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            ' Object.Equals copes with Nothing on either side; two Nothing values count as
            ' unchanged.
            If (Object.Equals(Me._col_BinaryValue, value) = false) Then
                Me.SendPropertyChanging
                Me._col_BinaryValue = value
                Me.SendPropertyChanged("col_BinaryValue")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull false matches the NOT NULL column, so this must hold a string before the row is
    ''' submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Property", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=false)>  _
    Public Property col_Property() As String
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_Property
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            ' String.Equals is ordinal and case sensitive, so a change of case alone counts as a
            ' change.
            If (String.Equals(Me._col_Property, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Property = value
                Me.SendPropertyChanged("col_Property")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Value", DbType:="NVarChar(MAX)")>  _
    Public Property col_Value() As String
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._col_Value
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            If (String.Equals(Me._col_Value, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Value = value
                Me.SendPropertyChanged("col_Value")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' DeleteOnNull means that setting the owner to Nothing makes LINQ to SQL delete this row on
    ''' submit instead of saving it without a control.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReportLayoutControl_tbl_ReportLayoutControlProperty", Storage:="_tbl_ReportLayoutControl", ThisKey:="col_ReportLayoutControlID", OtherKey:="col_ID", IsForeignKey:=true, DeleteOnNull:=true, DeleteRule:="CASCADE")>  _
    Public Property tbl_ReportLayoutControl() As tbl_ReportLayoutControl
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Get
            Return Me._tbl_ReportLayoutControl.Entity
        End Get
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Set
            Dim previousValue As tbl_ReportLayoutControl = Me._tbl_ReportLayoutControl.Entity
            ' Proceeds on a real change, or when no owner has yet been loaded or assigned, so the
            ' first assignment of Nothing still takes effect.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_ReportLayoutControl.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing the reference before removing from the old set matters: removal
                    ' runs the owner's detach, which sets this property to Nothing again; that
                    ' inner call then sees no previous owner, an assigned reference and a Nothing
                    ' value, so it does nothing and the recursion stops.
                    Me._tbl_ReportLayoutControl.Entity = Nothing
                    previousValue.tbl_ReportLayoutControlProperties.Remove(Me)
                End If
                Me._tbl_ReportLayoutControl.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_ReportLayoutControlProperties.Add(Me)
                    ' The field is written directly because the column setter would throw now that
                    ' a reference is assigned; an owner with col_ID 12 leaves
                    ' col_ReportLayoutControlID at 12.
                    Me._col_ReportLayoutControlID = value.col_ID
                Else
                    ' The column is not nullable, so clearing the owner stores 0; with
                    ' DeleteOnNull the row is then deleted on submit.
                    Me._col_ReportLayoutControlID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_ReportLayoutControl")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' Raising is skipped when no handler is attached, since the backing field is then Nothing.
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
