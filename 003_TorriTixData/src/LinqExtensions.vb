' Two LINQ to SQL entity classes map the tables dbo.tbl_HospitaliseTreatmentWorklist and
' dbo.tbl_InsuranceClaimCertificateExported. Each one keeps its columns in private fields and
' exposes them through properties that raise PropertyChanging before a write and PropertyChanged
' after it, so a DataContext can track changes. Foreign-key IDs and their EntityRef associations
' are kept in step: the association setters update both sides and rewrite the ID field, and an ID
' setter refuses a change once its association is loaded or assigned. The worklist class also
' validates itself, stamps the saving user on insert and update, and touches the parent journal's
' update date on submit. The certificate class can write its stored report bytes out to a PDF
' file.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Common.Resources


<Table(Name:="dbo.tbl_HospitaliseTreatmentWorklist")>
Partial Public Class tbl_HospitaliseTreatmentWorklist
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared args instance with an empty property name serves every PropertyChanging raise, so
    ''' no allocation happens per change; listeners cannot tell from it which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_HospitaliseTreatmentPlanID As Integer
    Private _col_AdministeredByUserID As Nullable(Of Integer)
    Private _col_DatePlanned As Date
    Private _col_DateAdministered As Nullable(Of Date)
    Private _col_IsAdministered As Boolean
    Private _col_Comment As String
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Text As String
    Private _col_JournalTreatmentID As Nullable(Of Integer)
    Private _col_DatePlannedTime As Nullable(Of Date)
    Private _col_UserInstruction As String
    Private _col_CheckedDate As Nullable(Of Date)
    Private _col_DateSkipped As Nullable(Of Date)
    ''' <summary>
    ''' EntityRef fields hold the associated rows. Each one is paired with an ID field above, and
    ''' the setters below keep the pair consistent.
    ''' </summary>
    Private _tbl_HospitaliseTreatmentPlan As EntityRef(Of tbl_HospitaliseTreatmentPlan)
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_JournalTreatment As EntityRef(Of tbl_JournalTreatment)

    ''' <summary>
    ''' Rebuilds the error list from scratch on each call, so an error from a previous run does not
    ''' survive after the data has been fixed.
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()
        ' A row marked administered must name who administered it. For example, col_IsAdministered
        ' = True with col_AdministeredByUserID = Nothing adds the UserRequired error, while False
        ' with Nothing passes.
        If col_IsAdministered And Not col_AdministeredByUserID.HasValue Then
            ' The member name for the error is read from a lambda expression rather than a string
            ' literal, so it follows the property if it is renamed.
            AddValidationError(ErrorsRes.UserRequired, MemberInfo.GetPropertyName(Function(w As tbl_HospitaliseMedicineWorklist) w.col_AdministeredByUserID))
        End If
    End Sub


    ''' <summary>
    ''' The submit hook ignores changeAction, so inserts, updates and deletes of a worklist row all
    ''' touch the journal.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        ' Walks worklist → treatment plan → hospitalise → journal and sets the journal's col_UDate
        ' to the local time. All three links must be available at submit time, or the navigation
        ' throws a NullReferenceException.
        Me.tbl_HospitaliseTreatmentPlan.tbl_Hospitalise.tbl_Journal.col_UDate = Now
    End Sub

    ''' <summary>
    ''' Integer identity for the base class, taken from the database-generated key.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function


    ''' <summary>
    ''' Inserts and updates are the only actions handled here; deletes pass through with no user
    ''' stamp and no validation.
    ''' </summary>
    Private Sub OnValidate(ByVal action As ChangeAction)
        If action = ChangeAction.Insert Or action = ChangeAction.Update Then
            ' Records the current security user as col_UserID before validating. This is separate
            ' from col_AdministeredByUserID, which Validate checks.
            Me.col_UserID = Security.User.UserId
            Validate()
            ' Validation errors collected by Validate are handed to the base class at this point,
            ' so that a bad row stops during submit instead of reaching the database.
            ThrowExceptionOnValidationError()
        End If
    End Sub

    ''' <summary>
    ''' The EntityRef fields start as default structures with no loaded or assigned value. That
    ''' leaves the ID setters free to change the keys until an association is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_HospitaliseTreatmentPlan = CType(Nothing, EntityRef(Of tbl_HospitaliseTreatmentPlan))
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_JournalTreatment = CType(Nothing, EntityRef(Of tbl_JournalTreatment))
    End Sub

    ''' <summary>
    ''' Identity primary key. AutoSync.OnInsert copies the generated value back into _col_ID after
    ''' an insert, so the value is 0 until the row is submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' A write only counts as a change when the value differs. Setting the same value
            ' raises no events, and the change tracker does not mark the row dirty.
            If ((Me._col_ID = value) = False) Then
                ' PropertyChanging has to fire before the field is written, so that a tracker
                ' listening to it can snapshot the original value.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_HospitaliseTreatmentPlanID", DbType:="Int NOT NULL")>
    Public Property col_HospitaliseTreatmentPlanID() As Integer
        Get
            Return Me._col_HospitaliseTreatmentPlanID
        End Get
        Set(ByVal value As Integer)
            ' Same change pattern as col_ID, with a foreign-key guard added.
            If ((Me._col_HospitaliseTreatmentPlanID = value) = False) Then
                ' Once a plan entity is loaded or assigned, the raw ID cannot be changed, because
                ' it would disagree with the entity. Assign tbl_HospitaliseTreatmentPlan instead,
                ' which rewrites this field itself.
                If Me._tbl_HospitaliseTreatmentPlan.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_HospitaliseTreatmentPlanID = value
                Me.SendPropertyChanged("col_HospitaliseTreatmentPlanID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AdministeredByUserID", DbType:="Int")>
    Public Property col_AdministeredByUserID() As Nullable(Of Integer)
        Get
            Return Me._col_AdministeredByUserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable values are compared with Equals, so Nothing to Nothing counts as no change
            ' and Nothing to 3 counts as a change.
            If (Me._col_AdministeredByUserID.Equals(value) = False) Then
                ' This ID is the key behind the tbl_User association, so that reference guards it,
                ' not a separate administering-user reference.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AdministeredByUserID = value
                Me.SendPropertyChanged("col_AdministeredByUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DatePlanned", DbType:="DateTime NOT NULL")>
    Public Property col_DatePlanned() As Date
        Get
            Return Me._col_DatePlanned
        End Get
        Set(ByVal value As Date)
            If ((Me._col_DatePlanned = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DatePlanned = value
                Me.SendPropertyChanged("col_DatePlanned")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DateAdministered", DbType:="DateTime")>
    Public Property col_DateAdministered() As Nullable(Of Date)
        Get
            Return Me._col_DateAdministered
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_DateAdministered.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DateAdministered = value
                Me.SendPropertyChanged("col_DateAdministered")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsAdministered", DbType:="Bit NOT NULL")>
    Public Property col_IsAdministered() As Boolean
        Get
            Return Me._col_IsAdministered
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsAdministered = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsAdministered = value
                Me.SendPropertyChanged("col_IsAdministered")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overwritten with the current user in OnValidate on every insert and update, so a value set
    ''' here before submit does not persist.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Text", DbType:="NVarChar(1000)")>
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Text, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded by the tbl_JournalTreatment reference in the same way as the other foreign-key IDs.
    ''' </summary>
    <Column(Storage:="_col_JournalTreatmentID", DbType:="Int")>
    Public Property col_JournalTreatmentID() As Nullable(Of Integer)
        Get
            Return Me._col_JournalTreatmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_JournalTreatmentID.Equals(value) = False) Then
                If Me._tbl_JournalTreatment.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalTreatmentID = value
                Me.SendPropertyChanged("col_JournalTreatmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DatePlannedTime", DbType:="DateTime")>
    Public Property col_DatePlannedTime() As Nullable(Of Date)
        Get
            Return Me._col_DatePlannedTime
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_DatePlannedTime.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DatePlannedTime = value
                Me.SendPropertyChanged("col_DatePlannedTime")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserInstruction", DbType:="NVarChar(MAX)")>
    Public Property col_UserInstruction() As String
        Get
            Return Me._col_UserInstruction
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_UserInstruction, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserInstruction = value
                Me.SendPropertyChanged("col_UserInstruction")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CheckedDate", DbType:="DateTime")>
    Public Property col_CheckedDate() As Nullable(Of Date)
        Get
            Return Me._col_CheckedDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_CheckedDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CheckedDate = value
                Me.SendPropertyChanged("col_CheckedDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DateSkipped", DbType:="DateTime")>
    Public Property col_DateSkipped() As Nullable(Of Date)
        Get
            Return Me._col_DateSkipped
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_DateSkipped.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DateSkipped = value
                Me.SendPropertyChanged("col_DateSkipped")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Many-to-one link to the treatment plan through col_HospitaliseTreatmentPlanID. The setter
    ''' updates this row and the plan's tbl_HospitaliseTreatmentWorklists collection together.
    ''' </summary>
    <Association(Name:="tbl_HospitaliseTreatmentPlan_tbl_HospitaliseTreatmentWorklist", Storage:="_tbl_HospitaliseTreatmentPlan", ThisKey:="col_HospitaliseTreatmentPlanID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_HospitaliseTreatmentPlan() As tbl_HospitaliseTreatmentPlan
        Get
            Return Me._tbl_HospitaliseTreatmentPlan.Entity
        End Get
        Set(ByVal value As tbl_HospitaliseTreatmentPlan)
            Dim previousValue As tbl_HospitaliseTreatmentPlan = Me._tbl_HospitaliseTreatmentPlan.Entity
            ' The second test lets an assignment proceed even when the value equals the current
            ' one, as long as the reference was never loaded or assigned. Assigning Nothing to an
            ' untouched reference therefore still marks it as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_HospitaliseTreatmentPlan.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The entity is cleared before the row is removed from the old plan's
                    ' collection. If that removal comes back into this setter with Nothing,
                    ' previousValue is then Nothing, the reference counts as assigned, and the
                    ' guard above stops it.
                    Me._tbl_HospitaliseTreatmentPlan.Entity = Nothing
                    previousValue.tbl_HospitaliseTreatmentWorklists.Remove(Me)
                End If
                Me._tbl_HospitaliseTreatmentPlan.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseTreatmentWorklists.Add(Me)
                    ' The key field is written directly, not through
                    ' col_HospitaliseTreatmentPlanID, which would throw now that the reference has
                    ' a value. Example: assigning a plan with col_ID 12 sets the field to 12.
                    Me._col_HospitaliseTreatmentPlanID = value.col_ID
                Else
                    ' Clearing the plan sets the non-nullable key to 0, not Nothing.
                    Me._col_HospitaliseTreatmentPlanID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_HospitaliseTreatmentPlan")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Despite its name, this association is keyed on col_AdministeredByUserID. Assigning a user
    ''' here sets who administered the treatment and leaves col_UserID untouched.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_HospitaliseTreatmentWorklist", Storage:="_tbl_User", ThisKey:="col_AdministeredByUserID", OtherKey:="col_ID", IsForeignKey:=True)>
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
                    previousValue.tbl_HospitaliseTreatmentWorklists.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseTreatmentWorklists.Add(Me)
                    Me._col_AdministeredByUserID = value.col_ID
                Else
                    ' Clearing the user resets the nullable administering-user key to Nothing,
                    ' which Validate then rejects if col_IsAdministered is True.
                    Me._col_AdministeredByUserID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional link to a journal treatment. Clearing it sets col_JournalTreatmentID back to
    ''' Nothing.
    ''' </summary>
    <Association(Name:="tbl_JournalTreatment_tbl_HospitaliseTreatmentWorklist", Storage:="_tbl_JournalTreatment", ThisKey:="col_JournalTreatmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_JournalTreatment() As tbl_JournalTreatment
        Get
            Return Me._tbl_JournalTreatment.Entity
        End Get
        Set(ByVal value As tbl_JournalTreatment)
            Dim previousValue As tbl_JournalTreatment = Me._tbl_JournalTreatment.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_JournalTreatment.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_JournalTreatment.Entity = Nothing
                    previousValue.tbl_HospitaliseTreatmentWorklists.Remove(Me)
                End If
                Me._tbl_JournalTreatment.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseTreatmentWorklists.Add(Me)
                    Me._col_JournalTreatmentID = value.col_ID
                Else
                    Me._col_JournalTreatmentID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_JournalTreatment")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises PropertyChanging only when handlers are attached. It always passes the shared
    ''' empty-name args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds a new args object each time so that the property name reaches listeners. Nothing is
    ''' raised when there are no handlers.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Maps exported insurance claim certificates. A certificate row links one journal, one bill and
''' one journal attachment, and stores the exported report bytes.
''' </summary>
<Table(Name:="dbo.tbl_InsuranceClaimCertificateExported")>
Public Class tbl_InsuranceClaimCertificateExported
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_CertificateNo As String
    Private _col_JournalId As Integer
    Private _col_BillId As Integer
    Private _col_ExportedReport As Binary
    Private _col_JournalAttachmentID As Integer
    Private _tbl_JournalAttachment As EntityRef(Of tbl_JournalAttachment)
    Private _tbl_Bill As EntityRef(Of tbl_Bill)
    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    ''' <summary>
    ''' Always returns 0. This row's key is the string col_CertificateNo, so it has no integer ID to
    ''' report.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Produces a fresh unique path from the system temp folder and delegates to the overload. That
    ''' overload appends .pdf, so the file written is not the temp file that was deleted.
    ''' </summary>
    Public Function WriteExportedReportToTempFile() As System.IO.FileInfo
        Dim tFileName As String
        ' GetTempFileName creates an empty file to reserve the name.
        tFileName = My.Computer.FileSystem.GetTempFileName()
        ' Only the name is needed, so the empty file is removed again.
        My.Computer.FileSystem.DeleteFile(tFileName)
        Return WriteExportedReportToTempFile(tFileName)
    End Function

    ''' <summary>
    ''' Writes the whole report into pFileName, creating or overwriting the file, and returns a
    ''' FileInfo for the final path. col_ExportedReport must hold data; a Nothing value throws.
    ''' </summary>
    Public Function WriteExportedReportToTempFile(ByVal pFileName As String) As System.IO.FileInfo
        ' The extension check ignores case. For example, "a.PDF" is kept as it is, while "a.tmp"
        ' becomes "a.tmp.pdf".
        If Not StringHelper.EndsWith(pFileName.ToLower, ".pdf") Then pFileName &= ".pdf"
        Dim pfi As New System.IO.FileInfo(pFileName)
        ' Append is False, so an existing file at that path is replaced rather than extended.
        My.Computer.FileSystem.WriteAllBytes(pFileName, Me.col_ExportedReport.ToArray, False)
        Return pfi
    End Function

    Public Sub New()
        MyBase.New()
        Me._tbl_JournalAttachment = CType(Nothing, EntityRef(Of tbl_JournalAttachment))
        Me._tbl_Bill = CType(Nothing, EntityRef(Of tbl_Bill))
        Me._tbl_Journal = CType(Nothing, EntityRef(Of tbl_Journal))
    End Sub

    ''' <summary>
    ''' String primary key that the database does not generate. It must be set before insert, and
    ''' CanBeNull:=False rejects Nothing.
    ''' </summary>
    <Column(Storage:="_col_CertificateNo", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property col_CertificateNo() As String
        Get
            Return Me._col_CertificateNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_CertificateNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CertificateNo = value
                Me.SendPropertyChanged("col_CertificateNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Journal foreign key. It follows the same guard as the IDs above: it cannot be changed once
    ''' tbl_Journal is loaded or assigned.
    ''' </summary>
    <Column(Storage:="_col_JournalId", DbType:="Int NOT NULL")>
    Public Property col_JournalId() As Integer
        Get
            Return Me._col_JournalId
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_JournalId = value) = False) Then
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalId = value
                Me.SendPropertyChanged("col_JournalId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bill foreign key, guarded by the tbl_Bill reference.
    ''' </summary>
    <Column(Storage:="_col_BillId", DbType:="Int NOT NULL")>
    Public Property col_BillId() As Integer
        Get
            Return Me._col_BillId
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_BillId = value) = False) Then
                If Me._tbl_Bill.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_BillId = value
                Me.SendPropertyChanged("col_BillId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Image column holding the report bytes. UpdateCheck.Never leaves it out of the optimistic
    ''' concurrency comparison on update, so a large blob does not enter the WHERE clause.
    ''' </summary>
    <Column(Storage:="_col_ExportedReport", DbType:="Image NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ExportedReport() As Binary
        Get
            Return Me._col_ExportedReport
        End Get
        Set(ByVal value As Binary)
            ' Object.Equals compares the current Binary with the new one to decide whether a
            ' change event is raised.
            If (Object.Equals(Me._col_ExportedReport, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExportedReport = value
                Me.SendPropertyChanged("col_ExportedReport")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Attachment foreign key, guarded by the tbl_JournalAttachment reference.
    ''' </summary>
    <Column(Storage:="_col_JournalAttachmentID", DbType:="Int NOT NULL")>
    Public Property col_JournalAttachmentID() As Integer
        Get
            Return Me._col_JournalAttachmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_JournalAttachmentID = value) = False) Then
                If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalAttachmentID = value
                Me.SendPropertyChanged("col_JournalAttachmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same two-sided update as the worklist associations. The row moves between attachments'
    ''' tbl_InsuranceClaimCertificateExporteds collections, and col_JournalAttachmentID is written
    ''' directly.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachment_tbl_InsuranceClaimCertificateExported", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_JournalAttachment() As tbl_JournalAttachment
        Get
            Return Me._tbl_JournalAttachment.Entity
        End Get
        Set(ByVal value As tbl_JournalAttachment)
            Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_JournalAttachment.Entity = Nothing
                    previousValue.tbl_InsuranceClaimCertificateExporteds.Remove(Me)
                End If
                Me._tbl_JournalAttachment.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InsuranceClaimCertificateExporteds.Add(Me)
                    Me._col_JournalAttachmentID = value.col_ID
                Else
                    ' A cleared attachment leaves the non-nullable key at 0.
                    Me._col_JournalAttachmentID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_JournalAttachment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bill association on col_BillId. Assigning a bill with col_ID 7 sets the key to 7, and
    ''' Nothing sets it to 0.
    ''' </summary>
    <Association(Name:="tbl_Bill_tbl_InsuranceClaimCertificateExported", Storage:="_tbl_Bill", ThisKey:="col_BillId", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Bill() As tbl_Bill
        Get
            Return Me._tbl_Bill.Entity
        End Get
        Set(ByVal value As tbl_Bill)
            Dim previousValue As tbl_Bill = Me._tbl_Bill.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Bill.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Bill.Entity = Nothing
                    previousValue.tbl_InsuranceClaimCertificateExporteds.Remove(Me)
                End If
                Me._tbl_Bill.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InsuranceClaimCertificateExporteds.Add(Me)
                    Me._col_BillId = value.col_ID
                Else
                    Me._col_BillId = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Bill")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Journal association on col_JournalId. It updates the journal's certificate collection and
    ''' the key together.
    ''' </summary>
    <Association(Name:="tbl_Journal_tbl_InsuranceClaimCertificateExported", Storage:="_tbl_Journal", ThisKey:="col_JournalId", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(ByVal value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_InsuranceClaimCertificateExporteds.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InsuranceClaimCertificateExporteds.Add(Me)
                    Me._col_JournalId = value.col_ID
                Else
                    Me._col_JournalId = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' As in the worklist class, PropertyChanging carries no property name and is raised only when
    ''' someone is listening.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates named PropertyChanged args per call, and only when handlers exist.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
