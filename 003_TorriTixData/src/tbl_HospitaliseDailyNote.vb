' Maps one row of dbo.tbl_HospitaliseDailyNote for LINQ to SQL and mirrors each saved note into
' the journal of its hospitalise. The note links to its hospitalise and to a responsible user
' through EntityRefs. Their setters keep the foreign keys and the other side's note collections in
' step. On save, OnValidate stamps the current user and time and checks that a responsible user is
' set. For any change but an insert, ContextOnSubmit updates the journal's date and queues removal
' of the note's existing attachment. For any change but a delete, ContextSubmitted adds a fresh
' attachment, so an update replaces the attachment.
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_HospitaliseDailyNote")>
Public Class tbl_HospitaliseDailyNote
    Inherits EntityBase
    Implements ILinqToSqlValidate
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_HospitaliseID As Integer
    Private _col_RDate As Date
    Private _col_WrittenDate As Date
    Private _col_ResponsibleUserID As Integer
    Private _col_Text As String
    Private _col_UserID As Integer
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_Hospitalise As EntityRef(Of tbl_Hospitalise)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Validations"
    ''' <summary>
    ''' A responsible user ID of 0 counts as missing. Clearing tbl_User sets that ID to 0, so a note
    ''' whose user was removed fails this check.
    ''' </summary>
    Public Shadows Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()

        If Me.col_ResponsibleUserID = 0 Then
            AddRequiredField(MemberInfo.GetPropertyName(Function(w As tbl_HospitaliseDailyNote) w.col_ResponsibleUserID))
        End If

    End Sub
#End Region

    Public Overrides Sub OnSaved()
    End Sub

    ''' <summary>
    ''' For any change except a delete, builds a journal attachment that points back at this note.
    ''' col_ID becomes the reference, so it must already hold the database-generated key; for a new
    ''' note, AutoSync fills that key in only after the insert.
    ''' </summary>
    Public Overrides Sub ContextSubmitted(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        ' This is an implicit conversion, so pContext must be a TorriTixDataContext or this line
        ' throws.
        Dim lContext As TorriTixDataContext = pContext
        If changeAction <> System.Data.Linq.ChangeAction.Delete Then

            Dim la As New tbl_JournalAttachment
            With la
                ' ContextOnSubmit searches on type 145 together with col_RefID, so the value here
                ' and the value there must change together.
                .col_JournalAttachmentTypeID = 145
                ' The attachment goes on the same journal as the note's hospitalise, so
                ' tbl_Hospitalise must be set.
                .tbl_Journal = Me.tbl_Hospitalise.tbl_Journal
                .col_RDate = Now
                .col_RefID = col_ID
                ' The attachment keeps a trimmed copy of the text as it was at save time. A note
                ' without text gives an attachment without text.
                .col_Text = If(Me.col_Text IsNot Nothing, Me.col_Text.Trim, Nothing)
                .col_UserID = Security.User.UserId
                .col_EventName = "Hospitalise dailynote"
            End With
            lContext.tbl_JournalAttachments.InsertOnSubmit(la)
            ' The attachment is only queued above, so this extra SubmitChanges is the call that
            ' writes it.
            pContext.SubmitChanges()
        End If
    End Sub

    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, changeAction As System.Data.Linq.ChangeAction)
        ' The journal's update date is set for every change action, deletes included, and before
        ' the context type is checked.
        Tbl_Hospitalise.tbl_Journal.col_UDate = Now
        ' The type test guards the conversion below; with any other context only the date above is
        ' touched.
        If TypeOf pContext Is TorriTixDataContext Then
            ' Inserts are skipped because a new note has no attachment yet. For updates and
            ' deletes, the attachment found by type 145 and this note's ID is queued for deletion.
            If changeAction <> System.Data.Linq.ChangeAction.Insert Then
                Dim lContext As TorriTixDataContext = pContext
                ' FirstOrDefault takes a single match, so each submit removes at most one
                ' attachment; when none is found, nothing is queued.
                Dim ja As tbl_JournalAttachment = lContext.tbl_JournalAttachments.FirstOrDefault(Function(a) a.col_JournalAttachmentTypeID = 145 AndAlso a.col_RefID = Me.col_ID)
                If ja IsNot Nothing Then
                    lContext.tbl_JournalAttachments.DeleteOnSubmit(ja)
                End If
            End If
        End If

    End Sub


    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' LINQ to SQL calls this during SubmitChanges. Each insert or update overwrites col_UserID
    ''' with the current user and col_RDate with the current time before validating. As a result,
    ''' col_RDate records the last save while col_WrittenDate keeps its earlier value.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            col_UserID = Security.User.UserId
            col_RDate = Now
            Me.Validate()
            Me.ThrowExceptionOnValidationError()
        End If
    End Sub


    ''' <summary>
    ''' The constructor runs this, so a new note starts with its written date set to the time the
    ''' object was created.
    ''' </summary>
    Private Sub OnCreated()
        col_WrittenDate = Now
    End Sub

    Public Sub New()
        MyBase.New()
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_Hospitalise = CType(Nothing, EntityRef(Of tbl_Hospitalise))
        OnCreated()
    End Sub

    ''' <summary>
    ''' The database generates this identity key, and AutoSync.OnInsert copies it back after the
    ''' insert; the attachment built in ContextSubmitted relies on that value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_HospitaliseID", DbType:="Int NOT NULL")>
    Public Property col_HospitaliseID() As Integer
        Get
            Return Me._col_HospitaliseID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_HospitaliseID = value) Then
                ' While the hospitalise reference is loaded or assigned, this key cannot be
                ' changed here; set tbl_Hospitalise instead.
                If Me._tbl_Hospitalise.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_HospitaliseID = value
                Me.SendPropertyChanged("col_HospitaliseID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If Not (Me._col_RDate = value) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WrittenDate", DbType:="DateTime NOT NULL")>
    Public Property col_WrittenDate() As Date
        Get
            Return Me._col_WrittenDate
        End Get
        Set(ByVal value As Date)
            If Not (Me._col_WrittenDate = value) Then
                Me.SendPropertyChanging()
                Me._col_WrittenDate = value
                Me.SendPropertyChanged("col_WrittenDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The tbl_User association is tied to this key, not to col_UserID; col_UserID holds whoever
    ''' last saved the note.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")>
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_ResponsibleUserID = value) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Text", DbType:="NVarChar(MAX)")>
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_Text, value) Then
                Me.SendPropertyChanging()
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_UserID = value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set the responsible user through this property. It moves the note between the users'
    ''' tbl_HospitaliseDailyNotes collections and copies the user's col_ID into
    ''' col_ResponsibleUserID, or 0 for Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_HospitaliseDailyNote", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_User.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_HospitaliseDailyNotes.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseDailyNotes.Add(Me)
                    Me._col_ResponsibleUserID = value.col_ID
                Else
                    Me._col_ResponsibleUserID = 0
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Hospitalise_tbl_HospitaliseDailyNote", Storage:="_tbl_Hospitalise", ThisKey:="col_HospitaliseID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Hospitalise() As tbl_Hospitalise
        Get
            Return Me._tbl_Hospitalise.Entity
        End Get
        Set(ByVal value As tbl_Hospitalise)
            ' Assigning a hospitalise with col_ID 12 removes the note from the previous
            ' hospitalise's notes, adds it to hospitalise 12's notes and sets col_HospitaliseID to
            ' 12. The journal used by the save hooks above comes from this reference.
            Dim previousValue As tbl_Hospitalise = Me._tbl_Hospitalise.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_Hospitalise.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_Hospitalise.Entity = Nothing
                    previousValue.tbl_HospitaliseDailyNotes.Remove(Me)
                End If
                Me._tbl_Hospitalise.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseDailyNotes.Add(Me)
                    Me._col_HospitaliseID = value.col_ID
                Else
                    Me._col_HospitaliseID = 0
                End If
                Me.SendPropertyChanged("tbl_Hospitalise")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raises the event with the one shared args object, which carries an empty property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
