' Maps one row of dbo.tbl_Prescription for LINQ to SQL and adds prescription rules on top of the
' mapped columns. Each column setter raises PropertyChanging and PropertyChanged only when the
' value really changes, so the DataContext tracks just real edits. OnValidate, for an insert or
' update, stamps the current user and a record date, then runs Validate and throws if any error
' was collected. ContextOnSubmit deletes a linked calculation attachment when the prescription is
' deleted and hands every other action to the base class. The journal reference and the
' journal-medicine collection keep both sides of each relation in step.
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Security
Imports Torritix.Common.Resources
Imports Torritix.Common.DevTypes
Imports System.ComponentModel
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Prescription")>
Public Class tbl_Prescription
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_JournalID As Nullable(Of Integer)

    Private _col_UserID As Integer

    Private _col_MonthValid As Nullable(Of Integer)

    Private _col_RDate As Date

    Private _col_ResponsibleUserID As Integer

    Private _col_PrescriptionStatusEnumID As Nullable(Of Integer)

    Private _col_VetRegDiagnosisCode As String

    Private _col_VetRegAdministrationReason As String

    Private _col_HasPhoneFee As Boolean

    Private _col_ValidityValue As Nullable(Of Integer)

    Private _col_ValidityType As Nullable(Of Integer)

    Private _col_FeeApplied As Boolean

    Private _tbl_JournalMedicines As Global.System.Data.Linq.EntitySet(Of tbl_JournalMedicine)

    Private _tbl_Journal As Global.System.Data.Linq.EntityRef(Of tbl_Journal)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance serves every PropertyChanging event, so no object is allocated per
    ''' change. Its empty name means the event names no particular property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Properties Mapped"
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Nullable view of col_RDate. The getter returns Nothing while col_RDate still holds
    ''' Date.MinValue, the default of an unset Date, so a new prescription reads as having no date.
    ''' The setter ignores Nothing, so the date can be replaced but never cleared through this
    ''' property.
    ''' </summary>
    Public Property col_Date() As Date?
        Get
            Return If(col_RDate > Date.MinValue, col_RDate, CType(Nothing, Date?))
        End Get
        Set(value As Date?)
            If value.HasValue Then col_RDate = value
        End Set
    End Property

    ''' <summary>
    ''' Formats col_RDate with the current culture's short date pattern. An unset date is formatted
    ''' as Date.MinValue, not as an empty string.
    ''' </summary>
    Public ReadOnly Property col_RdateFormatted As String
        Get
            Return col_RDate.ToShortDateString
        End Get
    End Property

#End Region

#Region "Validation"

    ''' <summary>
    ''' Collects errors rather than throwing; ThrowExceptionOnValidationError in OnValidate turns
    ''' them into an exception. A ResponsibleUserID of 0 counts as not set. Otherwise the user must
    ''' be flagged as responsible personnel and must have the identifier the country requires. Each
    ''' failed check adds its own entry, so one user can produce two identical errors on
    ''' col_ResponsibleUserID.
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate

        ' Errors from an earlier call must not survive, or a corrected entity would still fail.
        ClearAllErrors()

        If Me.col_ResponsibleUserID = 0 Then
            AddRequiredField(MemberInfo.GetPropertyName(Of tbl_Prescription, Integer)(Function(p) p.col_ResponsibleUserID))
        Else

            ' The lookup uses its own short-lived context, which is disposed here. It is separate
            ' from the context that is submitting this entity.
            Using db = New TorriTixDataContext
                Dim user = db.GetUserById(Me.col_ResponsibleUserID)
                If user.col_IsResponsiblePersonal = 0 Then
                    AddValidationError(ErrorsRes.UserNotAllowedForPrescription, New String() {MemberInfo.GetPropertyName(Of tbl_Prescription, Integer)(Function(p) p.col_ResponsibleUserID)})
                End If
                ' The country code decides which identifier must be present. For "dk" it is
                ' col_VetDepNo. For any other code it is col_PrescriptionIDNo. An empty or missing
                ' value fails in both cases.
                If AppConfig.Settings.Enterprise.CountryCode = "dk" Then
                    If String.IsNullOrEmpty(user.col_VetDepNo) Then
                        AddValidationError(ErrorsRes.UserNotAllowedForPrescription, New String() {MemberInfo.GetPropertyName(Of tbl_Prescription, Integer)(Function(p) p.col_ResponsibleUserID)})
                    End If
                Else
                    If String.IsNullOrEmpty(user.col_PrescriptionIDNo) Then
                        AddValidationError(ErrorsRes.UserNotAllowedForPrescription, New String() {MemberInfo.GetPropertyName(Of tbl_Prescription, Integer)(Function(p) p.col_ResponsibleUserID)})
                    End If
                End If

            End Using

        End If

    End Sub

#End Region

    ''' <summary>
    ''' For a delete, this finds the first journal attachment of type CalculationMedicine whose
    ''' RefID equals this prescription's ID and whose journal matches this prescription's journal.
    ''' That attachment is queued for deletion, and the base method is not called. A prescription
    ''' with no col_JournalID matches no attachment. DirectCast throws if the context is not a
    ''' TorriTixDataContext.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        Dim db = DirectCast(pContext, TorriTixDataContext)
        If changeAction = System.Data.Linq.ChangeAction.Delete Then


            'cascading delete on attachments

            Dim att = (From a In db.tbl_JournalAttachments
                       Where a.col_JournalAttachmentTypeID.HasValue AndAlso
                           a.col_RefID.HasValue AndAlso
                           col_JournalID.HasValue AndAlso
                           ((a.col_JournalAttachmentTypeID.Value = CInt(DevLib.rJournalAttachmentType.CalculationMedicine) AndAlso
                           a.col_RefID.Value = Me.col_ID) AndAlso a.col_JournalID = Me.col_JournalID.Value)).FirstOrDefault

            ' Queued on the same context, so the attachment is removed in the same submit as the
            ' prescription. FirstOrDefault limits this to at most one attachment.
            If att IsNot Nothing Then db.tbl_JournalAttachments.DeleteOnSubmit(att)


        Else
            MyBase.ContextOnSubmit(pContext, changeAction)
        End If
    End Sub

    ''' <summary>
    ''' Insert and update only; a delete skips both the stamping and the validation. col_UserID is
    ''' overwritten on every save with User.UserId, not just on the first insert.
    ''' </summary>
    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then

            col_UserID = User.UserId

            ' If a date was set, col_Date returns col_RDate itself, and the setter skips the equal
            ' value, so nothing changes. If col_RDate is still Date.MinValue, it becomes today's
            ' date at midnight. This also keeps the value inside the SQL datetime range.
            If col_Date.HasValue Then
                col_RDate = col_Date
            Else
                col_RDate = Now.Date
            End If


            ' Validate runs after the stamping, so it sees the final user and date.
            Me.Validate()
            Me.ThrowExceptionOnValidationError()
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        ' The attach and detach callbacks set or clear each medicine's back reference whenever the
        ' set gains or loses an item.
        Me._tbl_JournalMedicines = New Global.System.Data.Linq.EntitySet(Of tbl_JournalMedicine)(AddressOf Me.attach_tbl_JournalMedicines, AddressOf Me.detach_tbl_JournalMedicines)
        Me._tbl_Journal = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_Journal))
    End Sub

    ''' <summary>
    ''' The database generates this identity key. AutoSync.OnInsert copies the generated value back
    ''' into the entity after the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Every column setter follows this order: compare first, raise changing, store, then
            ' raise changed. An equal value raises nothing, so the entity is not marked as
            ' modified.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int")>
    Public Property col_JournalID() As Nullable(Of Integer)
        Get
            Return Me._col_JournalID
        End Get
        Set(value As Nullable(Of Integer))
            ' The key cannot be changed once the journal reference is loaded or assigned, because
            ' key and reference would then disagree. Change the journal through tbl_Journal
            ' instead.
            If (Me._col_JournalID.Equals(value) = False) Then
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MonthValid", DbType:="Int")>
    Public Property col_MonthValid() As Nullable(Of Integer)
        Get
            Return Me._col_MonthValid
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_MonthValid.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MonthValid = value
                Me.SendPropertyChanged("col_MonthValid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored NOT NULL, so an unset Date.MinValue must be replaced before saving; OnValidate does
    ''' this.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(value As Date)
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")>
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(value As Integer)
            If ((Me._col_ResponsibleUserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PrescriptionStatusEnumID", DbType:="Int")>
    Public Property col_PrescriptionStatusEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_PrescriptionStatusEnumID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_PrescriptionStatusEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PrescriptionStatusEnumID = value
                Me.SendPropertyChanged("col_PrescriptionStatusEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check the NVarChar(25) length; the same holds for
    ''' col_VetRegAdministrationReason.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VetRegDiagnosisCode", DbType:="NVarChar(25)")>
    Public Property col_VetRegDiagnosisCode() As String
        Get
            Return Me._col_VetRegDiagnosisCode
        End Get
        Set(value As String)
            If (String.Equals(Me._col_VetRegDiagnosisCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_VetRegDiagnosisCode = value
                Me.SendPropertyChanged("col_VetRegDiagnosisCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VetRegAdministrationReason", DbType:="NVarChar(25)")>
    Public Property col_VetRegAdministrationReason() As String
        Get
            Return Me._col_VetRegAdministrationReason
        End Get
        Set(value As String)
            If (String.Equals(Me._col_VetRegAdministrationReason, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_VetRegAdministrationReason = value
                Me.SendPropertyChanged("col_VetRegAdministrationReason")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_HasPhoneFee", DbType:="Bit NOT NULL")>
    Public Property col_HasPhoneFee() As Boolean
        Get
            Return Me._col_HasPhoneFee
        End Get
        Set(value As Boolean)
            If ((Me._col_HasPhoneFee = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_HasPhoneFee = value
                Me.SendPropertyChanged("col_HasPhoneFee")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValidityValue", DbType:="Int")>
    Public Property col_ValidityValue() As Nullable(Of Integer)
        Get
            Return Me._col_ValidityValue
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_ValidityValue.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ValidityValue = value
                Me.SendPropertyChanged("col_ValidityValue")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValidityType", DbType:="Int")>
    Public Property col_ValidityType() As Nullable(Of Integer)
        Get
            Return Me._col_ValidityType
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_ValidityType.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ValidityType = value
                Me.SendPropertyChanged("col_ValidityType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FeeApplied", DbType:="Bit NOT NULL")>
    Public Property col_FeeApplied() As Boolean
        Get
            Return Me._col_FeeApplied
        End Get
        Set(value As Boolean)
            If ((Me._col_FeeApplied = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_FeeApplied = value
                Me.SendPropertyChanged("col_FeeApplied")
            End If
        End Set
    End Property

    ''' <summary>
    ''' One prescription to many journal medicines, joined on
    ''' tbl_JournalMedicine.col_PrescriptionID. Assign replaces the contents of the existing set
    ''' rather than the set object, so the attach and detach callbacks run for the items.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Prescription_tbl_JournalMedicine", Storage:="_tbl_JournalMedicines", ThisKey:="col_ID", OtherKey:="col_PrescriptionID")>
    Public Property tbl_JournalMedicines() As Global.System.Data.Linq.EntitySet(Of tbl_JournalMedicine)
        Get
            Return Me._tbl_JournalMedicines
        End Get
        Set(value As Global.System.Data.Linq.EntitySet(Of tbl_JournalMedicine))
            Me._tbl_JournalMedicines.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_Prescription", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            ' The body also runs when the value is unchanged but the reference was never loaded.
            ' For example, assigning Nothing to a fresh entity still marks the reference as
            ' assigned and sets the key to Nothing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before the prescription is removed from the old
                    ' journal's collection, so the old journal no longer counts as this
                    ' prescription's journal during that removal.
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_Prescriptions.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Prescriptions.Add(Me)
                    ' Writes the backing field directly. The col_JournalID setter would throw
                    ' here, because the reference has just been assigned.
                    Me._col_JournalID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_JournalID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' Raises nothing when no handler is attached, and always passes the shared empty
        ' arguments.
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            ' Unlike the changing event, this one names the property and allocates new arguments
            ' on each call.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called when a medicine is added to tbl_JournalMedicines. It points that medicine's
    ''' tbl_Prescription at this prescription.
    ''' </summary>
    Private Sub attach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_Prescription = Me
    End Sub

    ''' <summary>
    ''' Called when a medicine leaves the set. It sets that medicine's tbl_Prescription to Nothing.
    ''' </summary>
    Private Sub detach_tbl_JournalMedicines(ByVal entity As tbl_JournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_Prescription = Nothing
    End Sub

End Class
