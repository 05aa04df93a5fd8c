' Maps each row of dbo.tbl_VarFormControlProperty to an object that LINQ to SQL can load, track
' and save. Each row holds a property name, a text value, an optional binary value and an optional
' user id for one parent control. Every column setter acts only on a real change, raising
' PropertyChanging before the write and PropertyChanged after it, which is how the change tracker
' learns what to update. The parent link is kept twice, as the raw key col_VarFormControlID and as
' the tbl_VarFormControl reference, and the reference setter keeps both in step with the parent's
' child collection.
Option Strict Off
Option Explicit On

Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_VarFormControlProperty")> _
Public Class tbl_VarFormControlProperty
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged


  ''' <summary>
  ''' Shared by all instances and all PropertyChanging raises; its empty property name signals a
  ''' change without naming a column, so no args are allocated per setter call.
  ''' </summary>
  Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

  ''' <summary>
  ''' Returns the identity key, which is 0 on a new object until insert, when AutoSync.OnInsert
  ''' copies back the database-generated value.
  ''' </summary>
  Public Overrides Function GetID() As Integer
    Return col_ID
  End Function

  Public Sub New()
    MyBase.New()
    ' Resets the reference to its empty default, so HasLoadedOrAssignedValue stays False until a
    ' parent is loaded or assigned; the key setter below depends on that flag.
    Me._tbl_VarFormControl = CType(Nothing, EntityRef(Of tbl_VarFormControl))
  End Sub



  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
  Public Property col_ID() As System.Int32
    Get
      Return Me._col_ID
    End Get
    Set(ByVal value As System.Int32)
      If ((Me._col_ID = value) = False) Then
        Me.SendPropertyChanging()
        Me._col_ID = value
        Me.SendPropertyChanged("col_ID")
      End If
    End Set
  End Property
  Private _col_ID As System.Int32

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VarFormControlID", DbType:="Int NOT NULL")> _
  Public Property col_VarFormControlID() As System.Int32
    Get
      Return Me._col_VarFormControlID
    End Get
    Set(ByVal value As System.Int32)
      If ((Me._col_VarFormControlID = value) = False) Then
        ' Once a parent object is loaded or assigned, the raw key can no longer be changed
        ' directly, because it would disagree with the reference. To move the row, assign
        ' tbl_VarFormControl instead, which rewrites this key.
        If Me._tbl_VarFormControl.HasLoadedOrAssignedValue Then
          Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
        End If
        Me.SendPropertyChanging()
        Me._col_VarFormControlID = value
        Me.SendPropertyChanged("col_VarFormControlID")
      End If
    End Set
  End Property
  Private _col_VarFormControlID As System.Int32

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
  Public Property col_UserID() As System.Nullable(Of Integer)
    Get
      Return Me._col_UserID
    End Get
    Set(ByVal value As System.Nullable(Of Integer))
      ' Nullable Equals treats Nothing and Nothing as equal, so clearing an already empty user id
      ' raises no events.
      If Not Me._col_UserID.Equals(value) Then
        Me.SendPropertyChanging()
        Me._col_UserID = value
        Me.SendPropertyChanged("col_UserID")
      End If
    End Set
  End Property
  Private _col_UserID As System.Nullable(Of Integer)

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Property", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
  Public Property col_Property() As String
    Get
      Return Me._col_Property
    End Get
    Set(ByVal value As String)
      ' String.Equals is ordinal, case-sensitive and accepts Nothing, so changing "Width" to
      ' "width" counts as a change.
      If (String.Equals(Me._col_Property, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_Property = value
        Me.SendPropertyChanged("col_Property")
      End If
    End Set
  End Property
  Private _col_Property As String

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Value", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> _
  Public Property col_Value() As String
    Get
      Return Me._col_Value
    End Get
    Set(ByVal value As String)
      If (String.Equals(Me._col_Value, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_Value = value
        Me.SendPropertyChanged("col_Value")
      End If
    End Set
  End Property
  Private _col_Value As String

  ''' <summary>
  ''' UpdateCheck.Never leaves this column out of the optimistic concurrency comparison on update,
  ''' so a concurrent change to it alone raises no conflict.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValueBinary", DbType:="Image", UpdateCheck:=UpdateCheck.Never)> _
  Public Property col_ValueBinary() As System.Data.Linq.Binary
    Get
      Return Me._col_ValueBinary
    End Get
    Set(ByVal value As System.Data.Linq.Binary)
      If (System.Object.Equals(Me._col_ValueBinary, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_ValueBinary = value
        Me.SendPropertyChanged("col_ValueBinary")
      End If
    End Set
  End Property
  Private _col_ValueBinary As System.Data.Linq.Binary

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_VarFormControl_tbl_VarFormControlProperty", Storage:="_tbl_VarFormControl", ThisKey:="col_VarFormControlID", OtherKey:="col_ID", IsForeignKey:=True)> _
  Public Property tbl_VarFormControl() As tbl_VarFormControl
    Get
      Return Me._tbl_VarFormControl.Entity
    End Get
    Set(ByVal value As tbl_VarFormControl)
      Dim previousValue As tbl_VarFormControl = Me._tbl_VarFormControl.Entity
      ' The second test lets a first assignment through even when it equals the empty default,
      ' such as Nothing, so the reference becomes marked as assigned.
      If ((Object.Equals(previousValue, value) = False) _
                  OrElse (Me._tbl_VarFormControl.HasLoadedOrAssignedValue = False)) Then
        Me.SendPropertyChanging()
        If (Not (previousValue) Is Nothing) Then
          ' The reference is cleared before the row is removed from the old parent's collection.
          ' If that removal calls back into this setter, the nested call then sees Nothing to
          ' Nothing on an assigned reference and does nothing.
          Me._tbl_VarFormControl.Entity = Nothing
          previousValue.tbl_VarFormControlProperties.Remove(Me)
        End If
        Me._tbl_VarFormControl.Entity = value
        If (Not (value) Is Nothing) Then
          ' Entity is already set here, so a callback from Add meets an equal value and stops.
          ' Example: moving from a control with col_ID 5 to one with col_ID 9 removes the row from
          ' the first collection, adds it to the second and leaves the key at 9.
          value.tbl_VarFormControlProperties.Add(Me)
          Me._col_VarFormControlID = value.col_ID
        Else
          ' Nothing for an Integer is 0, so detaching leaves the key at 0 rather than a database
          ' null.
          Me._col_VarFormControlID = Nothing
        End If
        Me.SendPropertyChanged("tbl_VarFormControl")
      End If
    End Set
  End Property
  Private _tbl_VarFormControl As EntityRef(Of tbl_VarFormControl)

#Region "INotifyPropertyChanging, INotifyPropertyChanged Members"
  Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
  Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
  Protected Overridable Sub SendPropertyChanging()
    If ((Me.PropertyChangingEvent) Is Nothing) = False Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    If ((Me.PropertyChangedEvent) Is Nothing) = False Then
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End If
  End Sub
#End Region

End Class
