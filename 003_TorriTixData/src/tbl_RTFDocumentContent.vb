' Maps rows of dbo.tbl_RTFDocumentContent as a LINQ to SQL entity holding a text body, a record
' date and the id of the user it belongs to. Each column setter does nothing when the value is
' unchanged; otherwise it raises PropertyChanging before storing and PropertyChanged after, so
' change tracking sees the edit. On insert, OnSaving stamps the user id from User.UserId and the
' current time. A child set of tbl_RTFDocumentMetaData rows is joined on col_ContentId, and a
' parent tbl_User on col_UserID; their setters and callbacks keep both sides of each link in step.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security
<Table(Name:="dbo.tbl_RTFDocumentContent")>  _
Public Class tbl_RTFDocumentContent
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every changing notice, since
    ''' SendPropertyChanging never names the property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_Text As String

    Private _col_RDate As Date

    Private _col_UserID As Integer

    Private _tbl_RTFDocumentMetaDatas As EntitySet(Of tbl_RTFDocumentMetaData)

    Private _tbl_User As EntityRef(Of tbl_User)

    ''' <summary>
    ''' Stays 0 until an insert, when the identity value is synced back into col_ID.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function


    ''' <summary>
    ''' Only Insert stamps owner and date, so updates keep the values recorded when the row was
    ''' created.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            Case ChangeAction.Insert
                ' This goes through the col_UserID setter, which throws if tbl_User is already
                ' loaded or assigned and the id differs.
                col_UserID = User.UserId
                col_RDate = Now()
            Case Else
        End Select
    End Sub

    Private Sub OnLoaded()

    End Sub

    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub

    Private Sub Oncol_TextChanged()

    End Sub

    Public Sub New()
        ' The set calls these handlers whenever a metadata row is added or removed, so the child's
        ' back-reference follows the collection.
        Me._tbl_RTFDocumentMetaDatas = New EntitySet(Of tbl_RTFDocumentMetaData)(AddressOf Me.attach_tbl_RTFDocumentMetaDatas, AddressOf Me.detach_tbl_RTFDocumentMetaDatas)
        Me._tbl_User = Nothing
    End Sub
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Text", DbType:="NVarChar(MAX)")> _
    Public Property col_Text As String
        Get
            Return Me._col_Text
        End Get
        Set
            ' String.Equals copes with Nothing on either side, so Nothing to Nothing raises no
            ' events.
            If (String.Equals(Me._col_Text, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
                ' Runs after PropertyChanged; the hook is currently empty.
                Me.Oncol_TextChanged()
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate As Date
        Get
            Return Me._col_RDate
        End Get
        Set
            If (Me._col_RDate <> value) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID As Integer
        Get
            Return Me._col_UserID
        End Get
        Set
            If ((Me._col_UserID = value) _
                        = False) Then
                ' Once the user reference is set, the key can only change through tbl_User,
                ' keeping key and reference consistent.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_RTFDocumentContent_tbl_RTFDocumentMetaData", Storage:="_tbl_RTFDocumentMetaDatas", ThisKey:="col_ID", OtherKey:="col_ContentId")> _
    Public Property tbl_RTFDocumentMetaDatas As EntitySet(Of tbl_RTFDocumentMetaData)
        Get
            Return Me._tbl_RTFDocumentMetaDatas
        End Get
        Set
            Me._tbl_RTFDocumentMetaDatas.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_RTFDocumentContent", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            ' Also enters when the value is equal but nothing was loaded yet, so assigning Nothing
            ' to a fresh entity still marks the reference assigned.
            If ((Object.Equals(previousValue, value) _
                        = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Moving from user A to user B: clear the reference, remove this row from A's
                ' list, store B, add to B's list, then copy B.col_ID into the key.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_RTFDocumentContents.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (value Is Nothing) Then
                    ' Nothing for an Integer is 0, so clearing the user leaves col_UserID at 0.
                    Me._col_UserID = Nothing
                Else
                    value.tbl_RTFDocumentContents.Add(Me)
                    Me._col_UserID = value.col_ID
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property


    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' The event is raised only when at least one handler is attached.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_RTFDocumentContent.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_RTFDocumentMetaDatas(entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        ' Assigning the child's reference links it to this row, keeping both sides consistent.
        entity.tbl_RTFDocumentContent = Me
    End Sub

    Private Sub detach_tbl_RTFDocumentMetaDatas(entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        ' Clearing the child's reference unlinks it when it leaves the set.
        entity.tbl_RTFDocumentContent = Nothing
    End Sub
End Class
