' Maps two database tables to LINQ to SQL entity classes: delegate rows that tie a roster function
' to a roster employee, and roster labels that own reminder types and may point at an SMS
' template. Every column setter skips equal values, raises PropertyChanging before the field is
' written and PropertyChanged after, so change tracking sees only real edits. Scalar foreign key
' setters refuse to change once the matching reference has been loaded or assigned. The reference
' setters keep the key, the reference and the other entity's collection in step. ContextOnSubmit
' stamps col_UserID with the current user on insert and update.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' One row links a roster function (col_FunctionID) to a roster employee (col_Delegee), with three
''' permission bits for customer appointments.
''' </summary>
<Table(Name:="dbo.tbl_RosterFunctionDelegates")> _
Public Class tbl_RosterFunctionDelegate
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged


    ''' <summary>
    ''' Runs the EntityBase hook first, then writes Torritix.Security.User.UserId into col_UserID
    ''' for Update and Insert only, so a Delete leaves the column alone. The value goes through the
    ''' property setter, so notifications fire only when the user id actually differs from the
    ''' stored one.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)

        Select Case changeAction
            Case ChangeAction.Update
                col_UserID = Torritix.Security.User.UserId
            Case ChangeAction.Insert
                col_UserID = Torritix.Security.User.UserId
        End Select
    End Sub
    ''' <summary>
    ''' Returns the identity key. It stays 0 on a new object until an insert succeeds and AutoSync
    ''' copies the database value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Column attributes name these fields as Storage, so LINQ to SQL fills them directly when
    ''' loading rows and bypasses the setters and their checks.
    ''' </summary>
    Private _col_ID As Integer


    Private _col_FunctionID As Integer


    Private _col_Delegee As Integer


    Private _col_CanAddCustomerAppointments As Boolean


    Private _col_CanEditCustomerAppointments As Boolean


    Private _col_CanDeleteCustomerAppointments As Boolean


    Private _col_UserID As System.Nullable(Of Integer)


    ''' <summary>
    ''' The EntityRef fields hold the related objects and record whether one has been loaded or
    ''' assigned, which the foreign key setters test.
    ''' </summary>
    Private _tbl_RosterEmployee As EntityRef(Of tbl_RosterEmployee)

    Private _tbl_RosterFunction As EntityRef(Of tbl_RosterFunction)

    ''' <summary>
    ''' Starts both references empty, so HasLoadedOrAssignedValue is False and the raw key setters
    ''' are allowed until a related object is loaded or set.
    ''' </summary>
    Public Sub New()
        Me._tbl_RosterEmployee = New EntityRef(Of tbl_RosterEmployee)()

        Me._tbl_RosterFunction = New EntityRef(Of tbl_RosterFunction)()

    End Sub

    ''' <summary>
    ''' Identity primary key: the database assigns it and AutoSync.OnInsert refreshes this property
    ''' after the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the value already held returns without raising events, so the entity is
            ' not marked as changed.
            If ((Me._col_ID = value) _
                       = False) Then

                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")

            End If

        End Set
    End Property

    <Column(Storage:="_col_FunctionID", DbType:="Int NOT NULL")> _
    Public Property col_FunctionID() As Integer
        Get
            Return Me._col_FunctionID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_FunctionID = value) _
                       = False) Then
                ' Once tbl_RosterFunction has been loaded or assigned, changing the raw key would
                ' split it from the object, so this throws; change the function through the
                ' reference property instead. The equality test comes first: if the function has
                ' col_ID 7, setting 7 again passes silently and setting 9 throws.
                If Me._tbl_RosterFunction.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_FunctionID = value
                Me.SendPropertyChanged("col_FunctionID")

            End If

        End Set
    End Property

    <Column(Storage:="_col_Delegee", DbType:="Int NOT NULL")> _
    Public Property col_Delegee() As Integer
        Get
            Return Me._col_Delegee
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Delegee = value) _
                       = False) Then
                ' Same rule for the employee reference: after tbl_RosterEmployee is loaded or set,
                ' move the delegate by assigning a new employee, not a new key.
                If Me._tbl_RosterEmployee.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_Delegee = value
                Me.SendPropertyChanged("col_Delegee")

            End If

        End Set
    End Property

    <Column(Storage:="_col_CanAddCustomerAppointments", DbType:="Bit NOT NULL")> _
    Public Property col_CanAddCustomerAppointments() As Boolean
        Get
            Return Me._col_CanAddCustomerAppointments
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_CanAddCustomerAppointments = value) _
                       = False) Then

                Me.SendPropertyChanging()
                Me._col_CanAddCustomerAppointments = value
                Me.SendPropertyChanged("col_CanAddCustomerAppointments")

            End If

        End Set
    End Property

    <Column(Storage:="_col_CanEditCustomerAppointments", DbType:="Bit NOT NULL")> _
    Public Property col_CanEditCustomerAppointments() As Boolean
        Get
            Return Me._col_CanEditCustomerAppointments
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_CanEditCustomerAppointments = value) _
                       = False) Then

                Me.SendPropertyChanging()
                Me._col_CanEditCustomerAppointments = value
                Me.SendPropertyChanged("col_CanEditCustomerAppointments")

            End If

        End Set
    End Property

    <Column(Storage:="_col_CanDeleteCustomerAppointments", DbType:="Bit NOT NULL")> _
    Public Property col_CanDeleteCustomerAppointments() As Boolean
        Get
            Return Me._col_CanDeleteCustomerAppointments
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_CanDeleteCustomerAppointments = value) _
                       = False) Then

                Me.SendPropertyChanging()
                Me._col_CanDeleteCustomerAppointments = value
                Me.SendPropertyChanged("col_CanDeleteCustomerAppointments")

            End If

        End Set
    End Property

    ''' <summary>
    ''' Nullable audit column with no NOT NULL constraint. Nullable.Equals treats two Nothing values
    ''' as equal, so clearing an already empty value raises nothing.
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

    ''' <summary>
    ''' Parent side is tbl_RosterEmployee, matched on this row's col_Delegee against the employee's
    ''' col_ID.
    ''' </summary>
    <Association(Name:="tbl_RosterEmployee_tbl_RosterFunctionDelegate", Storage:="_tbl_RosterEmployee", ThisKey:="col_Delegee", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_RosterEmployee() As tbl_RosterEmployee
        Get
            Return Me._tbl_RosterEmployee.Entity
        End Get
        Set(ByVal value As tbl_RosterEmployee)
            Dim previousValue As tbl_RosterEmployee = Me._tbl_RosterEmployee.Entity
            ' Runs when the object differs, or when the reference was never loaded or assigned, so
            ' even a first assignment of Nothing marks it as assigned.
            If ((Object.Equals(previousValue, value) _
                        = False) _
                        OrElse (Me._tbl_RosterEmployee.HasLoadedOrAssignedValue = False)) Then

                Me.SendPropertyChanging()
                ' The reference is cleared before Remove. If removal sets this property back to
                ' Nothing, as the label class's detach handler does for its own children, that
                ' nested call finds Nothing already stored and an assigned reference, and exits.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_RosterEmployee.Entity = Nothing
                    previousValue.tbl_RosterFunctionDelegates.Remove(Me)
                End If

                Me._tbl_RosterEmployee.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_RosterFunctionDelegates.Add(Me)
                    ' Writes the field directly because the col_Delegee setter would throw now
                    ' that the reference is assigned. An employee with col_ID 12 leaves
                    ' col_Delegee at 12.
                    Me._col_Delegee = value.col_ID
                Else
                    ' CType(Nothing, Integer) is 0, so clearing the employee leaves key 0 rather
                    ' than null, matching the NOT NULL column type.
                    Me._col_Delegee = CType(Nothing, Integer)
                End If

                Me.SendPropertyChanged("tbl_RosterEmployee")

            End If

        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the roster function: the key col_FunctionID matches
    ''' tbl_RosterFunction.col_ID, and the old function's collection loses this row before the new
    ''' one gains it.
    ''' </summary>
    <Association(Name:="tbl_RosterFunction_tbl_RosterFunctionDelegate", Storage:="_tbl_RosterFunction", ThisKey:="col_FunctionID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_RosterFunction() As tbl_RosterFunction
        Get
            Return Me._tbl_RosterFunction.Entity
        End Get
        Set(ByVal value As tbl_RosterFunction)
            Dim previousValue As tbl_RosterFunction = Me._tbl_RosterFunction.Entity
            If ((Object.Equals(previousValue, value) _
                        = False) _
                        OrElse (Me._tbl_RosterFunction.HasLoadedOrAssignedValue = False)) Then

                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_RosterFunction.Entity = Nothing
                    previousValue.tbl_RosterFunctionDelegates.Remove(Me)
                End If

                Me._tbl_RosterFunction.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_RosterFunctionDelegates.Add(Me)
                    Me._col_FunctionID = value.col_ID
                Else
                    ' Clearing the function sets the key to 0, as with the employee key.
                    Me._col_FunctionID = CType(Nothing, Integer)
                End If

                Me.SendPropertyChanged("tbl_RosterFunction")

            End If

        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Sends a shared args object with an empty property name, so listeners learn only that some
    ''' change is coming. It must run before the field is written so a tracker can still see the old
    ''' values.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Unlike the changing event, this passes the name of the property that changed, such as
    ''' "col_Delegee" or "tbl_RosterEmployee".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub

    ''' <summary>
    ''' One shared instance serves every PropertyChanging call, so none of them allocates new args.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

End Class

''' <summary>
''' A roster label with display name, color and flags. It may point at one SMS template through
''' col_SmsTemplateID and owns reminder types through col_LabelID.
''' </summary>
<Table(Name:="dbo.tbl_RosterLabels")> _
Public Class tbl_RosterLabel
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Same submit stamping as the delegate class: col_UserID takes the current user id on Update
    ''' and Insert only.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)

        Select Case changeAction
            Case ChangeAction.Update
                col_UserID = Torritix.Security.User.UserId
            Case ChangeAction.Insert
                col_UserID = Torritix.Security.User.UserId
        End Select
    End Sub
    ''' <summary>
    ''' Returns the identity key, which is 0 until the row has been inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Storage fields that LINQ to SQL fills directly on load. All but the key, name and
    ''' col_Predefined are nullable.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_DisplayName As String
    Private _col_Color As System.Nullable(Of Integer)
    Private _col_Predefined As Boolean
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_AppointmentTypeID As System.Nullable(Of Integer)
    Private _col_LabelID As System.Nullable(Of Integer)
    Private _col_Deleted As System.Nullable(Of Boolean)
    Private _col_SmsTemplateID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Collection of reminder types whose col_RosterLabelID equals this label's col_LabelID, not
    ''' its col_ID.
    ''' </summary>
    Private _tbl_ReminderTypes As EntitySet(Of tbl_ReminderType)

    Private _tbl_SmsTemplate As EntityRef(Of tbl_SmsTemplate)

    Public Sub New()
        ' The attach and detach callbacks run when items are added to or removed from the set,
        ' keeping each reminder type's back-reference in step.
        Me._tbl_ReminderTypes = New EntitySet(Of tbl_ReminderType)(AddressOf Me.attach_tbl_ReminderTypes, AddressOf Me.detach_tbl_ReminderTypes)

        Me._tbl_SmsTemplate = New EntityRef(Of tbl_SmsTemplate)()

    End Sub


    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                       = False) Then

                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")

            End If

        End Set
    End Property

    ''' <summary>
    ''' Required column limited to 50 characters by the database. The setter checks neither length
    ''' nor null. String.Equals is ordinal and copes with Nothing on either side.
    ''' </summary>
    <Column(Storage:="_col_DisplayName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_DisplayName() As String
        Get
            Return Me._col_DisplayName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_DisplayName, value) = False) Then

                Me.SendPropertyChanging()
                Me._col_DisplayName = value
                Me.SendPropertyChanged("col_DisplayName")

            End If

        End Set
    End Property

    ''' <summary>
    ''' Nullable integer; Nothing means no color is stored.
    ''' </summary>
    <Column(Storage:="_col_Color", DbType:="Int")> _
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

    <Column(Storage:="_col_Predefined", DbType:="Bit NOT NULL")> _
    Public Property col_Predefined() As Boolean
        Get
            Return Me._col_Predefined
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_Predefined = value) _
                       = False) Then

                Me.SendPropertyChanging()
                Me._col_Predefined = value
                Me.SendPropertyChanged("col_Predefined")

            End If

        End Set
    End Property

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

    <Column(Storage:="_col_AppointmentTypeID", DbType:="Int")> _
    Public Property col_AppointmentTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AppointmentTypeID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AppointmentTypeID.Equals(value) = False) Then

                Me.SendPropertyChanging()
                Me._col_AppointmentTypeID = value
                Me.SendPropertyChanged("col_AppointmentTypeID")

            End If

        End Set
    End Property

    ''' <summary>
    ''' This value, not col_ID, is the key the tbl_ReminderTypes association matches, so changing it
    ''' changes which reminder types belong to the label.
    ''' </summary>
    <Column(Storage:="_col_LabelID", DbType:="Int")> _
    Public Property col_LabelID() As System.Nullable(Of Integer)
        Get
            Return Me._col_LabelID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_LabelID.Equals(value) = False) Then

                Me.SendPropertyChanging()
                Me._col_LabelID = value
                Me.SendPropertyChanged("col_LabelID")

            End If

        End Set
    End Property

    ''' <summary>
    ''' Nullable bit, so it can be True, False or Nothing. Setting it changes only the column and
    ''' does not delete the row.
    ''' </summary>
    <Column(Storage:="_col_Deleted", DbType:="Bit")> _
    Public Property col_Deleted() As System.Nullable(Of Boolean)
        Get
            Return Me._col_Deleted
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._col_Deleted.Equals(value) = False) Then

                Me.SendPropertyChanging()
                Me._col_Deleted = value
                Me.SendPropertyChanged("col_Deleted")

            End If

        End Set
    End Property

    <Column(Storage:="_col_SmsTemplateID", DbType:="Int")> _
    Public Property col_SmsTemplateID() As System.Nullable(Of Integer)
        Get
            Return Me._col_SmsTemplateID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_SmsTemplateID.Equals(value) = False) Then
                ' Same guard as the delegate keys: once tbl_SmsTemplate is loaded or assigned, a
                ' different raw key throws and the template must be changed through the reference.
                If Me._tbl_SmsTemplate.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging()
                Me._col_SmsTemplateID = value
                Me.SendPropertyChanged("col_SmsTemplateID")

            End If

        End Set
    End Property

    ''' <summary>
    ''' Parent side of the reminder type link, so it has no IsForeignKey. Each reminder type carries
    ''' the foreign key in col_RosterLabelID.
    ''' </summary>
    <Association(Name:="tbl_RosterLabel_tbl_ReminderType", Storage:="_tbl_ReminderTypes", ThisKey:="col_LabelID", OtherKey:="col_RosterLabelID")> _
    Public Property tbl_ReminderTypes() As EntitySet(Of tbl_ReminderType)
        Get
            Return Me._tbl_ReminderTypes
        End Get
        Set(ByVal value As EntitySet(Of tbl_ReminderType))
            ' Assign replaces the set's contents, so the detach and attach callbacks below run for
            ' the items removed and added.
            Me._tbl_ReminderTypes.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Child side of the SMS template link: col_SmsTemplateID matches tbl_SmsTemplate.col_ID.
    ''' </summary>
    <Association(Name:="tbl_SmsTemplate_tbl_RosterLabel", Storage:="_tbl_SmsTemplate", ThisKey:="col_SmsTemplateID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_SmsTemplate() As tbl_SmsTemplate
        Get
            Return Me._tbl_SmsTemplate.Entity
        End Get
        Set(ByVal value As tbl_SmsTemplate)
            Dim previousValue As tbl_SmsTemplate = Me._tbl_SmsTemplate.Entity
            If ((Object.Equals(previousValue, value) _
                        = False) _
                        OrElse (Me._tbl_SmsTemplate.HasLoadedOrAssignedValue = False)) Then

                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_SmsTemplate.Entity = Nothing
                    ' Clears the reference before removing this label from the old template's
                    ' tbl_RosterLabels, so a nested call back into this setter finds nothing to
                    ' unlink.
                    previousValue.tbl_RosterLabels.Remove(Me)
                End If

                Me._tbl_SmsTemplate.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_RosterLabels.Add(Me)
                    ' Writes the field directly, because the col_SmsTemplateID setter would throw
                    ' now that the reference is assigned.
                    Me._col_SmsTemplateID = value.col_ID
                Else
                    ' Here the key is nullable, so clearing the template stores Nothing, not the 0
                    ' the delegate class's Integer keys get.
                    Me._col_SmsTemplateID = CType(Nothing, System.Nullable(Of Integer))
                End If

                Me.SendPropertyChanged("tbl_SmsTemplate")

            End If

        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Called when a reminder type joins tbl_ReminderTypes. It raises changing on this label, then
    ''' points the item's tbl_RosterLabel at it so the item's key and reference follow.
    ''' </summary>
    Private Sub attach_tbl_ReminderTypes(ByVal entity As tbl_ReminderType)
        Me.SendPropertyChanging()
        entity.tbl_RosterLabel = Me
    End Sub

    ''' <summary>
    ''' Called when a reminder type leaves the set. It clears that item's tbl_RosterLabel reference.
    ''' </summary>
    Private Sub detach_tbl_ReminderTypes(ByVal entity As tbl_ReminderType)
        Me.SendPropertyChanging()
        entity.tbl_RosterLabel = Nothing
    End Sub

End Class
