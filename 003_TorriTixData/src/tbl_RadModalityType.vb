' Maps dbo.tbl_RadModalityType rows for LINQ to SQL: a modality type name, an optional user id and
' the set of tbl_RadModality rows that point to it through col_ModalityTypeID. The EntitySet built
' in the constructor is wired to attach and detach callbacks, which keep each child's
' back-reference in step with its membership in the set. Before an insert or update is written,
' OnValidate stamps the user id and then runs the validation steps.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security
Imports Torritix.Common.Bll
<Table(Name:="dbo.tbl_RadModalityType")>
Public Class tbl_RadModalityType
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_ModalityTypeName As String
    Private _col_UserID As Nullable(Of Integer)
    Private _tbl_RadModalities As EntitySet(Of tbl_RadModality)

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub Validate() Implements ILinqToSqlValidate.Validate
    End Sub

    ''' <summary>
    ''' LINQ to SQL finds a non-public OnValidate(ChangeAction) method by name and calls it during
    ''' SubmitChanges. For Insert and Update it first writes User.UserId into col_UserID, so the
    ''' stamped value is part of the saved row, then validates and lets
    ''' ThrowExceptionOnValidationError abort the submit. Delete skips all three steps.
    ''' </summary>
    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        If (action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update) Then
            Me.col_UserID = User.UserId
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        ' The set is created once here with its callbacks and is never replaced; the property
        ' setter only reassigns its contents.
        Me._tbl_RadModalities = New EntitySet(Of tbl_RadModality)(AddressOf Me.attach_tbl_RadModalities, AddressOf Me.detach_tbl_RadModalities)
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ModalityTypeName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_ModalityTypeName() As String
        Get
            Return Me._col_ModalityTypeName
        End Get
        Set(value As String)
            If (String.Equals(Me._col_ModalityTypeName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ModalityTypeName = value
                Me.SendPropertyChanged("col_ModalityTypeName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_RadModalityType_tbl_RadModality", Storage:="_tbl_RadModalities", ThisKey:="col_ID", OtherKey:="col_ModalityTypeID")>
    Public Property tbl_RadModalities() As EntitySet(Of tbl_RadModality)
        Get
            Return Me._tbl_RadModalities
        End Get
        Set(value As EntitySet(Of tbl_RadModality))
            ' Assign copies the given items into the existing set instead of swapping the
            ' instance, so the attach and detach callbacks stay wired.
            Me._tbl_RadModalities.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' The EntitySet calls this when a modality is added. PropertyChanging is raised first so
    ''' tracking records this entity, and then the child's reference is pointed at this type.
    ''' </summary>
    Private Sub attach_tbl_RadModalities(ByVal entity As tbl_RadModality)
        Me.SendPropertyChanging()
        entity.tbl_RadModalityType = Me
    End Sub

    ''' <summary>
    ''' Runs when a modality is removed from the set, raising PropertyChanging before the child's
    ''' reference is cleared so both sides of the association agree.
    ''' </summary>
    Private Sub detach_tbl_RadModalities(ByVal entity As tbl_RadModality)
        Me.SendPropertyChanging()
        entity.tbl_RadModalityType = Nothing
    End Sub

End Class
