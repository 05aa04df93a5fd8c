' Maps each row of dbo.tbl_WsTransferRecieved to a tracked LINQ to SQL object that belongs to one
' tbl_WsTransfer and owns a set of tbl_VarReportRecievedData rows. The parent link is stored as
' the raw key col_WsTransferID and as the tbl_WsTransfer reference, and the reference setter keeps
' the two in step. The child set is wired through attach and detach callbacks, which set or clear
' each child's back-reference as it enters or leaves the set. During SubmitChanges an insert or
' update passes through OnValidate, which runs Validate and then throws if a validation error was
' recorded.
Option Strict Off
Option Explicit On

Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_WsTransferRecieved")> _
Partial Public Class tbl_WsTransferRecieved
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged, Torritix.Common.Bll.ILinqToSqlValidate


  ''' <summary>
  ''' Shared across all instances; reporting a change with an empty property name avoids allocating
  ''' args for each setter call.
  ''' </summary>
  Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

  ''' <summary>
  ''' Gives 0 until insert, when AutoSync.OnInsert copies the generated identity into col_ID.
  ''' </summary>
  Public Overrides Function GetID() As Integer
    Return col_ID
  End Function


  ''' <summary>
  ''' Validate only clears earlier errors here. Any checks added belong after ClearAllErrors, so the
  ''' throw in OnValidate sees the errors they record.
  ''' </summary>
  Public Sub Validate() Implements Torritix.Common.Bll.ILinqToSqlValidate.Validate
    ClearAllErrors()
  End Sub


  ''' <summary>
  ''' LINQ to SQL finds a method with this name and a ChangeAction parameter on the entity type and
  ''' calls it for each changed object during SubmitChanges. Delete and None skip validation.
  ''' </summary>
  Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
    If ((action = System.Data.Linq.ChangeAction.Insert) Or (action = System.Data.Linq.ChangeAction.Update)) Then
      Validate()
      ' Must follow Validate so the check runs against the freshly rebuilt error list rather than
      ' a stale one.
      ThrowExceptionOnValidationError()
    End If
  End Sub

  Public Sub New()
    MyBase.New()
    ' The two callbacks run whenever a child is added to or removed from the set, keeping each
    ' child's back-reference to this row current.
    Me._tbl_VarReportRecievedDatas = New EntitySet(Of tbl_VarReportRecievedData)(AddressOf Me.attach_tbl_VarReportRecievedDatas, AddressOf Me.detach_tbl_VarReportRecievedDatas)
    ' Leaves the parent reference empty, so col_WsTransferID stays directly settable until a
    ' parent is loaded or assigned.
    Me._tbl_WsTransfer = CType(Nothing, EntityRef(Of tbl_WsTransfer))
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

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WsTransferID", DbType:="Int NOT NULL")> _
  Public Property col_WsTransferID() As System.Int32
    Get
      Return Me._col_WsTransferID
    End Get
    Set(ByVal value As System.Int32)
      If ((Me._col_WsTransferID = value) = False) Then
        ' Once the parent object is loaded or assigned, a direct key edit would contradict it, so
        ' it is refused; assign tbl_WsTransfer instead.
        If Me._tbl_WsTransfer.HasLoadedOrAssignedValue Then
          Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
        End If
        Me.SendPropertyChanging()
        Me._col_WsTransferID = value
        Me.SendPropertyChanged("col_WsTransferID")
      End If
    End Set
  End Property
  Private _col_WsTransferID As System.Int32

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DateRecieved", DbType:="DateTime NOT NULL")> _
  Public Property col_DateRecieved() As System.DateTime
    Get
      Return Me._col_DateRecieved
    End Get
    Set(ByVal value As System.DateTime)
      If (Me._col_DateRecieved = value) = False Then
        Me.SendPropertyChanging()
        Me._col_DateRecieved = value
        Me.SendPropertyChanged("col_DateRecieved")
      End If
    End Set
  End Property
  Private _col_DateRecieved As System.DateTime

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProviderAnswerNo", DbType:="Int NOT NULL")> _
  Public Property col_ProviderAnswerNo() As System.Int32
    Get
      Return Me._col_ProviderAnswerNo
    End Get
    Set(ByVal value As System.Int32)
      If ((Me._col_ProviderAnswerNo = value) = False) Then
        Me.SendPropertyChanging()
        Me._col_ProviderAnswerNo = value
        Me.SendPropertyChanged("col_ProviderAnswerNo")
      End If
    End Set
  End Property
  Private _col_ProviderAnswerNo As System.Int32

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_WsTransferRecieved_tbl_VarReportRecievedData", Storage:="_tbl_VarReportRecievedDatas", ThisKey:="col_ID", OtherKey:="col_WsTransferRecievedID")> _
  Public Property tbl_VarReportRecievedDatas() As EntitySet(Of tbl_VarReportRecievedData)
    Get
      Return Me._tbl_VarReportRecievedDatas
    End Get
    Set(ByVal value As EntitySet(Of tbl_VarReportRecievedData))
      ' Assign keeps the same EntitySet instance and replaces its contents, so the attach and
      ' detach callbacks stay in effect for the new items.
      Me._tbl_VarReportRecievedDatas.Assign(value)
    End Set
  End Property
  Private _tbl_VarReportRecievedDatas As EntitySet(Of tbl_VarReportRecievedData)

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_WsTransfer_tbl_WsTransferRecieved", Storage:="_tbl_WsTransfer", ThisKey:="col_WsTransferID", OtherKey:="col_ID", IsForeignKey:=True)> _
  Public Property tbl_WsTransfer() As tbl_WsTransfer
    Get
      Return Me._tbl_WsTransfer.Entity
    End Get
    Set(ByVal value As tbl_WsTransfer)
      Dim previousValue As tbl_WsTransfer = Me._tbl_WsTransfer.Entity
      ' The second test lets a first assignment through even when it equals the empty default,
      ' marking the reference as assigned.
      If ((Object.Equals(previousValue, value) = False) _
                  OrElse (Me._tbl_WsTransfer.HasLoadedOrAssignedValue = False)) Then
        Me.SendPropertyChanging()
        If (Not (previousValue) Is Nothing) Then
          ' Cleared first, so a callback from the old parent's Remove re-enters this setter, finds
          ' no change and returns.
          Me._tbl_WsTransfer.Entity = Nothing
          previousValue.tbl_WsTransferRecieveds.Remove(Me)
        End If
        Me._tbl_WsTransfer.Entity = value
        If (Not (value) Is Nothing) Then
          value.tbl_WsTransferRecieveds.Add(Me)
          ' Example: assigning a transfer with col_ID 12 sets the key to 12. Assigning Nothing
          ' sets this Integer key to 0, not to a database null.
          Me._col_WsTransferID = value.col_ID
        Else
          Me._col_WsTransferID = Nothing
        End If
        Me.SendPropertyChanged("tbl_WsTransfer")
      End If
    End Set
  End Property
  Private _tbl_WsTransfer As EntityRef(Of tbl_WsTransfer)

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

#Region "Foreign Key Association attach/detach methods "
  Private Sub attach_tbl_VarReportRecievedDatas(ByVal entity As tbl_VarReportRecievedData)
    ' Raised on this row before the child's back-reference changes, so change tracking records
    ' this side as changing too.
    Me.SendPropertyChanging()
    ' The association pairs this row's col_ID with the child's col_WsTransferRecievedID, so
    ' setting the reference ties the child to this row.
    entity.tbl_WsTransferRecieved = Me
  End Sub

  Private Sub detach_tbl_VarReportRecievedDatas(ByVal entity As tbl_VarReportRecievedData)
    Me.SendPropertyChanging()
    ' Clears the child's link when it leaves the set; if the child is not moved to another row,
    ' its key no longer points here.
    entity.tbl_WsTransferRecieved = Nothing
  End Sub
#End Region

End Class
