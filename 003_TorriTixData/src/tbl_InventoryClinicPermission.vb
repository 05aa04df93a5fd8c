' Maps dbo.tbl_InventoryClinicPermission rows for LINQ to SQL. Each row pairs a clinic with an
' inventory location and carries an Active flag. Three references are kept in step with key
' columns. tbl_Clinic and tbl_InventoryLocation are many-to-one links that also update the
' parent's tbl_InventoryClinicPermissions collection. tbl_InventoryUnitLocalPermission shares this
' row's own primary key col_ID one to one. Each key setter throws once its reference is loaded or
' assigned, so from then on keys change only through the reference setters, which copy the
' parent's col_ID in.
Imports pvStdLib.modUtility
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<TableAttribute(Name:="dbo.tbl_InventoryClinicPermission")> _
Public Class tbl_InventoryClinicPermission
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The key is not database-generated; it is set directly or copied from the linked
    ''' tbl_InventoryUnitLocalPermission.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New
        ' All three references start empty, so every key setter works until its own reference is
        ' loaded or assigned.
        Me._tbl_InventoryLocation = CType(Nothing, EntityRef(Of tbl_InventoryLocation))
        Me._tbl_InventoryUnitLocalPermission = CType(Nothing, EntityRef(Of tbl_InventoryUnitLocalPermission))
        Me._tbl_Clinic = CType(Nothing, EntityRef(Of tbl_Clinic))
    End Sub

    Private _col_ID As Integer
    Private _col_ClinicID As Integer
    Private _col_LocationID As Integer
    Private _col_Active As Boolean

    Private _tbl_InventoryLocation As EntityRef(Of tbl_InventoryLocation)
    Private _tbl_InventoryUnitLocalPermission As EntityRef(Of tbl_InventoryUnitLocalPermission)
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)


    ''' <summary>
    ''' The association maps col_ID to the unit permission's col_ID, so this primary key also serves
    ''' as the foreign key of that one-to-one link.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value)  _
                        = false) Then
                ' Once the unit permission link exists, the row's identity follows it, and a
                ' direct change throws.
                If Me._tbl_InventoryUnitLocalPermission.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ClinicID", DbType:="Int NOT NULL")> _
    Public Property col_ClinicID() As Integer
        Get
            Return Me._col_ClinicID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ClinicID = value)  _
                        = false) Then
                ' A loaded or assigned clinic owns col_ClinicID, so changing the number directly
                ' throws.
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LocationID", DbType:="Int NOT NULL")> _
    Public Property col_LocationID() As Integer
        Get
            Return Me._col_LocationID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_LocationID = value)  _
                        = false) Then
                ' A loaded or assigned location owns col_LocationID, so changing the number
                ' directly throws.
                If Me._tbl_InventoryLocation.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_LocationID = value
                Me.SendPropertyChanged("col_LocationID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Active", DbType:="Bit NOT NULL")> _
    Public Property col_Active() As Boolean
        Get
            Return Me._col_Active
        End Get
        Set(ByVal value As Boolean)
            ' The flag defaults to False on a new object; only a real flip raises the events.
            If ((Me._col_Active = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Active = value
                Me.SendPropertyChanged("col_Active")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InventoryLocation_tbl_InventoryClinicPermission", Storage:="_tbl_InventoryLocation", ThisKey:="col_LocationID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_InventoryLocation() As tbl_InventoryLocation
        Get
            Return Me._tbl_InventoryLocation.Entity
        End Get
        Set(ByVal value As tbl_InventoryLocation)
            Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocation.Entity
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_InventoryLocation.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The old location is detached first: this side is cleared, and then this row is
                ' removed from that location's collection.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryLocation.Entity = Nothing
                    previousValue.tbl_InventoryClinicPermissions.Remove(Me)
                End If
                Me._tbl_InventoryLocation.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryClinicPermissions.Add(Me)
                    ' The field is written directly because the col_LocationID setter would now
                    ' throw. For example, a location with col_ID 4 sets the key to 4.
                    Me._col_LocationID = value.col_ID
                Else
                    ' The column is NOT NULL, so removing the location leaves 0 rather than
                    ' Nothing.
                    Me._col_LocationID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryLocation")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InventoryUnitLocalPermission_tbl_InventoryClinicPermission", Storage:="_tbl_InventoryUnitLocalPermission", ThisKey:="col_ID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_InventoryUnitLocalPermission() As tbl_InventoryUnitLocalPermission
        Get
            Return Me._tbl_InventoryUnitLocalPermission.Entity
        End Get
        Set(ByVal value As tbl_InventoryUnitLocalPermission)
            Dim previousValue As tbl_InventoryUnitLocalPermission = Me._tbl_InventoryUnitLocalPermission.Entity
            ' The setter also runs when nothing was ever loaded or assigned, so a first assignment
            ' of Nothing still takes effect.
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_InventoryUnitLocalPermission.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' In the one-to-one link the old partner holds a single back reference. This side
                ' is cleared first, and then that back reference is set to Nothing.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryUnitLocalPermission.Entity = Nothing
                    previousValue.tbl_InventoryClinicPermission = Nothing
                End If
                Me._tbl_InventoryUnitLocalPermission.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryClinicPermission = Me
                    ' Linking a unit permission with col_ID 12 makes this row's primary key 12, so
                    ' swapping the reference changes the row's identity.
                    Me._col_ID = value.col_ID
                Else
                    ' Clearing the link sets the primary key itself to 0.
                    Me._col_ID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryUnitLocalPermission")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Clinic_tbl_InventoryClinicPermission", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set(ByVal value As tbl_Clinic)
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Clinic.Entity = Nothing
                    ' As with the location, this row is removed from the old clinic's
                    ' tbl_InventoryClinicPermissions before the new clinic is attached.
                    previousValue.tbl_InventoryClinicPermissions.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryClinicPermissions.Add(Me)
                    ' The clinic's col_ID is copied into the field, bypassing the guarded
                    ' col_ClinicID setter.
                    Me._col_ClinicID = value.col_ID
                Else
                    ' col_ClinicID is NOT NULL, so clearing the clinic gives 0.
                    Me._col_ClinicID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' One shared args object with an empty name serves every PropertyChanging raise on every
    ''' instance.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Overloads Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            ' Raised only when a handler is attached, which skips the work when nothing listens.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Overloads Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' A new args object per call carries the specific property name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
