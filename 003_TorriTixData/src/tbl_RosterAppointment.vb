' Maps one row of dbo.tbl_RosterAppointments to an object that LINQ to SQL can track, load and
' save, with every mapped column raising change notifications through one set of setter helpers.
' The EntityBase overrides OnSaving and ContextOnSubmit stamp the user, times and delete flag
' according to the change action. Scheduler grouping is handled in two steps: changing
' col_EmployeeID or col_FunctionID on a leave or training appointment first records a group in
' BelongsToOppositeGroup, and ContextOnSubmit later reads that group on an update to clear one of
' the two columns. Child rows are held in EntitySets whose attach and detach callbacks keep each
' child's back reference in step, while the price journal parent is linked through
' col_OneTimeChargePrice acting as a foreign key.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.Common
Imports Torritix.Common.DevTypes
Imports Torritix.Security

<Table(Name:="dbo.tbl_RosterAppointments")>
Public Class tbl_RosterAppointment
    Inherits EntityBase

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Not a mapped column, so it is never stored and starts as NotSet on every new or loaded
    ''' instance. The two Changing hooks set it and ContextOnSubmit reads it. Nothing in this class
    ''' resets it, so once set it stays set for the life of the object.
    ''' </summary>
    Private m_BelongsToOppositeGroup As GroupByEnum = GroupByEnum.NotSet
    ''' <summary>
    ''' Plain in-memory flag with no Column attribute. Apart from its property, nothing in this
    ''' class reads or writes it.
    ''' </summary>
    Private m_IsValidated As Boolean = False

    ''' <summary>
    ''' The backing fields are named in each Column attribute's Storage, so LINQ to SQL writes them
    ''' directly when it loads a row. Loading therefore skips the setters, their change hooks and
    ''' their notifications.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_Type As Integer
    Private _col_StartDate As Date
    Private _col_EndDate As Date
    Private _col_AllDay As Boolean
    Private _col_Subject As String
    Private _col_Location As String
    Private _col_Description As String
    Private _col_Status As Integer
    Private _col_Label As Integer
    Private _col_ResourceID As System.Nullable(Of Integer)
    Private _col_ReminderInfo As String
    Private _col_RecurrenceInfo As String
    Private _col_AppointmentTypeID As Integer
    Private _col_EmployeeID As String
    Private _col_FunctionID As String
    Private _col_LinkedAppointments As String
    Private _col_CustomerID As System.Nullable(Of Integer)
    Private _col_AnimalID As String
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_RecurrenceStart As System.Nullable(Of Date)
    Private _col_RecurrenceEnd As System.Nullable(Of Date)
    Private _col_SmsIsSent As Boolean
    Private _col_VisitEnded As System.Nullable(Of Boolean)
    Private _col_LastUpdateDate As Date
    Private _col_CreatedByID As Integer
    Private _col_Date As Date
    Private _col_Deleted As Boolean
    ''' <summary>
    ''' Holds the value of a plain column and also acts as the foreign key to
    ''' tbl_PriceJournal.col_ID. The tbl_PriceJournal setter keeps it equal to the parent's key.
    ''' </summary>
    Private _col_OneTimeChargePrice As System.Nullable(Of Integer)
    Private _col_PricePercentage As System.Nullable(Of Decimal)
    ''' <summary>
    ''' Each child collection is created in the constructor with attach and detach callbacks, and
    ''' the association properties below hand out these same instances.
    ''' </summary>
    Private _tbl_AppointmentVisits As EntitySet(Of tbl_AppointmentVisit)
    Private _tbl_RosterAppointmentsChangelogs As EntitySet(Of tbl_RosterAppointmentsChangelog)
    Private _tbl_BillSubs As EntitySet(Of tbl_BillSub)
    Private _tbl_MailMergeCustomerSearches As EntitySet(Of tbl_MailMergeCustomerSearch)
    Private _tbl_Referrals As EntitySet(Of tbl_Referral)
    Private _tbl_Journals As EntitySet(Of tbl_Journal)
    ''' <summary>
    ''' Single-parent reference for the price journal. Until it is loaded or assigned,
    ''' HasLoadedOrAssignedValue is False, and both the key setter and the reference setter depend
    ''' on that.
    ''' </summary>
    Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)

    ''' <summary>
    ''' Auto-property with no Column attribute, so it is neither saved nor loaded and raises no
    ''' change notifications.
    ''' </summary>
    Public Property col_SMSText As String
    ''' <summary>
    ''' Returns the identity value, which is 0 on a new instance until the insert completes and
    ''' AutoSync copies the generated key back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#Region " Audit Properties "

    ''' <summary>
    ''' Stamps audit columns before the base class runs, so the base sees the final values. Insert
    ''' sets creator, user and both timestamps. Update refreshes the user and the last update time.
    ''' Delete also refreshes them and sets col_Deleted. Any other action only gets col_UserID.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As ChangeAction)
        ' Runs for every action, including ones no case matches. Because the setter compares
        ' values first, an unchanged user ID raises no notification.
        col_UserID = User.UserId
        Select Case pChangeAction
            Case ChangeAction.Insert
                col_CreatedByID = User.UserId
                col_UserID = col_CreatedByID
                ' One server time reading is used for both col_Date and col_LastUpdateDate, so a
                ' new row starts with the two equal. Two separate calls could differ by a few
                ' milliseconds.
                col_Date = Torritix.AppConfig.Utility.GetServerTime()
                col_LastUpdateDate = col_Date
            Case ChangeAction.Update
                col_LastUpdateDate = Torritix.AppConfig.Utility.GetServerTime()
                col_UserID = User.UserId
            Case ChangeAction.Delete
                col_UserID = User.UserId
                col_LastUpdateDate = Torritix.AppConfig.Utility.GetServerTime()
                col_Deleted = True
        End Select
        MyBase.OnSaving(pChangeAction)
    End Sub
    ''' <summary>
    ''' On an update, clears one of the two grouping columns according to BelongsToOppositeGroup:
    ''' Employee clears col_FunctionID and Function clears col_EmployeeID, while NotSet leaves both
    ''' alone. Example: a leave appointment holds FunctionID "F1", and assigning col_EmployeeID
    ''' marks the group Function, so the next update submit sets col_EmployeeID to Nothing. Inserts
    ''' only stamp the user, and deletes do nothing here before calling the base.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, changeAction As ChangeAction)
        Select Case changeAction
            Case ChangeAction.Update
                col_UserID = User.UserId
                If Me.BelongsToOppositeGroup = GroupByEnum.Employee Then
                    ' Goes through the setter, so the FunctionID Changing hook runs again and may
                    ' re-mark the group. Since col_EmployeeID is still set, it marks the value
                    ' this branch already had.
                    col_FunctionID = Nothing
                ElseIf Me.BelongsToOppositeGroup = GroupByEnum.Function Then
                    col_EmployeeID = Nothing
                End If
            Case ChangeAction.Insert
                col_UserID = User.UserId
            Case ChangeAction.Delete

        End Select
        ' The context is passed ByRef unchanged, so the base class receives the same reference
        ' this method was given.
        MyBase.ContextOnSubmit(pContext, changeAction)
    End Sub
#End Region

#Region " Custom Properies for Scheduler "

    Public Property BelongsToOppositeGroup As GroupByEnum
        Get
            Return m_BelongsToOppositeGroup
        End Get
        Set(value As GroupByEnum)
            m_BelongsToOppositeGroup = value
        End Set
    End Property

    Public Property IsValidated As Boolean
        Get
            Return m_IsValidated
        End Get
        Set(value As Boolean)
            m_IsValidated = value
        End Set
    End Property

    Private Sub Oncol_EmployeeIDChanging(value As String)
        ' CType accepts any integer, so an ID matching no enum member gives a value that fails
        ' both comparisons below and leaves the group unchanged.
        Dim appType As AppointmentTypes = CType(col_AppointmentTypeID, AppointmentTypes)
        ' Runs before the new employee value is stored, so only the current FunctionID and
        ' appointment type decide the result, and the incoming value is ignored. If the FunctionID
        ' is empty or the type is not leave or training, the flag keeps its previous value.
        If col_FunctionID IsNot Nothing AndAlso ((appType = AppointmentTypes.Employee_Leave) Or (appType = AppointmentTypes.Employee_Training)) Then
            BelongsToOppositeGroup = GroupByEnum.Function
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the employee hook: for leave or training appointments that already carry an
    ''' EmployeeID, a function change marks the group Employee.
    ''' </summary>
    Private Sub Oncol_FunctionIDChanging(value As String)
        Dim appType As AppointmentTypes = CType(col_AppointmentTypeID, AppointmentTypes)
        If col_EmployeeID IsNot Nothing AndAlso ((appType = AppointmentTypes.Employee_Leave) Or (appType = AppointmentTypes.Employee_Training)) Then
            BelongsToOppositeGroup = GroupByEnum.Employee
        End If
    End Sub


#End Region


#Region "Constructor"
    ''' <summary>
    ''' The callbacks passed here run when a child is added to or removed from a set, which keeps
    ''' the child's tbl_RosterAppointment reference matching the collection it sits in.
    ''' </summary>
    Public Sub New()
        Me._tbl_AppointmentVisits = New EntitySet(Of tbl_AppointmentVisit)(AddressOf attach_tbl_AppointmentVisits, AddressOf detach_tbl_AppointmentVisits)
        Me._tbl_RosterAppointmentsChangelogs = New EntitySet(Of tbl_RosterAppointmentsChangelog)(AddressOf attach_tbl_RosterAppointmentsChangelogs, AddressOf detach_tbl_RosterAppointmentsChangelogs)
        Me._tbl_BillSubs = New EntitySet(Of tbl_BillSub)(AddressOf attach_tbl_BillSubs, AddressOf detach_tbl_BillSubs)
        Me._tbl_MailMergeCustomerSearches = New EntitySet(Of tbl_MailMergeCustomerSearch)(AddressOf attach_tbl_MailMergeCustomerSearches, AddressOf detach_tbl_MailMergeCustomerSearches)
        Me._tbl_Referrals = New EntitySet(Of tbl_Referral)(AddressOf attach_tbl_Referrals, AddressOf detach_tbl_Referrals)
        Me._tbl_Journals = New EntitySet(Of tbl_Journal)(AddressOf attach_tbl_Journals, AddressOf detach_tbl_Journals)
        ' EntityRef is a structure, so assigning Nothing resets it to its empty default, with
        ' HasLoadedOrAssignedValue False.
        Me._tbl_PriceJournal = Nothing
    End Sub

#End Region


    ''' <summary>
    ''' Identity primary key set by the database. AutoSync.OnInsert reads it back after an insert,
    ''' which is what GetID and child associations keyed on col_ID rely on.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Every column setter follows this order: compare, raise Changing, store, raise
            ' Changed. An equal value does nothing, so assigning the same value never marks the
            ' entity as modified.
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Type", DbType:="Int NOT NULL")> _
    Public Property col_Type() As Integer
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Type = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Type = value
                Me.SendPropertyChanged("col_Type")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SmallDateTime has minute precision and a narrower range than Date, so seconds are rounded on
    ''' save and out-of-range dates fail at submit.
    ''' </summary>
    <Column(Storage:="_col_StartDate", DbType:="SmallDateTime NOT NULL")> _
    Public Property col_StartDate() As Date
        Get
            Return Me._col_StartDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_StartDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_StartDate = value
                Me.SendPropertyChanged("col_StartDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_EndDate", DbType:="SmallDateTime NOT NULL")> _
    Public Property col_EndDate() As Date
        Get
            Return Me._col_EndDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_EndDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_EndDate = value
                Me.SendPropertyChanged("col_EndDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AllDay", DbType:="Bit NOT NULL")> _
    Public Property col_AllDay() As Boolean
        Get
            Return Me._col_AllDay
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_AllDay = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_AllDay = value
                Me.SendPropertyChanged("col_AllDay")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Subject", DbType:="NVarChar(MAX)")> _
    Public Property col_Subject() As String
        Get
            Return Me._col_Subject
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals treats two Nothing values as equal but Nothing and "" as
            ' different, so switching between them counts as a change.
            If String.Equals(Me._col_Subject, value) = False Then
                Me.SendPropertyChanging()
                Me._col_Subject = value
                Me.SendPropertyChanged("col_Subject")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Location", DbType:="NVarChar(250)")> _
    Public Property col_Location() As String
        Get
            Return Me._col_Location
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_Location, value) = False Then
                Me.SendPropertyChanging()
                Me._col_Location = value
                Me.SendPropertyChanged("col_Location")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Description", DbType:="NVarChar(MAX)")> _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_Description, value) = False Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Status", DbType:="Int NOT NULL")> _
    Public Property col_Status() As Integer
        Get
            Return Me._col_Status
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Status = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Status = value
                Me.SendPropertyChanged("col_Status")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Label", DbType:="Int NOT NULL")> _
    Public Property col_Label() As Integer
        Get
            Return Me._col_Label
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Label = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Label = value
                Me.SendPropertyChanged("col_Label")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResourceID", DbType:="Int")> _
    Public Property col_ResourceID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ResourceID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from any number, so 5 to Nothing, or Nothing to 5, raises notifications.
            If (Me._col_ResourceID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ResourceID = value
                Me.SendPropertyChanged("col_ResourceID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ReminderInfo", DbType:="NVarChar(MAX)")> _
    Public Property col_ReminderInfo() As String
        Get
            Return Me._col_ReminderInfo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_ReminderInfo, value) = False Then
                Me.SendPropertyChanging()
                Me._col_ReminderInfo = value
                Me.SendPropertyChanged("col_ReminderInfo")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RecurrenceInfo", DbType:="NVarChar(MAX)")> _
    Public Property col_RecurrenceInfo() As String
        Get
            Return Me._col_RecurrenceInfo
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_RecurrenceInfo, value) = False Then
                Me.SendPropertyChanging()
                Me._col_RecurrenceInfo = value
                Me.SendPropertyChanged("col_RecurrenceInfo")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AppointmentTypeID", DbType:="Int NOT NULL")> _
    Public Property col_AppointmentTypeID() As Integer
        Get
            Return Me._col_AppointmentTypeID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AppointmentTypeID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_AppointmentTypeID = value
                Me.SendPropertyChanged("col_AppointmentTypeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_EmployeeID", DbType:="NVarChar(MAX)")> _
    Public Property col_EmployeeID() As String
        Get
            Return Me._col_EmployeeID
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_EmployeeID, value) = False Then
                ' Called before SendPropertyChanging and before the field changes, so the hook
                ' sees the old EmployeeID and the current FunctionID.
                Me.Oncol_EmployeeIDChanging(value)
                Me.SendPropertyChanging()
                Me._col_EmployeeID = value
                Me.SendPropertyChanged("col_EmployeeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_FunctionID", DbType:="NVarChar(MAX)")> _
    Public Property col_FunctionID() As String
        Get
            Return Me._col_FunctionID
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_FunctionID, value) = False Then
                ' Same placement as in col_EmployeeID: the hook sees the previous FunctionID and
                ' the current EmployeeID.
                Me.Oncol_FunctionIDChanging(value)
                Me.SendPropertyChanging()
                Me._col_FunctionID = value
                Me.SendPropertyChanged("col_FunctionID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LinkedAppointments", DbType:="NVarChar(MAX)")> _
    Public Property col_LinkedAppointments() As String
        Get
            Return Me._col_LinkedAppointments
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_LinkedAppointments, value) = False Then
                Me.SendPropertyChanging()
                Me._col_LinkedAppointments = value
                Me.SendPropertyChanged("col_LinkedAppointments")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int")> _
    Public Property col_CustomerID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_CustomerID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalID", DbType:="NVarChar(MAX)")> _
    Public Property col_AnimalID() As String
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_AnimalID, value) = False Then
                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overwritten by OnSaving and ContextOnSubmit with the current user's ID, so a value set by
    ''' hand before saving does not survive.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RecurrenceStart", DbType:="SmallDateTime")> _
    Public Property col_RecurrenceStart() As System.Nullable(Of Date)
        Get
            Return Me._col_RecurrenceStart
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_RecurrenceStart.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RecurrenceStart = value
                Me.SendPropertyChanged("col_RecurrenceStart")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RecurrenceEnd", DbType:="SmallDateTime")> _
    Public Property col_RecurrenceEnd() As System.Nullable(Of Date)
        Get
            Return Me._col_RecurrenceEnd
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_RecurrenceEnd.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RecurrenceEnd = value
                Me.SendPropertyChanged("col_RecurrenceEnd")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SmsIsSent", DbType:="Bit NOT NULL")> _
    Public Property col_SmsIsSent() As Boolean
        Get
            Return Me._col_SmsIsSent
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_SmsIsSent = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_SmsIsSent = value
                Me.SendPropertyChanged("col_SmsIsSent")
            End If
        End Set
    End Property

    <Column(Storage:="_col_VisitEnded", DbType:="Bit")> _
    Public Property col_VisitEnded() As System.Nullable(Of Boolean)
        Get
            Return Me._col_VisitEnded
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_VisitEnded.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_VisitEnded = value
                Me.SendPropertyChanged("col_VisitEnded")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime rather than SmallDateTime, so the server time written by OnSaving keeps its
    ''' seconds.
    ''' </summary>
    <Column(Storage:="_col_LastUpdateDate", DbType:="DateTime NOT NULL")> _
    Public Property col_LastUpdateDate() As Date
        Get
            Return Me._col_LastUpdateDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_LastUpdateDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_LastUpdateDate = value
                Me.SendPropertyChanged("col_LastUpdateDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CreatedByID", DbType:="Int NOT NULL")> _
    Public Property col_CreatedByID() As Integer
        Get
            Return Me._col_CreatedByID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CreatedByID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_CreatedByID = value
                Me.SendPropertyChanged("col_CreatedByID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Date = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OnSaving sets this to True when the change action is Delete.
    ''' </summary>
    <Column(Storage:="_col_Deleted", DbType:="Bit NOT NULL")> _
    Public Property col_Deleted() As Boolean
        Get
            Return Me._col_Deleted
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_Deleted = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Deleted = value
                Me.SendPropertyChanged("col_Deleted")
            End If
        End Set
    End Property

    <Column(Storage:="_col_OneTimeChargePrice", DbType:="Int")> _
    Public Property col_OneTimeChargePrice() As System.Nullable(Of Integer)
        Get
            Return Me._col_OneTimeChargePrice
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_OneTimeChargePrice.Equals(value) = False) Then
                ' Once the price journal reference has been loaded or assigned, changing the raw
                ' key throws, even when setting it to Nothing. In that case change the link
                ' through tbl_PriceJournal, which updates both the reference and the key together.
                If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_OneTimeChargePrice = value
                Me.SendPropertyChanged("col_OneTimeChargePrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(5,2) keeps two places after the point and three before it, so 12.5 is stored as
    ''' 12.50 and values of 1000 or more fail at the database.
    ''' </summary>
    <Column(Storage:="_col_PricePercentage", DbType:="Decimal(5,2)")> _
    Public Property col_PricePercentage() As System.Nullable(Of Decimal)
        Get
            Return Me._col_PricePercentage
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_PricePercentage.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PricePercentage = value
                Me.SendPropertyChanged("col_PricePercentage")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each set association joins this row's col_ID to the child column named in OtherKey, and the
    ''' getter always returns the instance created in the constructor.
    ''' </summary>
    <Association(Name:="tbl_RosterAppointment_tbl_AppointmentVisit", Storage:="_tbl_AppointmentVisits", ThisKey:="col_ID", OtherKey:="col_AppointmentID")> _
    Public Property tbl_AppointmentVisits() As EntitySet(Of tbl_AppointmentVisit)
        Get
            Return Me._tbl_AppointmentVisits
        End Get
        Set(ByVal value As EntitySet(Of tbl_AppointmentVisit))
            ' Assign loads the given entries into the existing set rather than replacing the
            ' field, so the attach and detach callbacks stay wired.
            Me._tbl_AppointmentVisits.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_RosterAppointment_tbl_RosterAppointmentsChangelog", Storage:="_tbl_RosterAppointmentsChangelogs", ThisKey:="col_ID", OtherKey:="col_AppointmentRowID")> _
    Public Property tbl_RosterAppointmentsChangelogs() As EntitySet(Of tbl_RosterAppointmentsChangelog)
        Get
            Return Me._tbl_RosterAppointmentsChangelogs
        End Get
        Set(ByVal value As EntitySet(Of tbl_RosterAppointmentsChangelog))
            Me._tbl_RosterAppointmentsChangelogs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Here the child column named col_AppliedEOCRate is the one that holds this appointment's
    ''' col_ID.
    ''' </summary>
    <Association(Name:="tbl_RosterAppointment_tbl_BillSub", Storage:="_tbl_BillSubs", ThisKey:="col_ID", OtherKey:="col_AppliedEOCRate")> _
    Public Property tbl_BillSubs() As EntitySet(Of tbl_BillSub)
        Get
            Return Me._tbl_BillSubs
        End Get
        Set(ByVal value As EntitySet(Of tbl_BillSub))
            Me._tbl_BillSubs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_RosterAppointment_tbl_MailMergeCustomerSearch", Storage:="_tbl_MailMergeCustomerSearches", ThisKey:="col_ID", OtherKey:="col_RosterAppointmentID")> _
    Public Property tbl_MailMergeCustomerSearches() As EntitySet(Of tbl_MailMergeCustomerSearch)
        Get
            Return Me._tbl_MailMergeCustomerSearches
        End Get
        Set(ByVal value As EntitySet(Of tbl_MailMergeCustomerSearch))
            Me._tbl_MailMergeCustomerSearches.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_RosterAppointment_tbl_Referral", Storage:="_tbl_Referrals", ThisKey:="col_ID", OtherKey:="col_RosterAppointmentID")> _
    Public Property tbl_Referrals() As EntitySet(Of tbl_Referral)
        Get
            Return Me._tbl_Referrals
        End Get
        Set(ByVal value As EntitySet(Of tbl_Referral))
            Me._tbl_Referrals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Joined through the journal's col_ActiveEOCRateID, which holds this appointment's col_ID.
    ''' </summary>
    <Association(Name:="tbl_RosterAppointment_tbl_Journal", Storage:="_tbl_Journals", ThisKey:="col_ID", OtherKey:="col_ActiveEOCRateID")> _
    Public Property tbl_Journals() As EntitySet(Of tbl_Journal)
        Get
            Return Me._tbl_Journals
        End Get
        Set(ByVal value As EntitySet(Of tbl_Journal))
            Me._tbl_Journals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' IsForeignKey marks this side as the key holder: col_OneTimeChargePrice references
    ''' tbl_PriceJournal.col_ID.
    ''' </summary>
    <Association(Name:="tbl_PriceJournal_tbl_RosterAppointment", Storage:="_tbl_PriceJournal", ThisKey:="col_OneTimeChargePrice", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_PriceJournal() As tbl_PriceJournal
        Get
            Return Me._tbl_PriceJournal.Entity
        End Get
        Set(ByVal value As tbl_PriceJournal)
            Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
            ' Proceeds when the parent really changes, or when the reference has never been loaded
            ' or assigned, so even a first assignment of Nothing is recorded.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Entity is cleared before removing this row from the old parent's collection. Any
                ' callback from that removal that sets this property to Nothing then finds no
                ' change and stops at the check above.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_PriceJournal.Entity = Nothing
                    previousValue.tbl_RosterAppointments.Remove(Me)
                End If
                Me._tbl_PriceJournal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_RosterAppointments.Add(Me)
                    ' Writes the key field directly, skipping the guarded key setter that would
                    ' throw now that a value is assigned. Example: a journal with col_ID 42 sets
                    ' the key to 42, and assigning Nothing empties the key.
                    Me._col_OneTimeChargePrice = value.col_ID
                Else
                    Me._col_OneTimeChargePrice = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_PriceJournal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every Changing event, so
    ''' listeners learn only that some value is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the event.
        ' Checking it skips raising when no one listens, and in SendPropertyChanged it also avoids
        ' allocating event args.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#Region " Attach and Detach EntitySets"

    ''' <summary>
    ''' Called by the EntitySet when a visit is added. It raises Changing on this appointment and
    ''' then points the child back to it.
    ''' </summary>
    Private Sub attach_tbl_AppointmentVisits(ByVal entity As tbl_AppointmentVisit)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Me
    End Sub

    ''' <summary>
    ''' Called when a visit is removed from the set. It raises Changing here and clears the child's
    ''' reference to this appointment.
    ''' </summary>
    Private Sub detach_tbl_AppointmentVisits(ByVal entity As tbl_AppointmentVisit)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Nothing
    End Sub

    Private Sub attach_tbl_RosterAppointmentsChangelogs(ByVal entity As tbl_RosterAppointmentsChangelog)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Me
    End Sub

    Private Sub detach_tbl_RosterAppointmentsChangelogs(ByVal entity As tbl_RosterAppointmentsChangelog)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern for bill rows: adding one to tbl_BillSubs sets its tbl_RosterAppointment to
    ''' this instance.
    ''' </summary>
    Private Sub attach_tbl_BillSubs(ByVal entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Me
    End Sub

    Private Sub detach_tbl_BillSubs(ByVal entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Nothing
    End Sub

    ''' <summary>
    ''' Mail merge search rows are linked back the same way when they are added to their set.
    ''' </summary>
    Private Sub attach_tbl_MailMergeCustomerSearches(ByVal entity As tbl_MailMergeCustomerSearch)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Me
    End Sub

    Private Sub detach_tbl_MailMergeCustomerSearches(ByVal entity As tbl_MailMergeCustomerSearch)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Nothing
    End Sub

    ''' <summary>
    ''' Referrals added to tbl_Referrals get this appointment as their tbl_RosterAppointment.
    ''' </summary>
    Private Sub attach_tbl_Referrals(ByVal entity As tbl_Referral)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Me
    End Sub

    Private Sub detach_tbl_Referrals(ByVal entity As tbl_Referral)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Nothing
    End Sub

    ''' <summary>
    ''' Journals added to tbl_Journals point back here, and the detach below clears that reference.
    ''' </summary>
    Private Sub attach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Me
    End Sub

    Private Sub detach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_RosterAppointment = Nothing
    End Sub

#End Region
End Class
