' Maps rows of dbo.tbl_JournalStructureAttachmentType, each pairing a journal structure node with
' a journal attachment type, to a LINQ to SQL entity. The entity also records a user and an
' optional docking enum value. The row is keyed by the node id and attachment-type id together,
' while col_Id is a database identity outside that key. Each foreign key column is kept in step
' with its association property: setting the association writes the key, and writing the key
' directly is refused once the association has been loaded or assigned. On insert, OnSaving fills
' in the current user when none is attached; after a save, OnSaved drops cached structure nodes
' and announces a patient record schema update.
Option Explicit On
Option Strict On
Option Infer Off

Imports pvStdLib
Imports Torritix.Common.Bll
Imports Torritix.Security

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalStructureAttachmentType")> _
Public Class tbl_JournalStructureAttachmentType
    Inherits EntityBase
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every PropertyChanging raise, so handlers are not told which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_Id As Integer

    Private _col_JournalStructureNodeId As Integer

    Private _col_JournalAttachmentTypeId As Integer

    Private _col_UserId As Integer

    ''' <summary>
    ''' Holds the col_ID of the tbl_EnumValue row behind tbl_EnumValue; Nothing means no docking
    ''' value is set.
    ''' </summary>
    Private _col_Docking As System.Nullable(Of Integer)

    ''' <summary>
    ''' EntityRef holders for the four associations. Each reports through HasLoadedOrAssignedValue
    ''' whether it has been loaded or assigned, and the key setters check that flag.
    ''' </summary>
    Private _tbl_EnumValue As Global.System.Data.Linq.EntityRef(Of tbl_EnumValue)

    Private _tbl_JournalAttachmentType As Global.System.Data.Linq.EntityRef(Of tbl_JournalAttachmentType)

    Private _tbl_JournalStructureNode As Global.System.Data.Linq.EntityRef(Of tbl_JournalStructureNode)

    Private _tbl_User As Global.System.Data.Linq.EntityRef(Of tbl_User)

    ''' <summary>
    ''' Returns the identity value rather than the composite primary key; it stays 0 until the row
    ''' has been inserted and synced back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_Id
    End Function

    ''' <summary>
    ''' Base handling runs first. The structure node cache is reset before the schema notification
    ''' goes out, so a handler that rereads through DataCache would not get nodes cached before this
    ''' save.
    ''' </summary>
    Public Overrides Sub OnSaved()
        MyBase.OnSaved()
        DataCache.ResetStructureNodes()
        Torritix.Interop.Interfaces.Main.NotifyPatientRecordSchemaUpdated()
    End Sub

    Public Overrides Sub OnSaving(pChangeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(pChangeAction)

        Select Case pChangeAction
            Case System.Data.Linq.ChangeAction.Insert
                ' The user is stamped only when no tbl_User entity is attached. An attached user
                ' has already copied its col_ID into col_UserId through the association setter.
                If (Me.tbl_User Is Nothing) Then Me.col_UserId = Security.User.UserId
            Case System.Data.Linq.ChangeAction.Delete

        End Select

    End Sub

    Public Sub New()
        MyBase.New()
        ' EntityRef is a structure, so CType(Nothing, ...) yields an empty reference with nothing
        ' loaded or assigned. This leaves the key columns writable until an association is set or
        ' loaded.
        Me._tbl_EnumValue = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_EnumValue))
        Me._tbl_JournalAttachmentType = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_JournalAttachmentType))
        Me._tbl_JournalStructureNode = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_JournalStructureNode))
        Me._tbl_User = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_User))
    End Sub

    ''' <summary>
    ''' AutoSync.Always makes LINQ to SQL read this identity back after every insert and update. It
    ''' is not marked as a primary key, so the change tracker does not use it to identify the row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Id", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)> _
    Public Property col_Id() As Integer
        Get
            Return Me._col_Id
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Id = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Id = value
                Me.SendPropertyChanged("col_Id")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Together with col_JournalAttachmentTypeId this forms the primary key, so LINQ to SQL
    ''' identifies the row by the node and attachment-type pair.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalStructureNodeId", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_JournalStructureNodeId() As Integer
        Get
            Return Me._col_JournalStructureNodeId
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_JournalStructureNodeId = value) = False) Then
                ' Once the node reference has been loaded or assigned, the id can only change
                ' through tbl_JournalStructureNode; writing it here then throws
                ' ForeignKeyReferenceAlreadyHasValueException. The same rule guards the other
                ' three key setters.
                If Me._tbl_JournalStructureNode.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalStructureNodeId = value
                Me.SendPropertyChanged("col_JournalStructureNodeId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentTypeId", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_JournalAttachmentTypeId() As Integer
        Get
            Return Me._col_JournalAttachmentTypeId
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_JournalAttachmentTypeId = value) = False) Then
                If Me._tbl_JournalAttachmentType.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalAttachmentTypeId = value
                Me.SendPropertyChanged("col_JournalAttachmentTypeId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserId", DbType:="Int NOT NULL")> _
    Public Property col_UserId() As Integer
        Get
            Return Me._col_UserId
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserId = value) = False) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UserId = value
                Me.SendPropertyChanged("col_UserId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Docking", DbType:="Int")> _
    Public Property col_Docking() As System.Nullable(Of Integer)
        Get
            Return Me._col_Docking
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_Docking.Equals(value) = False) Then
                If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_Docking = value
                Me.SendPropertyChanged("col_Docking")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Links col_Docking to tbl_EnumValue.col_ID. There is no DeleteOnNull, so clearing this
    ''' reference only empties col_Docking.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_JournalStructureAttachmentType", Storage:="_tbl_EnumValue", ThisKey:="col_Docking", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
            ' The setter proceeds if the entity differs or the reference was never loaded or
            ' assigned. A first assignment, even of Nothing, therefore always runs and marks the
            ' reference as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is emptied before this row leaves the old parent's collection.
                    ' If that collection's removal callback sets this property back to Nothing,
                    ' the setter sees no change and returns early instead of repeating the detach.
                    Me._tbl_EnumValue.Entity = Nothing
                    previousValue.tbl_JournalStructureAttachmentTypes.Remove(Me)
                End If
                Me._tbl_EnumValue.Entity = value
                If ((value Is Nothing) = False) Then
                    ' Adding to the new parent's collection and copying its id keeps both sides
                    ' and the key in step. For example, an enum value with col_ID 12 makes
                    ' col_Docking 12, while assigning Nothing leaves col_Docking empty.
                    value.tbl_JournalStructureAttachmentTypes.Add(Me)
                    ' The backing field is written directly because col_Docking's own setter would
                    ' throw now that the reference is assigned.
                    Me._col_Docking = New System.Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_Docking = New System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_EnumValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' With DeleteOnNull, LINQ to SQL deletes this row on SubmitChanges when its attachment type is
    ''' set to Nothing, rather than saving a 0 key. DeleteRule only describes the database cascade.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachmentType_tbl_JournalStructureAttachmentType", Storage:="_tbl_JournalAttachmentType", ThisKey:="col_JournalAttachmentTypeId", OtherKey:="col_ID", IsForeignKey:=True, DeleteOnNull:=True, DeleteRule:="CASCADE")> _
    Public Property tbl_JournalAttachmentType() As tbl_JournalAttachmentType
        Get
            Return Me._tbl_JournalAttachmentType.Entity
        End Get
        Set(ByVal value As tbl_JournalAttachmentType)
            Dim previousValue As tbl_JournalAttachmentType = Me._tbl_JournalAttachmentType.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_JournalAttachmentType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_JournalAttachmentType.Entity = Nothing
                    previousValue.tbl_JournalStructureAttachmentTypes.Remove(Me)
                End If
                Me._tbl_JournalAttachmentType.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalStructureAttachmentTypes.Add(Me)
                    Me._col_JournalAttachmentTypeId = value.col_ID
                Else
                    ' Without an attachment type, the non-nullable key falls back to 0. For
                    ' example, the pair (5, 7) becomes (5, 0) until the row is deleted at submit.
                    Me._col_JournalAttachmentTypeId = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_JournalAttachmentType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with the attachment type, clearing this reference marks the row for deletion through
    ''' DeleteOnNull. The matched key on the node side is its col_Id.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStructureNode_tbl_JournalStructureAttachmentType", Storage:="_tbl_JournalStructureNode", ThisKey:="col_JournalStructureNodeId", OtherKey:="col_Id", IsForeignKey:=True, DeleteOnNull:=True, DeleteRule:="CASCADE")> _
    Public Property tbl_JournalStructureNode() As tbl_JournalStructureNode
        Get
            Return Me._tbl_JournalStructureNode.Entity
        End Get
        Set(ByVal value As tbl_JournalStructureNode)
            Dim previousValue As tbl_JournalStructureNode = Me._tbl_JournalStructureNode.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_JournalStructureNode.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_JournalStructureNode.Entity = Nothing
                    previousValue.tbl_JournalStructureAttachmentTypes.Remove(Me)
                End If
                Me._tbl_JournalStructureNode.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalStructureAttachmentTypes.Add(Me)
                    Me._col_JournalStructureNodeId = value.col_Id
                Else
                    Me._col_JournalStructureNodeId = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_JournalStructureNode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_UserId is not nullable, so clearing this reference sets it to 0. No DeleteOnNull
    ''' applies, so the row itself is kept.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_JournalStructureAttachmentType", Storage:="_tbl_User", ThisKey:="col_UserId", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_JournalStructureAttachmentTypes.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_JournalStructureAttachmentTypes.Add(Me)
                    Me._col_UserId = value.col_ID
                Else
                    Me._col_UserId = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so that a subclass can change how notifications are raised. The column and
    ''' association setters call it before every write.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class
