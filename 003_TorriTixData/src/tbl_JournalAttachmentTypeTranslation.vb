' Maps rows of dbo.tbl_JournalAttachmentTypeTranslation to a LINQ to SQL entity whose setters
' raise PropertyChanging before and PropertyChanged after a value actually changes, which lets a
' change-tracking DataContext see edits. The col_refID key and the tbl_JournalAttachmentType
' association are kept in step: assigning the parent writes the key and moves this row between the
' parents' translation collections, while setting col_refID directly is refused once a parent is
' loaded or assigned. On insert or update, OnValidate stamps the current user id, runs Validate
' and throws if validation errors remain; deletes skip this step.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Obsolete("Use Torritix.Data.Translations")>
<Table(Name:="dbo.tbl_JournalAttachmentTypeTranslation")>
Partial Public Class tbl_JournalAttachmentTypeTranslation
    Inherits EntityBase
    Implements Common.Bll.ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

#Region " Entity Properties "
    ''' <summary>
    ''' Primary key value, also returned by GetID.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_LanguageCode As String
    ''' <summary>
    ''' Foreign key to the parent attachment type; the association setter writes this field directly
    ''' rather than through col_refID.
    ''' </summary>
    Private _col_refID As Integer

    Private _col_Name As String
    Private _col_UserID As Integer
    Private _col_Description As String
    Private _col_Active As Boolean
#End Region


#Region " Properties "
    <Column(storage:="_col_ID", dbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Events fire only on a real change, so assigning the current value leaves the entity
            ' unmarked.
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(storage:="_col_LanguageCode", dbType:="NVarChar(5) NOT NULL", CanBeNull:=False)>
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side, so moving from Nothing to a
            ' string or back counts as a change without throwing.
            If (Not String.Equals(Me._col_LanguageCode, value)) Then
                Me.SendPropertyChanging()
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    <Column(storage:="_col_refID", dbType:="Int NOT NULL")>
    Public Property col_refID() As Integer
        Get
            Return Me._col_refID
        End Get
        Set(value As Integer)
            If (Me._col_refID <> value) Then
                ' Once the parent is loaded or assigned, the key may only change through the
                ' tbl_JournalAttachmentType property; otherwise col_refID and the loaded parent
                ' would disagree.
                If _tbl_JournalAttachmentType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_refID = value
                Me.SendPropertyChanged("col_refID")
            End If
        End Set
    End Property

    <Column(storage:="_col_Name", dbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(value As String)
            If (Not String.Equals(Me._col_Name, value)) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Column(storage:="_col_UserID", dbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer)
            If (Me._col_UserID <> value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(storage:="_col_Description", dbType:="NVarChar(250)")>
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(value As String)
            If (Not String.Equals(Me._col_Description, value)) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    <Column(storage:="_col_Active", dbType:="Bit NOT NULL")>
    Public Property col_Active() As Boolean
        Get
            Return Me._col_Active
        End Get
        Set(value As Boolean)
            If (Me._col_Active <> value) Then
                Me.SendPropertyChanging()
                Me._col_Active = value
                Me.SendPropertyChanged("col_Active")
            End If
        End Set
    End Property
#End Region

#Region "Associations"
    ''' <summary>
    ''' Starts with no loaded or assigned value, which is what lets col_refID be set freely on a new
    ''' entity.
    ''' </summary>
    Private _tbl_JournalAttachmentType As EntityRef(Of tbl_JournalAttachmentType) = New EntityRef(Of tbl_JournalAttachmentType)()

    ''' <summary>
    ''' CASCADE and DeleteOnNull mean that clearing the parent marks this translation for deletion
    ''' on submit instead of leaving an orphan row.
    ''' </summary>
    <Association(name:="tbl_JournalAttachmentType_tbl_JournalAttachmentTypeTranslation", storage:="_tbl_JournalAttachmentType", ThisKey:="col_refID",
                OtherKey:="col_ID", IsForeignKey:=True, deleteRule:="CASCADE", DeleteOnNull:=True)>
    Public Property tbl_JournalAttachmentType() As tbl_JournalAttachmentType
        Get
            Return Me._tbl_JournalAttachmentType.Entity
        End Get
        Set(value As tbl_JournalAttachmentType)
            Dim previousValue As tbl_JournalAttachmentType = Me._tbl_JournalAttachmentType.Entity
            ' The second test lets the first assignment run even when the value equals the current
            ' Nothing, so the reference becomes assigned.
            If (Not Object.Equals(previousValue, value) OrElse (Not Me._tbl_JournalAttachmentType.HasLoadedOrAssignedValue)) Then
                Me.SendPropertyChanging()
                ' Detach from the old parent first, so the translation is not listed in two
                ' parents' collections.
                If (Not previousValue Is Nothing) Then
                    Me._tbl_JournalAttachmentType.Entity = Nothing
                    previousValue.tbl_JournalAttachmentTypeTranslations.Remove(Me)
                End If
                Me._tbl_JournalAttachmentType.Entity = value
                If Not value Is Nothing Then
                    value.tbl_JournalAttachmentTypeTranslations.Add(Me)
                    ' Writes the field, not the property, because the check in col_refID would now
                    ' throw; e.g. a parent with col_ID 7 sets col_refID to 7.
                    Me._col_refID = value.col_ID
                Else
                    ' With no parent the key falls back to 0.
                    Me._col_refID = 0
                End If
                Me.SendPropertyChanged("tbl_JournalAttachmentType")
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Exposes the primary key through the EntityBase contract.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

#Region "Validation"
    Public Sub Validate() Implements Common.Bll.ILinqToSqlValidate.Validate
        ' Only clears earlier errors; no field rules are checked here, so later checks can see a
        ' clean error list.
        Me.ClearAllErrors()
    End Sub

    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        ' Runs for inserts and updates only. The user id is stamped before validation, so the
        ' saved row always carries the current user.
        If action = ChangeAction.Insert Or action = ChangeAction.Update Then
            ' normalize entity befor save
            ' -----------------------------------------------------------------
            Me.col_UserID = Security.User.UserId

            ' validation of entity
            ' -----------------------------------------------------------------
            Me.Validate()

            ' throw exception for validation error
            ' -----------------------------------------------------------------
            Me.ThrowExceptionOnValidationError()
        End If
    End Sub
#End Region

#Region "Change Notification"
    ''' <summary>
    ''' One shared instance with an empty name is reused for every changing notification, since the
    ''' property name is not reported there.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Raised before the field is written, so listeners can capture the original values.
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Each call creates new arguments carrying the changed property's name.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

End Class
