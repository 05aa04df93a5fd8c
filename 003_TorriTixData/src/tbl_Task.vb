' Maps rows of dbo.tbl_Task for LINQ to SQL and adds request decoding on top. Each column setter
' skips equal values and raises PropertyChanging before and PropertyChanged after writing, which
' lets the DataContext track edits. Foreign-key id properties and their association properties
' share storage, so setting an association also writes the id and updates the other side's task
' collection. The XML column col_MyClinic is decoded, by the number in col_MyClinicEnumID, into
' one of three request types, which CustomerId and Subject test in a fixed order. ContextOnSubmit
' stamps the logged-in user's id into col_UserID unless IgnoreLoggedInUser is set.
Imports Torritix.Security
Imports System.Xml.Linq
Imports Torritix.Utility
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_Task")> _
Public Class tbl_Task
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared argument with an empty property name is reused for every changing
    ''' notification, so PropertyChanging handlers cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_AssignedToUserID As Nullable(Of Integer)

    Private _col_AssignedToUserRoleNameID As Nullable(Of Integer)

    Private _col_CompletedByUserID As Nullable(Of Integer)

    Private _col_JournalID As Nullable(Of Integer)

    Private _col_UserID As Nullable(Of Integer)

    Private _col_DueDate As Nullable(Of Date)

    Private _col_IsCompleted As Integer

    Private _col_IsImportant As Integer

    Private _col_IsReminder As Integer

    Private _col_RegisteredDate As Nullable(Of Date)

    Private _col_ReminderDate As Nullable(Of Date)

    Private _col_Subject As String

    Private _col_Text As String

    Private _col_MyClinic As XElement

    Private _col_MyClinicEnumID As Nullable(Of Integer)

    Private _col_MyClinicRequestDenied As Nullable(Of Integer)

    Private _col_IsPrivate As Boolean

    Private _col_DepartmentIDs As String

    Private _col_ClinicIDs As String

    Private _col_InnerRecordID As Integer

    Private _col_InnerRecordType As Integer

    Private _col_TaskType As Integer

    ''' <summary>
    ''' Association storage: _tbl_User pairs with col_AssignedToUserID, _tbl_User1 with
    ''' col_CompletedByUserID, _tbl_UserRoleName with col_AssignedToUserRoleNameID and _tbl_Journal
    ''' with col_JournalID, per the Association attributes below.
    ''' </summary>
    Private _tbl_CustomerContactLogs As EntitySet(Of tbl_CustomerContactLog)

    Private _tbl_User As EntityRef(Of tbl_User)

    Private _tbl_User1 As EntityRef(Of tbl_User)

    Private _tbl_UserRoleName As EntityRef(Of tbl_UserRoleName)

    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    ''' <summary>
    ''' The assignment runs after the base call, so it overrides any col_UserID the base sets. It
    ''' goes through the property setter, so a change notification is raised only when the id
    ''' actually differs.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, changeAction As System.Data.Linq.ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)

        If Not IgnoreLoggedInUser Then
            col_UserID = Torritix.Security.User.UserId
        End If
    End Sub

    ''' <summary>
    ''' Reads the assigned user through the tbl_User association, which can load the related row,
    ''' and returns an empty string when no user is assigned.
    ''' </summary>
    Public ReadOnly Property col_AssignedToUser As String
        Get
            If Me.tbl_User IsNot Nothing Then
                Return Me.tbl_User.col_Name
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Has no Column attribute, so it is not stored; it only lets a caller keep ContextOnSubmit
    ''' from overwriting col_UserID for this instance.
    ''' </summary>
    Public Property IgnoreLoggedInUser As Boolean = False

    ''' <summary>
    ''' Tries the three payload types in a fixed order and returns -1 when none applies. Each
    ''' property read deserializes col_MyClinic again, so a match costs two deserializations.
    ''' Because each payload getter requires a different col_MyClinicEnumID, at most one branch can
    ''' match; with enum id 2 the first test yields Nothing and the second returns the value.
    ''' </summary>
    Public ReadOnly Property CustomerId As Integer
        Get
            If Me.MyClinicAppointment IsNot Nothing Then
                Return Me.MyClinicAppointment.CustomerId
            End If

            If Me.MyClinicCustomerInfoChange IsNot Nothing Then
                Return Me.MyClinicCustomerInfoChange.CustomerId
            End If

            If Me.MyClinicCustomerMsg IsNot Nothing Then
                Return Me.MyClinicCustomerMsg.CustomerId
            End If

            Return -1
        End Get
    End Property

    ''' <summary>
    ''' For tasks carrying a decoded payload, a localized resource text replaces the stored subject;
    ''' any other task falls back to col_Subject.
    ''' </summary>
    Public ReadOnly Property Subject As String
        Get
            If Me.MyClinicAppointment IsNot Nothing Then
                Return Common.Resources.StringsRes.MyClinicAppointmentRequest
            End If

            If Me.MyClinicCustomerInfoChange IsNot Nothing Then
                Return Common.Resources.StringsRes.MyClinicAddressChangeRequest
            End If

            If Me.MyClinicCustomerMsg IsNot Nothing Then
                Return Common.Resources.StringsRes.MyClinicMessageFromCustomer
            End If

            Return col_Subject
        End Get
    End Property

    Private vMyClinicAppointment As MyClinicAppointment
    ''' <summary>
    ''' The getter rebuilds the value from col_MyClinic and col_MyClinicEnumID on each read and
    ''' ignores the backing field, so edits to a returned object do not reach the XML column.
    ''' </summary>
    Public Property MyClinicAppointment As MyClinicAppointment
        Get
            Return GetMyClinicAppointment(col_MyClinic, col_MyClinicEnumID)
        End Get
        Set(value As MyClinicAppointment)
            vMyClinicAppointment = value
        End Set
    End Property

    Private vMyClinicCustomerInfoChange As MyClinicCustomerInfoChange
    ''' <summary>
    ''' Rebuilt from col_MyClinic on each read like MyClinicAppointment, but only when the enum id
    ''' is 2.
    ''' </summary>
    Public Property MyClinicCustomerInfoChange As MyClinicCustomerInfoChange
        Get
            Return GetMyClinicCustomerInfoChange(col_MyClinic, col_MyClinicEnumID)
        End Get
        Set(value As MyClinicCustomerInfoChange)
            vMyClinicCustomerInfoChange = value
        End Set
    End Property

    Private vMyClinicCustomerMsg As MyClinicCustomerMsg
    ''' <summary>
    ''' Rebuilt from col_MyClinic on each read like MyClinicAppointment, but only when the enum id
    ''' is 3.
    ''' </summary>
    Public Property MyClinicCustomerMsg As MyClinicCustomerMsg
        Get
            Return GetMyClinicCustomerMsg(col_MyClinic, col_MyClinicEnumID)
        End Get
        Set(value As MyClinicCustomerMsg)
            vMyClinicCustomerMsg = value
        End Set
    End Property


    Public Shared Function GetMyClinicAppointment(pMyClinic As XElement, pMyClinicEnumID As Integer?) As MyClinicAppointment
        ' A null enum id makes the comparison Nothing, which If treats as false, so a task without
        ' an enum id yields Nothing. An element with no content (IsEmpty) is rejected before
        ' deserializing.
        If pMyClinic IsNot Nothing AndAlso Not pMyClinic.IsEmpty AndAlso pMyClinicEnumID = 1 Then
            Return Serialization.Deserialize(Of MyClinicAppointment)(pMyClinic)
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function GetMyClinicCustomerInfoChange(pMyClinic As XElement, pMyClinicEnumID As Integer?) As MyClinicCustomerInfoChange
        If pMyClinic IsNot Nothing AndAlso Not pMyClinic.IsEmpty AndAlso pMyClinicEnumID = 2 Then
            Return Serialization.Deserialize(Of MyClinicCustomerInfoChange)(pMyClinic)
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function GetMyClinicCustomerMsg(pMyClinic As XElement, pMyClinicEnumID As Integer?) As MyClinicCustomerMsg
        ' Not binds looser than =, so this reads Not (IsEmpty = True); because the null test comes
        ' first, it is the same check as in the two functions above.
        If pMyClinic IsNot Nothing AndAlso Not pMyClinic?.IsEmpty = True AndAlso pMyClinicEnumID = 3 Then
            Return Serialization.Deserialize(Of MyClinicCustomerMsg)(pMyClinic)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Indikerar om uppgiften har ett destinationsformulär och ett poster att visa
    ''' </summary>
    Public ReadOnly Property HasTargetForm As Boolean
        Get
            ' Any positive record type counts; 0 and negative values mean there is no target form.
            Return col_InnerRecordType > 0
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        ' The attach and detach callbacks run whenever a contact log enters or leaves this set,
        ' keeping each log's tbl_Task reference in line with the collection.
        Me._tbl_CustomerContactLogs = New EntitySet(Of tbl_CustomerContactLog)(AddressOf Me.attach_tbl_CustomerContactLogs, AddressOf Me.detach_tbl_CustomerContactLogs)
        ' Default EntityRefs have no loaded or assigned value, which is what allows the
        ' foreign-key id setters to be used until an association is set.
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_User1 = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_UserRoleName = CType(Nothing, EntityRef(Of tbl_UserRoleName))
        Me._tbl_Journal = CType(Nothing, EntityRef(Of tbl_Journal))
    End Sub

    ''' <summary>
    ''' Identity primary key: it stays 0 until insert, when AutoSync.OnInsert reads back the
    ''' generated value; GetID and the contact-log association both use it.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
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

    <Column(Storage:="_col_AssignedToUserID", DbType:="Int")> _
    Public Property col_AssignedToUserID() As Nullable(Of Integer)
        Get
            Return Me._col_AssignedToUserID
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, so clearing an id that is
            ' already empty does nothing.
            If (Me._col_AssignedToUserID.Equals(value) = False) Then
                ' Once the user row has been loaded or assigned, the id may only change through
                ' the tbl_User property; writing the id directly throws.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                ' The changing event fires before the field is written so the DataContext can keep
                ' the original value for its update.
                Me.SendPropertyChanging()
                Me._col_AssignedToUserID = value
                Me.SendPropertyChanged("col_AssignedToUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AssignedToUserRoleNameID", DbType:="Int")> _
    Public Property col_AssignedToUserRoleNameID() As Nullable(Of Integer)
        Get
            Return Me._col_AssignedToUserRoleNameID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_AssignedToUserRoleNameID.Equals(value) = False) Then
                If Me._tbl_UserRoleName.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AssignedToUserRoleNameID = value
                Me.SendPropertyChanged("col_AssignedToUserRoleNameID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CompletedByUserID", DbType:="Int")> _
    Public Property col_CompletedByUserID() As Nullable(Of Integer)
        Get
            Return Me._col_CompletedByUserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_CompletedByUserID.Equals(value) = False) Then
                If Me._tbl_User1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CompletedByUserID = value
                Me.SendPropertyChanged("col_CompletedByUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalID", DbType:="Int")> _
    Public Property col_JournalID() As Nullable(Of Integer)
        Get
            Return Me._col_JournalID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_JournalID.Equals(value) = False) Then
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Has no association, so it can be set freely, but ContextOnSubmit overwrites it unless
    ''' IgnoreLoggedInUser is true.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")> _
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

    <Column(Storage:="_col_DueDate", DbType:="DateTime")> _
    Public Property col_DueDate() As Nullable(Of Date)
        Get
            Return Me._col_DueDate
        End Get
        Set(value As Nullable(Of Date))
            If (Me._col_DueDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DueDate = value
                Me.SendPropertyChanged("col_DueDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as a non-null Int rather than a bit, so any integer is accepted; col_IsImportant and
    ''' col_IsReminder follow the same pattern.
    ''' </summary>
    <Column(Storage:="_col_IsCompleted", DbType:="Int NOT NULL")> _
    Public Property col_IsCompleted() As Integer
        Get
            Return Me._col_IsCompleted
        End Get
        Set(value As Integer)
            If ((Me._col_IsCompleted = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsCompleted = value
                Me.SendPropertyChanged("col_IsCompleted")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsImportant", DbType:="Int NOT NULL")> _
    Public Property col_IsImportant() As Integer
        Get
            Return Me._col_IsImportant
        End Get
        Set(value As Integer)
            If ((Me._col_IsImportant = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsImportant = value
                Me.SendPropertyChanged("col_IsImportant")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsReminder", DbType:="Int NOT NULL")> _
    Public Property col_IsReminder() As Integer
        Get
            Return Me._col_IsReminder
        End Get
        Set(value As Integer)
            If ((Me._col_IsReminder = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsReminder = value
                Me.SendPropertyChanged("col_IsReminder")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RegisteredDate", DbType:="DateTime")> _
    Public Property col_RegisteredDate() As Nullable(Of Date)
        Get
            Return Me._col_RegisteredDate
        End Get
        Set(value As Nullable(Of Date))
            If (Me._col_RegisteredDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RegisteredDate = value
                Me.SendPropertyChanged("col_RegisteredDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ReminderDate", DbType:="DateTime")> _
    Public Property col_ReminderDate() As Nullable(Of Date)
        Get
            Return Me._col_ReminderDate
        End Get
        Set(value As Nullable(Of Date))
            If (Me._col_ReminderDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReminderDate = value
                Me.SendPropertyChanged("col_ReminderDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is NOT NULL, so a task needs a stored subject before submitting, even when the
    ''' Subject property shows a resource text.
    ''' </summary>
    <Column(Storage:="_col_Subject", DbType:="NVarChar(255) NOT NULL", CanBeNull:=False)> _
    Public Property col_Subject() As String
        Get
            Return Me._col_Subject
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Subject, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Subject = value
                Me.SendPropertyChanged("col_Subject")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Text", DbType:="NVarChar(MAX)")> _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Text, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves the XML column out of the concurrency check on update. The setter
    ''' compares with Object.Equals, which for XElement compares references, so any new instance
    ''' counts as a change.
    ''' </summary>
    <Column(Storage:="_col_MyClinic", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_MyClinic() As XElement
        Get
            Return Me._col_MyClinic
        End Get
        Set(value As XElement)
            If (Object.Equals(Me._col_MyClinic, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MyClinic = value
                Me.SendPropertyChanged("col_MyClinic")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Values 1, 2 and 3 select the appointment, customer-info-change and customer-message
    ''' payloads; any other value yields no payload.
    ''' </summary>
    <Column(Storage:="_col_MyClinicEnumID", DbType:="Int")> _
    Public Property col_MyClinicEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_MyClinicEnumID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_MyClinicEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MyClinicEnumID = value
                Me.SendPropertyChanged("col_MyClinicEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MyClinicRequestDenied", DbType:="Int")> _
    Public Property col_MyClinicRequestDenied() As Nullable(Of Integer)
        Get
            Return Me._col_MyClinicRequestDenied
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_MyClinicRequestDenied.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MyClinicRequestDenied = value
                Me.SendPropertyChanged("col_MyClinicRequestDenied")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsPrivate", DbType:="Bit NOT NULL")> _
    Public Property col_IsPrivate() As Boolean
        Get
            Return Me._col_IsPrivate
        End Get
        Set(value As Boolean)
            If ((Me._col_IsPrivate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsPrivate = value
                Me.SendPropertyChanged("col_IsPrivate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Kept as one string of at most 50 characters; this class does not parse it.
    ''' </summary>
    <Column(Storage:="_col_DepartmentIDs", DbType:="NVarChar(50)")> _
    Public Property col_DepartmentIDs() As String
        Get
            Return Me._col_DepartmentIDs
        End Get
        Set(value As String)
            If (String.Equals(Me._col_DepartmentIDs, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentIDs = value
                Me.SendPropertyChanged("col_DepartmentIDs")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ClinicIDs", DbType:="NVarChar(50)")> _
    Public Property col_ClinicIDs() As String
        Get
            Return Me._col_ClinicIDs
        End Get
        Set(value As String)
            If (String.Equals(Me._col_ClinicIDs, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ClinicIDs = value
                Me.SendPropertyChanged("col_ClinicIDs")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InnerRecordID", DbType:="Int NOT NULL")> _
    Public Property col_InnerRecordID() As Integer
        Get
            Return Me._col_InnerRecordID
        End Get
        Set(value As Integer)
            If ((Me._col_InnerRecordID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InnerRecordID = value
                Me.SendPropertyChanged("col_InnerRecordID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read by HasTargetForm, which treats values above 0 as having a target form.
    ''' </summary>
    <Column(Storage:="_col_InnerRecordType", DbType:="Int NOT NULL")> _
    Public Property col_InnerRecordType() As Integer
        Get
            Return Me._col_InnerRecordType
        End Get
        Set(value As Integer)
            If ((Me._col_InnerRecordType = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_InnerRecordType = value
                Me.SendPropertyChanged("col_InnerRecordType")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TaskType", DbType:="Int NOT NULL")> _
    Public Property col_TaskType() As Integer
        Get
            Return Me._col_TaskType
        End Get
        Set(value As Integer)
            If ((Me._col_TaskType = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TaskType = value
                Me.SendPropertyChanged("col_TaskType")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Task_tbl_CustomerContactLog", Storage:="_tbl_CustomerContactLogs", ThisKey:="col_ID", OtherKey:="col_TaskID")> _
    Public Property tbl_CustomerContactLogs() As EntitySet(Of tbl_CustomerContactLog)
        Get
            Return Me._tbl_CustomerContactLogs
        End Get
        Set(value As EntitySet(Of tbl_CustomerContactLog))
            ' Assign refills the existing set instead of replacing it, so the attach and detach
            ' callbacks still run for the items involved.
            Me._tbl_CustomerContactLogs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_Task", Storage:="_tbl_User", ThisKey:="col_AssignedToUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            ' This also runs when the values are equal but nothing has been loaded or assigned
            ' yet, so assigning Nothing first still marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' Clearing Entity before the Remove means any call back into this setter from
                    ' the user's collection already finds Nothing in place.
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_Tasks.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Tasks.Add(Me)
                    ' Writes the storage field directly, since the col_AssignedToUserID setter
                    ' would throw now that a value is assigned. For example, moving a task from
                    ' user 5 to user 7 removes it from user 5's tbl_Tasks, adds it to user 7's and
                    ' sets the id to 7.
                    Me._col_AssignedToUserID = value.col_ID
                Else
                    ' Clearing the association also clears the foreign-key id.
                    Me._col_AssignedToUserID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors tbl_User but for the completing user, using the user's tbl_Tasks1 collection and
    ''' col_CompletedByUserID.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_Task1", Storage:="_tbl_User1", ThisKey:="col_CompletedByUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User1() As tbl_User
        Get
            Return Me._tbl_User1.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User1.Entity = Nothing
                    previousValue.tbl_Tasks1.Remove(Me)
                End If
                Me._tbl_User1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Tasks1.Add(Me)
                    Me._col_CompletedByUserID = value.col_ID
                Else
                    Me._col_CompletedByUserID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_User1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keeps col_AssignedToUserRoleNameID and the role's tbl_Tasks collection in step in the same
    ''' way as tbl_User.
    ''' </summary>
    <Association(Name:="tbl_UserRoleName_tbl_Task", Storage:="_tbl_UserRoleName", ThisKey:="col_AssignedToUserRoleNameID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_UserRoleName() As tbl_UserRoleName
        Get
            Return Me._tbl_UserRoleName.Entity
        End Get
        Set(value As tbl_UserRoleName)
            Dim previousValue As tbl_UserRoleName = Me._tbl_UserRoleName.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_UserRoleName.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_UserRoleName.Entity = Nothing
                    previousValue.tbl_Tasks.Remove(Me)
                End If
                Me._tbl_UserRoleName.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Tasks.Add(Me)
                    Me._col_AssignedToUserRoleNameID = value.col_ID
                Else
                    Me._col_AssignedToUserRoleNameID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_UserRoleName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keeps col_JournalID and the journal's tbl_Tasks collection in step in the same way as
    ''' tbl_User.
    ''' </summary>
    <Association(Name:="tbl_Journal_tbl_Task", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_Tasks.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Tasks.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The event is raised only when a handler is attached; the DataContext subscribes to it to
    ''' learn that an entity is about to be modified.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument carrying the property name is created for each change, unlike the shared
    ''' changing argument.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        ' Raised on the task because adding a log to its collection counts as a change to this
        ' entity before the log's back-reference is set.
        Me.SendPropertyChanging()
        entity.tbl_Task = Me
    End Sub

    Private Sub detach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging()
        ' Clears the log's back-reference when it is removed from this task's collection.
        entity.tbl_Task = Nothing
    End Sub

End Class
