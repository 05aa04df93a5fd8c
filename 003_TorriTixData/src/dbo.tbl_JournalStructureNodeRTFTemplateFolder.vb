' Maps the dbo.tbl_JournalStructureNodeRTFTemplateFolders link table as a LINQ to SQL entity that
' ties one journal structure node to one RTF template metadata row, with its own identity key and
' a user id. The two foreign key columns are normally set through the association properties,
' which store the parent, add or remove this row in the parent's collection and copy the parent's
' key into the column. Once a parent reference has been loaded or assigned, writing the raw key
' column throws. OnSaving stamps the user id when the row is inserted.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_JournalStructureNodeRTFTemplateFolders")>
Public Class tbl_JournalStructureNodeRTFTemplateFolder
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Object key mapping"
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
#End Region 'Object key mapping
#Region "Database columns"
    Private _col_ID As Integer
    Private _col_StructureNodeID As Integer
    Private _col_RTFTemplateMetaDataFolderID As Integer
    Private _col_UserID As Integer
#End Region 'Database columns
    ''' <summary>
    ''' The base handling runs first; after that, only an Insert writes col_UserID from
    ''' Torritix.Security.User.UserId, while updates and deletes keep the stored value.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As ChangeAction)
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            Case ChangeAction.Insert
                'Set insert data
                Me.col_UserID = Torritix.Security.User.UserId
            Case Else
                ' Not a problem to change data
        End Select
    End Sub
    Public Sub New()
        MyBase.New()
        ' EntityRef is a structure, so this sets an empty reference whose HasLoadedOrAssignedValue
        ' stays False until a parent is loaded or assigned.
        _tbl_JournalStructureNode = CType(Nothing, EntityRef(Of tbl_JournalStructureNode))
        _tbl_RTFTemplateMetaData = CType(Nothing, EntityRef(Of tbl_RTFTemplateMetaData))
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(value As Integer)
            If _col_ID <> value Then
                Me.SendPropertyChanging()
                _col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StructureNodeID", DbType:="Int NOT NULL")> _
    Public Property col_StructureNodeID() As Integer
        Get
            Return _col_StructureNodeID
        End Get
        Set(value As Integer)
            If _col_StructureNodeID <> value Then
                ' Once a parent entity is held, changing the raw key would make it disagree with
                ' that entity, so this throws; change the tbl_JournalStructureNode property
                ' instead.
                If _tbl_JournalStructureNode.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                _col_StructureNodeID = value
                Me.SendPropertyChanged("col_StructureNodeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RTFTemplateMetaDataFolderID", DbType:="Int NOT NULL")> _
    Public Property col_RTFTemplateMetaDataFolderID() As Integer
        Get
            Return _col_RTFTemplateMetaDataFolderID
        End Get
        Set(value As Integer)
            If _col_RTFTemplateMetaDataFolderID <> value Then
                ' Uses the same guard as the structure node key; set tbl_RTFTemplateMetaData
                ' rather than this column once that reference is held.
                If _tbl_RTFTemplateMetaData.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                _col_RTFTemplateMetaDataFolderID = value
                Me.SendPropertyChanged("col_RTFTemplateMetaDataFolderID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return _col_UserID
        End Get
        Set(value As Integer)
            If _col_UserID <> value Then
                Me.SendPropertyChanging()
                _col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property


    <Association(Name:="tbl_JournalStructureNode_tbl_JournalStructureNodeRTFTemplateFolder", Storage:="_tbl_JournalStructureNode", ThisKey:="col_StructureNodeID", OtherKey:="col_Id", IsForeignKey:=True, DeleteRule:="CASCADE", DeleteOnNull:=True)> _
    Public Property tbl_JournalStructureNode As tbl_JournalStructureNode
        Get
            Return _tbl_JournalStructureNode.Entity
        End Get
        Set(value As tbl_JournalStructureNode)
            Dim previousValue As tbl_JournalStructureNode = _tbl_JournalStructureNode.Entity
            ' The second test makes the first assignment always run, even Nothing over an empty
            ' reference, so the reference becomes assigned and the key becomes 0.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (_tbl_JournalStructureNode.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not previousValue Is Nothing) Then
                    ' The reference is cleared before Remove, so any reentrant set to Nothing
                    ' during the removal finds the same value already assigned and does nothing.
                    _tbl_JournalStructureNode.Entity = Nothing
                    previousValue.tbl_JournalStructureNodeRTFTemplateFolders.Remove(Me)
                End If
                _tbl_JournalStructureNode.Entity = value
                If (Not value Is Nothing) Then
                    ' The reference is stored before Add, so a reentrant set to the same parent
                    ' during Add is a no-op.
                    value.tbl_JournalStructureNodeRTFTemplateFolders.Add(Me)
                    ' The key copies the parent's current col_Id, which is still 0 for a parent
                    ' that has not been inserted yet.
                    _col_StructureNodeID = value.col_Id
                Else
                    ' With DeleteOnNull set on this association, detaching the parent removes this
                    ' row on submit instead of saving it with key 0.
                    _col_StructureNodeID = 0
                End If
                Me.SendPropertyChanged("tbl_JournalStructureNode")
            End If
        End Set
    End Property

    <Association(Name:="tbl_RTFTemplateMetaData_tbl_JournalStructureNodeRTFTemplateFolder", Storage:="_tbl_RTFTemplateMetaData", ThisKey:="col_RTFTemplateMetaDataFolderID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="CASCADE", DeleteOnNull:=True)> _
    Public Property tbl_RTFTemplateMetaData As tbl_RTFTemplateMetaData
        Get
            Return _tbl_RTFTemplateMetaData.Entity
        End Get
        Set(value As tbl_RTFTemplateMetaData)
            ' Follows the same sequence as the structure node setter: unlink the old metadata,
            ' store the new one, add this row to its collection, then copy its col_ID.
            Dim previousValue As tbl_RTFTemplateMetaData = _tbl_RTFTemplateMetaData.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (_tbl_RTFTemplateMetaData.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not previousValue Is Nothing) Then
                    _tbl_RTFTemplateMetaData.Entity = Nothing
                    previousValue.tbl_JournalStructureNodeRTFTemplateFolders.Remove(Me)
                End If
                _tbl_RTFTemplateMetaData.Entity = value
                If (Not value Is Nothing) Then
                    value.tbl_JournalStructureNodeRTFTemplateFolders.Add(Me)
                    _col_RTFTemplateMetaDataFolderID = value.col_ID
                Else
                    ' Detaching gives key 0, and DeleteOnNull again deletes this row on submit.
                    _col_RTFTemplateMetaDataFolderID = 0
                End If
                Me.SendPropertyChanged("tbl_RTFTemplateMetaData")
            End If
        End Set
    End Property
#Region "Attachment handlers"
#End Region 'Attachment handlers
#Region "Notification on property changes"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every changing notification shares this empty-name instance, so handlers cannot tell which
    ''' property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region 'Notification on property changes
#Region "Associations"
    ''' <summary>
    ''' Holds the parent node and the loaded-or-assigned state that the key guard and the
    ''' association setter check.
    ''' </summary>
    Private _tbl_JournalStructureNode As EntityRef(Of tbl_JournalStructureNode)

    Private _tbl_RTFTemplateMetaData As EntityRef(Of tbl_RTFTemplateMetaData)
#End Region 'Associations
End Class
