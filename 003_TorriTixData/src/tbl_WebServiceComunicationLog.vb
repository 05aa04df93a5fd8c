' Maps each row of dbo.tbl_WebServiceComunicationLog to a tracked LINQ to SQL object. Each row
' holds a timestamp, a message text, three required integer columns and an optional link to a
' tbl_JournalAttachmentType row. Setters raise PropertyChanging before a real change and
' PropertyChanged after it, so the change tracker sees each edit. The optional link is stored both
' as the nullable key col_JournalAttachmentTypeID and as the tbl_JournalAttachmentType reference,
' and the reference setter keeps these two and the parent's tbl_WebServiceComunicationLogs
' collection in step.
Option Strict Off
Option Explicit On

Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_WebServiceComunicationLog")> _
Public Class tbl_WebServiceComunicationLog
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged


  ''' <summary>
  ''' One shared instance serves every PropertyChanging raise; the empty name reports a change
  ''' without naming the column.
  ''' </summary>
  Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

  ''' <summary>
  ''' Returns 0 for an object not yet inserted; after insert, AutoSync.OnInsert fills col_ID with
  ''' the generated identity.
  ''' </summary>
  Public Overrides Function GetID() As Integer
    Return col_ID
  End Function

  Public Sub New()
    MyBase.New()
    ' Starts the reference empty, so HasLoadedOrAssignedValue is False and the key setter may
    ' still write col_JournalAttachmentTypeID directly.
    Me._tbl_JournalAttachmentType = CType(Nothing, EntityRef(Of tbl_JournalAttachmentType))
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

  ''' <summary>
  ''' This column and the next two declare no association here, so unlike
  ''' col_JournalAttachmentTypeID they can be set at any time without a reference check. Being NOT
  ''' NULL, they are saved as 0 if never set.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WsLogID", DbType:="Int NOT NULL")> _
  Public Property col_WsLogID() As System.Int32
    Get
      Return Me._col_WsLogID
    End Get
    Set(ByVal value As System.Int32)
      If ((Me._col_WsLogID = value) = False) Then
        Me.SendPropertyChanging()
        Me._col_WsLogID = value
        Me.SendPropertyChanged("col_WsLogID")
      End If
    End Set
  End Property
  Private _col_WsLogID As System.Int32

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WsLogParentID", DbType:="Int NOT NULL")> _
  Public Property col_WsLogParentID() As System.Int32
    Get
      Return Me._col_WsLogParentID
    End Get
    Set(ByVal value As System.Int32)
      If ((Me._col_WsLogParentID = value) = False) Then
        Me.SendPropertyChanging()
        Me._col_WsLogParentID = value
        Me.SendPropertyChanged("col_WsLogParentID")
      End If
    End Set
  End Property
  Private _col_WsLogParentID As System.Int32

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefID", DbType:="Int NOT NULL")> _
  Public Property col_RefID() As System.Int32
    Get
      Return Me._col_RefID
    End Get
    Set(ByVal value As System.Int32)
      If ((Me._col_RefID = value) = False) Then
        Me.SendPropertyChanging()
        Me._col_RefID = value
        Me.SendPropertyChanged("col_RefID")
      End If
    End Set
  End Property
  Private _col_RefID As System.Int32

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentTypeID", DbType:="Int")> _
  Public Property col_JournalAttachmentTypeID() As System.Nullable(Of Integer)
    Get
      Return Me._col_JournalAttachmentTypeID
    End Get
    Set(ByVal value As System.Nullable(Of Integer))
      ' Nullable Equals counts 3 to Nothing as a change but Nothing to Nothing as none, so
      ' repeated clearing raises no events.
      If Not Me._col_JournalAttachmentTypeID.Equals(value) Then
        ' After a type object has been loaded or assigned, direct key edits are refused; reassign
        ' tbl_JournalAttachmentType to change the link.
        If Me._tbl_JournalAttachmentType.HasLoadedOrAssignedValue Then
          Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
        End If
        Me.SendPropertyChanging()
        Me._col_JournalAttachmentTypeID = value
        Me.SendPropertyChanged("col_JournalAttachmentTypeID")
      End If
    End Set
  End Property
  Private _col_JournalAttachmentTypeID As System.Nullable(Of Integer)

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
  Public Property col_Date() As System.DateTime
    Get
      Return Me._col_Date
    End Get
    Set(ByVal value As System.DateTime)
      ' The default DateTime.MinValue lies below the earliest value SQL Server's DateTime type
      ' accepts, so this must be set before insert.
      If (Me._col_Date = value) = False Then
        Me.SendPropertyChanging()
        Me._col_Date = value
        Me.SendPropertyChanged("col_Date")
      End If
    End Set
  End Property
  Private _col_Date As System.DateTime

  <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Message", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> _
  Public Property col_Message() As String
    Get
      Return Me._col_Message
    End Get
    Set(ByVal value As String)
      ' The column is NOT NULL, so a message left as Nothing is rejected by the database on
      ' insert; an empty string is stored.
      If (String.Equals(Me._col_Message, value) = False) Then
        Me.SendPropertyChanging()
        Me._col_Message = value
        Me.SendPropertyChanged("col_Message")
      End If
    End Set
  End Property
  Private _col_Message As String

  <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachmentType_tbl_WebServiceComunicationLog", Storage:="_tbl_JournalAttachmentType", ThisKey:="col_JournalAttachmentTypeID", OtherKey:="col_ID", IsForeignKey:=True)> _
  Public Property tbl_JournalAttachmentType() As tbl_JournalAttachmentType
    Get
      Return Me._tbl_JournalAttachmentType.Entity
    End Get
    Set(ByVal value As tbl_JournalAttachmentType)
      Dim previousValue As tbl_JournalAttachmentType = Me._tbl_JournalAttachmentType.Entity
      ' The second test lets a first assignment through even when it matches the empty default, so
      ' the reference becomes marked as assigned.
      If ((Object.Equals(previousValue, value) = False) _
                  OrElse (Me._tbl_JournalAttachmentType.HasLoadedOrAssignedValue = False)) Then
        Me.SendPropertyChanging()
        If (Not (previousValue) Is Nothing) Then
          ' Clearing the reference before removing this row from the old type's collection means a
          ' callback into this setter sees no change and returns.
          Me._tbl_JournalAttachmentType.Entity = Nothing
          previousValue.tbl_WebServiceComunicationLogs.Remove(Me)
        End If
        Me._tbl_JournalAttachmentType.Entity = value
        If (Not (value) Is Nothing) Then
          value.tbl_WebServiceComunicationLogs.Add(Me)
          ' Example: attaching to a type with col_ID 4 sets the key to 4. Assigning Nothing gives
          ' the key no value, which is saved as a database null, so the link is truly optional.
          Me._col_JournalAttachmentTypeID = CType(value.col_ID, System.Nullable(Of Integer))
        Else
          Me._col_JournalAttachmentTypeID = CType(Nothing, System.Nullable(Of Integer))
        End If
        Me.SendPropertyChanged("tbl_JournalAttachmentType")
      End If
    End Set
  End Property
  Private _tbl_JournalAttachmentType As EntityRef(Of tbl_JournalAttachmentType)

#Region "INotifyPropertyChanging, INotifyPropertyChanged Members"
  Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
  Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
  Protected Overridable Sub SendPropertyChanging()
    ' Testing the hidden delegate field skips the raise when nothing is subscribed.
    If ((Me.PropertyChangingEvent) Is Nothing) = False Then
      RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End If
  End Sub

  ''' <summary>
  ''' Unlike PropertyChanging, each raise builds new args carrying the changed property's name, so
  ''' listeners can tell which value moved.
  ''' </summary>
  Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
    If ((Me.PropertyChangedEvent) Is Nothing) = False Then
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End If
  End Sub
#End Region

End Class
