' Maps rows of dbo.tbl_JournalStatus to a LINQ to SQL entity with change notification. The row
' holds an identity key, a user stamp, a reference string, a status type id and a colour, plus the
' translation and journal rows that point at it through col_refID and col_StatusID. Each column
' setter raises PropertyChanging before and PropertyChanged after a real change, which is how LINQ
' to SQL tracks edits. The attach and detach callbacks keep each child's back-reference in step as
' rows enter or leave the two collections. On insert or update, OnValidate stamps the current
' user's id, runs Validate and then asks for an exception if errors remain.
Option Explicit On
Option Infer Off
Option Strict On

Imports pvStdLib
Imports Torritix.Common.Bll
Imports Torritix.Security

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalStatus")> _
Partial Public Class tbl_JournalStatus
    Inherits EntityBase
    Implements ILinqToSqlValidate, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is passed on every PropertyChanging raise,
    ''' so handlers learn that something is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    ''' <summary>
    ''' Overwritten with the current user's id whenever OnValidate runs for an insert or update, so
    ''' a value set by callers is not what gets saved.
    ''' </summary>
    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_pvRef As String

    Private _col_StatusTypeEnumID As System.Nullable(Of Integer)

    Private _col_Color As System.Nullable(Of Integer)

    Private _tbl_JournalStatusTranslations As Global.System.Data.Linq.EntitySet(Of tbl_JournalStatusTranslation)

    Private _tbl_Journals As Global.System.Data.Linq.EntitySet(Of tbl_Journal)

    ''' <summary>
    ''' Returns 0 before the row is inserted, because col_ID is generated by the database and only
    ''' synced back after the insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Adds no checks of its own; it only calls ClearAllErrors. OnValidate then reaches
    ''' ThrowExceptionOnValidationError with whatever errors exist after that clear.
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate

        Me.ClearAllErrors()

    End Sub

    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        ' Deletes are skipped; only inserts and updates get the user stamp and validation.
        If (action = System.Data.Linq.ChangeAction.Insert) Or (action = System.Data.Linq.ChangeAction.Update) Then
            ' The id is stamped before validating, so the stamped value is part of what is checked
            ' and saved. Its setter raises events only if the id differs from the stored one.
            Me.col_UserID = User.UserId
            Me.Validate()
            Me.ThrowExceptionOnValidationError()
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        ' The EntitySets are built with attach and detach callbacks. Adding a translation or
        ' journal to a set points its tbl_JournalStatus at this row, and removing one sets that
        ' reference to Nothing.
        Me._tbl_JournalStatusTranslations = New Global.System.Data.Linq.EntitySet(Of tbl_JournalStatusTranslation)(AddressOf Me.attach_tbl_JournalStatusTranslations, AddressOf Me.detach_tbl_JournalStatusTranslations)
        Me._tbl_Journals = New Global.System.Data.Linq.EntitySet(Of tbl_Journal)(AddressOf Me.attach_tbl_Journals, AddressOf Me.detach_tbl_Journals)
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Events fire only on a real change. PropertyChanging is raised before the field is
            ' written so that LINQ to SQL can capture the original state first.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and an empty versus a filled value
            ' as different, so assigning Nothing twice raises events only once.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_pvRef", DbType:="NVarChar(50)")> _
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so a
            ' change of letter case alone counts as a change.
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StatusTypeEnumID", DbType:="Int")> _
    Public Property col_StatusTypeEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_StatusTypeEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_StatusTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StatusTypeEnumID = value
                Me.SendPropertyChanged("col_StatusTypeEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Color", DbType:="Int")> _
    Public Property col_Color() As System.Nullable(Of Integer)
        Get
            Return Me._col_Color
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_Color.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Color = value
                Me.SendPropertyChanged("col_Color")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStatus_tbl_JournalStatusTranslation", Storage:="_tbl_JournalStatusTranslations", ThisKey:="col_ID", OtherKey:="col_refID")> _
    Public Property tbl_JournalStatusTranslations() As Global.System.Data.Linq.EntitySet(Of tbl_JournalStatusTranslation)
        Get
            Return Me._tbl_JournalStatusTranslations
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_JournalStatusTranslation))
            ' Assign replaces the contents of the existing set instead of swapping the instance.
            ' The callbacks wired in the constructor therefore stay attached and run for each item
            ' added or removed.
            Me._tbl_JournalStatusTranslations.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStatus_tbl_Journal", Storage:="_tbl_Journals", ThisKey:="col_ID", OtherKey:="col_StatusID")> _
    Public Property tbl_Journals() As Global.System.Data.Linq.EntitySet(Of tbl_Journal)
        Get
            Return Me._tbl_Journals
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_Journal))
            Me._tbl_Journals.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

    Private Sub attach_tbl_JournalStatusTranslations(ByVal entity As tbl_JournalStatusTranslation)
        ' PropertyChanging is raised on this parent before the child is re-pointed, so change
        ' tracking records the parent first.
        Me.SendPropertyChanging()
        entity.tbl_JournalStatus = Me
    End Sub

    Private Sub detach_tbl_JournalStatusTranslations(ByVal entity As tbl_JournalStatusTranslation)
        Me.SendPropertyChanging()
        entity.tbl_JournalStatus = Nothing
    End Sub

    Private Sub attach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_JournalStatus = Me
    End Sub

    Private Sub detach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_JournalStatus = Nothing
    End Sub

End Class
