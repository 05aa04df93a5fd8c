' Maps the dbo.tbl_ContactCustomer table for LINQ to SQL as one contact value of a given type
' belonging to a customer, and validates that value. Setting col_ContactValue first clears stale
' duplicate data and errors. It then looks for duplicates in the database and checks the email
' format, and it raises the m_ErrorsExist flag so the PropertyChanged handler skips its length and
' required checks. On submit, OnValidate reruns the full checks in a fixed order, asks the user to
' confirm email duplicates, and throws on failure. Changes to col_IsUsingSMS and deletes keep the
' owning customer's SMS and email communication flags in step with its contacts.
Imports Torritix.Common.Bll
Imports Torritix.Common
Imports Torritix.Security
Imports Torritix.Common.Resources

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ContactCustomer")>
Public Class tbl_ContactCustomer
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Exposes the identity primary key to EntityBase; an unsaved row still returns its default 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#Region "Properties"

#Region "Duplicates"
    ''' <summary>
    ''' Distinct customer IDs of other contact rows that share the value, filled by the last
    ''' duplicate check that found any. Nothing until then or after a reset. The getter hands out
    ''' the list itself, not a copy.
    ''' </summary>
    Dim m_Duplicates As List(Of Integer) = Nothing
    Public ReadOnly Property Duplicates() As List(Of Integer)
        Get
            Return m_Duplicates
        End Get
    End Property

    ''' <summary>
    ''' Distinct address IDs whose contact value equals an email value, filled only by the email
    ''' branch of the duplicate check.
    ''' </summary>
    Dim m_DuplicatesAddress As List(Of Integer) = Nothing
    Public ReadOnly Property DuplicatesAddress() As List(Of Integer)
        Get
            Return m_DuplicatesAddress
        End Get
    End Property

    ''' <summary>
    ''' Display name shown in the email duplicate confirmation: the first duplicate customer's name,
    ''' or failing that the first duplicate address's name.
    ''' </summary>
    Dim m_DuplicateCustomers As String = Nothing
    ''' <summary>
    ''' Once ClearDuplicateErrors sets this, every later duplicate check on this instance returns
    ''' False at once, including the one run by OnValidate.
    ''' </summary>
    Private m_IgnoreDuplicateErrors As Boolean = False
#End Region

#End Region

#Region "Methods"

#Region "DeleteConfirmation"
    ''' <summary>
    ''' Set for deletes in OnSaving; while True, OnValidate skips all checks. Nothing shown here
    ''' resets it.
    ''' </summary>
    Private m_SuspendValidation As Boolean = False

    ''' <summary>
    ''' When True, OnValidate, the value-changing hook and the SMS flag hook all return early, so no
    ''' checks run and no customer flags are synced.
    ''' </summary>
    Public Property SkipValidation() As Boolean = False


    Public Overrides Sub OnSaving(ByVal changeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(changeAction)


        Select Case changeAction
            Case System.Data.Linq.ChangeAction.Delete
                m_SuspendValidation = True
        End Select

        ' Stamps the current user on every change action, deletes included.
        col_UserID = User.UserId
    End Sub

    ''' <summary>
    ''' Clears the customer's SMS or email flag when no other contact of that type remains. Rows are
    ''' compared by value, not by identity, so this row and any sibling with the same value do not
    ''' count as remaining. Example: contacts A and B both have IsUsingSMS = 1; deleting B leaves A,
    ''' so the customer flag stays 1.
    ''' </summary>
    Sub SetPropertiesOnDelete()
        If col_ContactTypeID = DevTypes.ContactType.SMS Then

            If tbl_Customer.tbl_ContactCustomers.Where(Function(c) c.col_IsUsingSMS = 1 And c.col_ContactValue <> col_ContactValue).Any = False Then
                tbl_Customer.col_IsUsingSMSAsCommunication = 0
            End If
        ElseIf col_ContactTypeID = DevTypes.ContactType.Email Then
            If tbl_Customer.tbl_ContactCustomers.Where(Function(c) c._col_ContactTypeID = DevTypes.ContactType.Email And c.col_ContactValue <> col_ContactValue).Any = False Then
                tbl_Customer.col_IsUsingEmailAsCommunication = 0
            End If
        End If
        tbl_Customer.col_UDate = Now
        tbl_Customer.col_UserID = User.UserId
    End Sub
#End Region

    Private m_ErrorsExist As Boolean = False
    ''' <summary>
    ''' Runs after every property change. When the value-changing hook has just flagged errors, both
    ''' field checks are skipped, so duplicate and format errors stay the ones reported.
    ''' Required-field checks run only when the length check left HasErrors False.
    ''' </summary>
    Private Sub tbl_ContactCustomer_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged
        If Not m_ErrorsExist Then
            ValidateFieldLength(e.PropertyName)
            If Not HasErrors Then
                ValidateRequiredField(e.PropertyName)
            End If
        End If
        ' Resets on every notification, so the flag set by Oncol_ContactValueChanging only
        ' suppresses the one PropertyChanged that the same setter raises next.
        m_ErrorsExist = False
    End Sub

    ''' <summary>
    ''' Records a validation error on col_ContactValue, and does not throw. Empty values and the
    ''' StringsRes.PleaseFill placeholder are skipped. The type is taken from the current
    ''' col_ContactTypeID, not from the value being checked.
    ''' </summary>
    Private Sub CheckContactValueForExceptions(ByVal value As String)
        If value Is Nothing OrElse value = String.Empty OrElse value = StringsRes.PleaseFill Then
            Return
        End If
        Select Case col_ContactTypeID
            Case DevTypes.ContactType.Email
                Dim pattern As String = "^[a-zA-Z0-9._%+-]+@[a-zA-Z0-9.-]+\.[a-zA-Z]{2,}$"

                Dim match As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(value, pattern)
                If Not match.Success Then
                    Me.AddValidationError(ErrorsRes.FeilEmailFormat, "col_ContactValue")

                End If


            ' SMS values get no format check here.
            Case DevTypes.ContactType.SMS

        End Select
    End Sub

    ''' <summary>
    ''' Returns True when the value should be refused. The email branch first collects matches among
    ''' other contact rows, excluding this row by col_ID, then among address contact rows. Without
    ''' validateDuplicates any match returns True. With it, the user is asked, and only answering
    ''' Yes lets the method fall through to False. The branch is chosen from the related
    ''' tbl_ContactType, so an unassigned type gives False.
    ''' </summary>
    Private Function CheckContactValueForDuplicates(ByVal value As String, Optional ByVal validateDuplicates As Boolean = False) As Boolean
        If m_IgnoreDuplicateErrors Then Return False
        If value Is Nothing OrElse value = String.Empty OrElse value = StringsRes.PleaseFill Then
            Return False
        End If
        If Me.tbl_ContactType Is Nothing Then
            Return False
        End If
        Select Case CType(Me.tbl_ContactType.col_ContactTypeEnumID, DevTypes.ContactTypeCode)
            Case DevTypes.ContactTypeCode.Email
                Using db As New TorriTixDataContext
                    Dim foundDuplicates As Boolean = False
                    ' Each call to Any and each For Each runs this query against the database
                    ' again.
                    Dim contacts = db.tbl_ContactCustomers.Where(Function(w) w.col_ContactValue = value AndAlso w.col_ID <> col_ID)
                    If contacts.Any Then
                        m_Duplicates = New List(Of Integer)
                        For Each c In contacts
                            If Not m_Duplicates.Contains(c.col_CustomerID) Then
                                m_Duplicates.Add(c.col_CustomerID)
                            End If
                        Next
                        ' Only the first collected customer ID is looked up, so the confirmation
                        ' names a single match.
                        Dim customer = db.tbl_Customers.Where(Function(w) w.col_ID = m_Duplicates.FirstOrDefault).FirstOrDefault
                        If customer IsNot Nothing Then
                            m_DuplicateCustomers = customer.col_Customer
                        End If
                        foundDuplicates = True
                    End If

                    'Check Addresses

                    Dim addresses = db.tbl_ContactAddresses.Where(Function(w) w.col_ContactValue = value)
                    If addresses.Any Then
                        m_DuplicatesAddress = New List(Of Integer)
                        For Each c In addresses
                            If Not m_DuplicatesAddress.Contains(c.col_AddressID) Then
                                m_DuplicatesAddress.Add(c.col_AddressID)
                            End If
                        Next
                        ' Address names are used only when no contact-row duplicate supplied a
                        ' customer name.
                        If m_DuplicateCustomers Is Nothing Then

                            Dim address = db.tbl_Addresses.Where(Function(w) w.col_ID = m_DuplicatesAddress.FirstOrDefault).FirstOrDefault
                            If address IsNot Nothing Then
                                m_DuplicateCustomers = address.col_Name
                            End If
                        End If
                        foundDuplicates = True
                    End If
                    If foundDuplicates Then
                        If validateDuplicates Then
                            ' The email branch adds no validation error itself; the result is
                            ' either this prompt or the True return.
                            Dim result = LanguageLib.ShowConfirm(StringsRes.DuplicateEmailFound, m_DuplicateCustomers)
                            If result <> Windows.Forms.DialogResult.Yes Then
                                Return True
                            End If
                        Else
                            Return True
                        End If
                    End If
                End Using
            Case DevTypes.ContactTypeCode.SMSJobb, DevTypes.ContactTypeCode.SMSFritid, DevTypes.ContactTypeCode.SMSOvrig
                ' Remaining case labels count as SMS types. Their duplicates are refused outright,
                ' with no prompt.
                Dim cnvValue As String = Common.NumberHelper.WildCardPhoneNo(value).Trim

                ' Read-only lookup, so object tracking is turned off for this context.
                Using db As New TorriTixDataContext With {.ObjectTrackingEnabled = False}
                    ' Each stored value is trimmed, and spaces, hyphens and the listed prefixes
                    ' are removed before the substring test. Example: a stored "+47 912-34 567" is
                    ' compared as "91234567", so any cnvValue contained in that string counts as a
                    ' match.
                    Dim contacts = db.tbl_ContactCustomers.Where(Function(w) w.col_ContactValue.Trim.Replace(" ", "").Replace("-", "").Replace("+47", "").Replace("+46", "").Replace("+45", "").Contains(cnvValue) AndAlso w.col_ID <> col_ID)
                    If contacts.Any = True Then
                        ' Unlike the email branch, this branch records a validation error on
                        ' col_ContactValue as well as filling m_Duplicates.
                        Me.AddValidationError(StringsRes.DuplicateContactFound, "col_ContactValue")
                        m_Duplicates = New List(Of Integer)
                        For Each c In contacts
                            If Not m_Duplicates.Contains(c.col_CustomerID) Then
                                m_Duplicates.Add(c.col_CustomerID)
                            End If
                        Next

                        Return True
                    End If
                End Using
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Removes the duplicate error and disables duplicate checks for the rest of this instance's
    ''' life, so a later OnValidate will not refuse the same value.
    ''' </summary>
    Public Sub ClearDuplicateErrors()
        m_IgnoreDuplicateErrors = True
        m_Duplicates = Nothing
        m_DuplicatesAddress = Nothing
        Me.RemoveValidationError("col_ContactValue")
    End Sub

    ''' <summary>
    ''' LINQ to SQL finds a private method with this name and ChangeAction parameter and calls it
    ''' while submitting changes. Checks run in order: required fields, lengths, duplicates with the
    ''' email confirmation, then format. Each failure throws before the next check.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)


        If SkipValidation Then Return

        If Not m_SuspendValidation Then
            ValidateRequiredFields()
            If HasErrors Then Throw New ValidationException(Me.Error)

            ValidateFieldLengths()
            If HasErrors Then Throw New ValidationException(Me.Error)


            ' ContactDuplicateException carries the collected customer IDs, so callers can show
            ' which customers share the value.
            If CheckContactValueForDuplicates(col_ContactValue, True) Then Throw New ContactDuplicateException(StringsRes.DuplicateContactFound, m_Duplicates)
            CheckContactValueForExceptions(col_ContactValue)
            If HasErrors Then Throw New ValidationException(Me.Error)
        End If

    End Sub

    ''' <summary>
    ''' Called by the col_ContactValue setter before the new value is stored, so checks use the
    ''' incoming value but the current col_ID and col_ContactTypeID. Failures only record state; the
    ''' setter stores the value anyway.
    ''' </summary>
    Private Sub Oncol_ContactValueChanging(ByVal value As String)
        m_Duplicates = Nothing
        m_DuplicatesAddress = Nothing
        m_DuplicateCustomers = Nothing
        ' Clears the errors of the previous value before checking the new one, so an old duplicate
        ' error cannot outlive its value.
        Me.RemoveValidationError("col_ContactValue")
        If SkipValidation Then Return
        If CheckContactValueForDuplicates(value) Then
            ' Tells the PropertyChanged handler that follows to skip its field checks.
            m_ErrorsExist = True
            Return
        End If
        CheckContactValueForExceptions(value)
        If HasErrors Then
            m_ErrorsExist = True
            Return
        End If
        If col_ContactTypeID <> 0 AndAlso col_ContactTypeID = DevTypes.ContactType.SMS Then
            ' Going through the property rather than the field fires Oncol_IsUsingSMSChanged,
            ' which passes the flag on to the customer.
            col_IsUsingSMS = 1
        ElseIf col_ContactTypeID <> 0 AndAlso col_ContactTypeID = DevTypes.ContactType.Email AndAlso tbl_Customer IsNot Nothing Then
            tbl_Customer.col_IsUsingEmailAsCommunication = 1
        End If

    End Sub

    ''' <summary>
    ''' Called by the col_IsUsingSMS setter after the new value is stored. For SMS contacts the
    ''' customer flag follows this row, but it is cleared only when no sibling with a different
    ''' value still uses SMS.
    ''' </summary>
    Private Sub Oncol_IsUsingSMSChanged()
        If SkipValidation Or tbl_Customer Is Nothing Then Return

        If col_ContactTypeID <> 0 AndAlso col_ContactTypeID = DevTypes.ContactType.SMS Then
            If col_IsUsingSMS = 1 Then
                tbl_Customer.col_IsUsingSMSAsCommunication = col_IsUsingSMS
            Else
                ' Example: contacts A and B both use SMS; setting B to 0 finds A, so the customer
                ' flag stays 1.
                If tbl_Customer.tbl_ContactCustomers.Where(Function(c) c.col_IsUsingSMS = 1 And c.col_ContactValue <> col_ContactValue).Any = False Then
                    tbl_Customer.col_IsUsingSMSAsCommunication = col_IsUsingSMS
                End If
            End If
        Else
            'Skal ikke være mulig med egendefinerte SMS-typer!!!
            If col_IsUsingSMS = 1 Then
                ' Re-enters the setter and this method once more. With the flag now 0, that second
                ' pass changes nothing, so the recursion stops.
                col_IsUsingSMS = 0
                tbl_Customer.col_IsUsingSMSAsCommunication = 0
            End If
        End If

    End Sub
#End Region

#Region "Mapping"
    ''' <summary>
    ''' One shared instance with an empty name is reused for every PropertyChanging event, so
    ''' handlers are not told which property changed.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_ContactTypeID As Integer

    Private _col_CustomerID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Comment As String

    Private _col_ContactValue As String

    Private _col_IsSMSSendingError As Integer

    Private _col_IsUsingSMS As Integer

    Private _col_RDate As System.Nullable(Of Date)

    Private _col_UpdateUserId As System.Nullable(Of Integer)

    Private _col_UDate As System.Nullable(Of Date)

    Private _col_IsDefaultContactValue As Integer

    ''' <summary>
    ''' Lazy reference to the contact type row, kept consistent with _col_ContactTypeID by the
    ''' tbl_ContactType setter.
    ''' </summary>
    Private _tbl_ContactType As Global.System.Data.Linq.EntityRef(Of tbl_ContactType)

    Private _tbl_Customer As Global.System.Data.Linq.EntityRef(Of tbl_Customer)

    Public Sub New()
        MyBase.New()
        ' Sets both references to the empty EntityRef value, so HasLoadedOrAssignedValue starts
        ' False and the foreign key setters accept changes.
        Me._tbl_ContactType = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_ContactType))
        Me._tbl_Customer = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_Customer))
    End Sub

    ''' <summary>
    ''' The database generates the value; AutoSync.OnInsert reads it back into _col_ID after insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContactTypeID", DbType:="Int NOT NULL")>
    Public Property col_ContactTypeID() As Integer
        Get
            Return Me._col_ContactTypeID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ContactTypeID = value) = False) Then
                ' Once the type entity is loaded or assigned, the key may change only through the
                ' tbl_ContactType property, which keeps both in step.
                If Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ContactTypeID = value
                Me.SendPropertyChanged("col_ContactTypeID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CustomerID = value) = False) Then
                ' Once the customer entity is loaded or assigned, the key may change only through
                ' the tbl_Customer property, which keeps both in step.
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(200)")>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ContactValue", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_ContactValue() As String
        Get
            Return Me._col_ContactValue
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ContactValue, value) = False) Then
                ' Runs before SendPropertyChanging, so the duplicate and format hooks see the old
                ' stored value alongside the incoming one.
                Me.Oncol_ContactValueChanging(value)
                Me.SendPropertyChanging()
                Me._col_ContactValue = value
                Me.SendPropertyChanged("col_ContactValue")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsSMSSendingError", DbType:="Int NOT NULL")>
    Public Property col_IsSMSSendingError() As Integer
        Get
            Return Me._col_IsSMSSendingError
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsSMSSendingError = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSMSSendingError = value
                Me.SendPropertyChanged("col_IsSMSSendingError")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingSMS", DbType:="Int NOT NULL")>
    Public Property col_IsUsingSMS() As Integer
        Get
            Return Me._col_IsUsingSMS
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsUsingSMS = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsUsingSMS = value
                Me.SendPropertyChanged("col_IsUsingSMS")
                ' Runs after the change is announced, so the stored value is already the new one
                ' when the customer flag is synced.
                Me.Oncol_IsUsingSMSChanged()
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")>
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_RDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UpdateUserId", DbType:="Int")>
    Public Property col_UpdateUserId() As System.Nullable(Of Integer)
        Get
            Return Me._col_UpdateUserId
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UpdateUserId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UpdateUserId = value
                Me.SendPropertyChanged("col_UpdateUserId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")>
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_UDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDefaultContactValue", DbType:="Int NOT NULL")>
    Public Property col_IsDefaultContactValue() As Integer
        Get
            Return Me._col_IsDefaultContactValue
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsDefaultContactValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDefaultContactValue = value
                Me.SendPropertyChanged("col_IsDefaultContactValue")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ContactType_tbl_ContactCustomer", Storage:="_tbl_ContactType", ThisKey:="col_ContactTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ContactType() As tbl_ContactType
        Get
            Return Me._tbl_ContactType.Entity
        End Get
        Set(ByVal value As tbl_ContactType)
            Dim previousValue As tbl_ContactType = Me._tbl_ContactType.Entity
            ' Also proceeds when the reference was never loaded or assigned, so the first
            ' assignment always links the row even if it equals the current value.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_ContactType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_ContactType.Entity = Nothing
                    ' Clears this side first, then removes the row from the old parent's
                    ' collection, keeping both sides of the association consistent.
                    previousValue.tbl_ContactCustomers.Remove(Me)
                End If
                Me._tbl_ContactType.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_ContactCustomers.Add(Me)
                    ' Writes the backing field directly, which bypasses the foreign key check in
                    ' col_ContactTypeID and raises no separate change event for it.
                    Me._col_ContactTypeID = value.col_ID
                Else
                    ' Detaching sets the key to 0.
                    Me._col_ContactTypeID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_ContactType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_ContactCustomer", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            ' Same linking rules as tbl_ContactType: detach from the old customer's collection,
            ' attach to the new one, and copy its col_ID.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_ContactCustomers.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_ContactCustomers.Add(Me)
                    Me._col_CustomerID = value.col_ID
                Else
                    ' Detaching sets the key to 0.
                    Me._col_CustomerID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Raised before each backing field changes, so change trackers can snapshot the old
        ' values.
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Raising this event also runs tbl_ContactCustomer_PropertyChanged through its Handles
        ' clause.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

End Class
