' Maps one row of dbo.tbl_Insemination to a LINQ to SQL entity. Each property wraps a private
' field and raises PropertyChanging before the write and PropertyChanged after it, which is how a
' DataContext tracks edits. Two foreign-key pairs keep the key field and the loaded reference in
' step: col_VisitID with tbl_Visit, and col_ResponsibleUserID with tbl_User. Each reference setter
' also moves this row between the old and new parent's tbl_Inseminations collection. The child
' collection of salary codes points its items back here through attach and detach callbacks wired
' in the constructor, and OnValidate stamps col_UserID before an insert or update is written.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll

<TableAttribute(Name:="dbo.tbl_Insemination")>
Public Class tbl_Insemination
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Identity primary key: it stays 0 on a new instance until an insert. After the insert,
    ''' AutoSync.OnInsert copies the generated value back, so GetID returns 0 before the first
    ''' submit.
    ''' </summary>
    Private _col_ID As Integer
    ''' <summary>
    ''' Foreign key to tbl_Visit.col_ID, kept in step by the tbl_Visit setter.
    ''' </summary>
    Private _col_VisitID As Integer?
    ''' <summary>
    ''' OnValidate stamps this on every insert or update; unlike col_ResponsibleUserID it is not
    ''' tied to the tbl_User reference.
    ''' </summary>
    Private _col_UserID As Integer?
    Private _col_InseminationTypeEnumID As Integer
    Private _col_SalaryCode As String
    Private _col_FemaleNumber As String
    Private _col_MaleNumber As String
    Private _col_Testingcode As String
    Private _col_Km As Integer?
    Private _col_SexedSemen As String
    Private _col_ContainerNumber As String
    Private _col_SentGenoDate As Date?
    Private _col_FreezingNumber As String
    Private _col_CollectingSemenContainerType As Integer?
    Private _col_RDate As Date?
    ''' <summary>
    ''' Foreign key to tbl_User.col_ID, kept in step by the tbl_User setter.
    ''' </summary>
    Private _col_ResponsibleUserID As Integer?
    Private _col_GUID As Guid?
    Private _col_VisitDHPID As Integer?
    Private _col_Species As String
    Private _col_GenoCode As String
    Private _col_SentDHPDate As Date?
    Private _col_ConfirmedAnimalIdentity As Boolean
    Private _col_SemenCode As String
    Private _col_GenderSeparated As Boolean
    Private _col_EmbryoNumber As String
    Private _col_EmbryoControlNumber As String
    ''' <summary>
    ''' Child rows whose col_InseminationID matches col_ID. The constructor creates this set with
    ''' callbacks that set each item's back-reference.
    ''' </summary>
    Private _tbl_InseminationSalaryCodes As EntitySet(Of tbl_InseminationSalaryCode)
    ''' <summary>
    ''' Reference keyed by col_ResponsibleUserID, not by col_UserID.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_Visit As EntityRef(Of tbl_Visit)

    ''' <summary>
    ''' A single shared instance with an empty property name serves every PropertyChanging raise
    ''' from all instances, since the handler only needs to know that this entity is about to
    ''' change. PropertyChanged, by contrast, gets a new args object naming the property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Returns the mapped primary key for EntityBase callers; see col_ID for its value before
    ''' insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function


    Public Sub Validate() Implements ILinqToSqlValidate.Validate

    End Sub

    ''' <summary>
    ''' LINQ to SQL finds a method of this name and signature on the entity and calls it during
    ''' SubmitChanges with the pending action. For Insert and Update it overwrites col_UserID with
    ''' Security.User.UserId, so any value a caller set is replaced, while a Delete leaves the row
    ''' untouched. The assignment goes through the property, so the change events fire only when the
    ''' value differs.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            col_UserID = Security.User.UserId
        End If
    End Sub

    ''' <summary>
    ''' The EntitySet gets the attach and detach callbacks, so adding or removing an item here also
    ''' sets its back-reference. Both EntityRef fields start at their default, with
    ''' HasLoadedOrAssignedValue False until a value is loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _tbl_InseminationSalaryCodes = New EntitySet(Of tbl_InseminationSalaryCode)(AddressOf attach_tbl_InseminationSalaryCodes, AddressOf detach_tbl_InseminationSalaryCodes)
        _tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        _tbl_Visit = CType(Nothing, EntityRef(Of tbl_Visit))
    End Sub

    <ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(ByVal value As Integer)
            ' Equal values return early, so no events fire and the change tracker records nothing.
            If Not (_col_ID = value) Then
                SendPropertyChanging()
                _col_ID = value
                SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_VisitID", DbType:="Int")>
    Public Property col_VisitID() As Integer?
        Get
            Return _col_VisitID
        End Get
        Set(ByVal value As Integer?)
            ' Nullable Equals treats two Nothing values as equal, so clearing an already empty key
            ' does nothing.
            If Not _col_VisitID.Equals(value) Then
                ' Once tbl_Visit is loaded or assigned, the key may change only through that
                ' property, which writes _col_VisitID directly. Setting the key here would leave
                ' it disagreeing with the loaded entity, so the setter throws.
                If _tbl_Visit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                SendPropertyChanging()
                _col_VisitID = value
                SendPropertyChanged("col_VisitID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return _col_UserID
        End Get
        Set(ByVal value As Integer?)
            If Not _col_UserID.Equals(value) Then
                SendPropertyChanging()
                _col_UserID = value
                SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_InseminationTypeEnumID", DbType:="Int NOT NULL")>
    Public Property col_InseminationTypeEnumID() As Integer
        Get
            Return _col_InseminationTypeEnumID
        End Get
        Set(ByVal value As Integer)
            If Not (_col_InseminationTypeEnumID = value) Then
                SendPropertyChanging()
                _col_InseminationTypeEnumID = value
                SendPropertyChanged("col_InseminationTypeEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped NOT NULL with CanBeNull False, while a new instance starts with Nothing here, so a
    ''' value has to be assigned before the row is inserted.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_SalaryCode", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)>
    Public Property col_SalaryCode() As String
        Get
            Return _col_SalaryCode
        End Get
        Set(ByVal value As String)
            ' String.Equals compares ordinally and treats Nothing as equal only to Nothing, so
            ' changing between Nothing and an empty string counts as a change.
            If Not String.Equals(_col_SalaryCode, value) Then
                SendPropertyChanging()
                _col_SalaryCode = value
                SendPropertyChanged("col_SalaryCode")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_FemaleNumber", DbType:="NVarChar(50)")>
    Public Property col_FemaleNumber() As String
        Get
            Return _col_FemaleNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_FemaleNumber, value) Then
                SendPropertyChanging()
                _col_FemaleNumber = value
                SendPropertyChanged("col_FemaleNumber")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_MaleNumber", DbType:="NVarChar(50)")>
    Public Property col_MaleNumber() As String
        Get
            Return _col_MaleNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_MaleNumber, value) Then
                SendPropertyChanging()
                _col_MaleNumber = value
                SendPropertyChanged("col_MaleNumber")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Testingcode", DbType:="NVarChar(10)")>
    Public Property col_Testingcode() As String
        Get
            Return _col_Testingcode
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_Testingcode, value) Then
                SendPropertyChanging()
                _col_Testingcode = value
                SendPropertyChanged("col_Testingcode")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Km", DbType:="Int")>
    Public Property col_Km() As Integer?
        Get
            Return _col_Km
        End Get
        Set(ByVal value As Integer?)
            If Not _col_Km.Equals(value) Then
                SendPropertyChanging()
                _col_Km = value
                SendPropertyChanged("col_Km")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_SexedSemen", DbType:="NVarChar(10)")>
    Public Property col_SexedSemen() As String
        Get
            Return _col_SexedSemen
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_SexedSemen, value) Then
                SendPropertyChanging()
                _col_SexedSemen = value
                SendPropertyChanged("col_SexedSemen")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ContainerNumber", DbType:="NVarChar(20)")>
    Public Property col_ContainerNumber() As String
        Get
            Return _col_ContainerNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_ContainerNumber, value) Then
                SendPropertyChanging()
                _col_ContainerNumber = value
                SendPropertyChanged("col_ContainerNumber")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_SentGenoDate", DbType:="DateTime")>
    Public Property col_SentGenoDate() As Date?
        Get
            Return _col_SentGenoDate
        End Get
        Set(ByVal value As Date?)
            ' Nullable Date equality compares the full tick value, so a change in time of day
            ' alone counts as a change.
            If Not _col_SentGenoDate.Equals(value) Then
                SendPropertyChanging()
                _col_SentGenoDate = value
                SendPropertyChanged("col_SentGenoDate")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_FreezingNumber", DbType:="NVarChar(11)")>
    Public Property col_FreezingNumber() As String
        Get
            Return _col_FreezingNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_FreezingNumber, value) Then
                SendPropertyChanging()
                _col_FreezingNumber = value
                SendPropertyChanged("col_FreezingNumber")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_CollectingSemenContainerType", DbType:="Int")>
    Public Property col_CollectingSemenContainerType() As Integer?
        Get
            Return _col_CollectingSemenContainerType
        End Get
        Set(ByVal value As Integer?)
            If Not _col_CollectingSemenContainerType.Equals(value) Then
                SendPropertyChanging()
                _col_CollectingSemenContainerType = value
                SendPropertyChanged("col_CollectingSemenContainerType")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")>
    Public Property col_RDate() As Date?
        Get
            Return _col_RDate
        End Get
        Set(ByVal value As Date?)
            If Not _col_RDate.Equals(value) Then
                SendPropertyChanging()
                _col_RDate = value
                SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int")>
    Public Property col_ResponsibleUserID() As Integer?
        Get
            Return _col_ResponsibleUserID
        End Get
        Set(ByVal value As Integer?)
            ' Same rule as col_VisitID: once tbl_User is loaded or assigned, change the
            ' responsible user through that property.
            If Not _col_ResponsibleUserID.Equals(value) Then
                If _tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                SendPropertyChanging()
                _col_ResponsibleUserID = value
                SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_GUID", DbType:="UniqueIdentifier")>
    Public Property col_GUID() As Guid?
        Get
            Return _col_GUID
        End Get
        Set(ByVal value As Guid?)
            If Not _col_GUID.Equals(value) Then
                SendPropertyChanging()
                _col_GUID = value
                SendPropertyChanged("col_GUID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_VisitDHPID", DbType:="Int")>
    Public Property col_VisitDHPID() As Integer?
        Get
            Return _col_VisitDHPID
        End Get
        Set(ByVal value As Integer?)
            If Not _col_VisitDHPID.Equals(value) Then
                SendPropertyChanging()
                _col_VisitDHPID = value
                SendPropertyChanged("col_VisitDHPID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Species", DbType:="NVarChar(50)")>
    Public Property col_Species() As String
        Get
            Return _col_Species
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_Species, value) Then
                SendPropertyChanging()
                _col_Species = value
                SendPropertyChanged("col_Species")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_GenoCode", DbType:="NVarChar(50)")>
    Public Property col_GenoCode() As String
        Get
            Return _col_GenoCode
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_GenoCode, value) Then
                SendPropertyChanging()
                _col_GenoCode = value
                SendPropertyChanged("col_GenoCode")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_SentDHPDate", DbType:="DateTime")>
    Public Property col_SentDHPDate() As Date?
        Get
            Return _col_SentDHPDate
        End Get
        Set(ByVal value As Date?)
            If Not _col_SentDHPDate.Equals(value) Then
                SendPropertyChanging()
                _col_SentDHPDate = value
                SendPropertyChanged("col_SentDHPDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to a plain Boolean, so a new row writes False unless the value is set.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_ConfirmedAnimalIdentity", DbType:="Bit NOT NULL")>
    Public Property col_ConfirmedAnimalIdentity() As Boolean
        Get
            Return _col_ConfirmedAnimalIdentity
        End Get
        Set(ByVal value As Boolean)
            If Not (_col_ConfirmedAnimalIdentity = value) Then
                SendPropertyChanging()
                _col_ConfirmedAnimalIdentity = value
                SendPropertyChanged("col_ConfirmedAnimalIdentity")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_SemenCode", DbType:="NVarChar(50)")>
    Public Property col_SemenCode() As String
        Get
            Return _col_SemenCode
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_SemenCode, value) Then
                SendPropertyChanging()
                _col_SemenCode = value
                SendPropertyChanged("col_SemenCode")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_GenderSeparated", DbType:="Bit NOT NULL")>
    Public Property col_GenderSeparated() As Boolean
        Get
            Return _col_GenderSeparated
        End Get
        Set(ByVal value As Boolean)
            If Not (_col_GenderSeparated = value) Then
                SendPropertyChanging()
                _col_GenderSeparated = value
                SendPropertyChanged("col_GenderSeparated")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_EmbryoNumber", DbType:="NVarChar(100)")>
    Public Property col_EmbryoNumber() As String
        Get
            Return _col_EmbryoNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_EmbryoNumber, value) Then
                SendPropertyChanging()
                _col_EmbryoNumber = value
                SendPropertyChanged("col_EmbryoNumber")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_EmbryoControlNumber", DbType:="NVarChar(100)")>
    Public Property col_EmbryoControlNumber() As String
        Get
            Return _col_EmbryoControlNumber
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_col_EmbryoControlNumber, value) Then
                SendPropertyChanging()
                _col_EmbryoControlNumber = value
                SendPropertyChanged("col_EmbryoControlNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' One-to-many link from this row's col_ID to each salary code's col_InseminationID.
    ''' </summary>
    <AssociationAttribute(Name:="tbl_Insemination_tbl_InseminationSalaryCode", Storage:="_tbl_InseminationSalaryCodes", ThisKey:="col_ID", OtherKey:="col_InseminationID")>
    Public Property tbl_InseminationSalaryCodes() As EntitySet(Of tbl_InseminationSalaryCode)
        Get
            Return _tbl_InseminationSalaryCodes
        End Get
        Set(ByVal value As EntitySet(Of tbl_InseminationSalaryCode))
            ' Assign replaces the contents of the existing set rather than the set itself, so the
            ' attach and detach callbacks from the constructor stay wired.
            _tbl_InseminationSalaryCodes.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_User_tbl_Insemination", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = _tbl_User.Entity
            ' Proceeds when the entity differs, or when the reference has never been loaded or
            ' assigned. So even assigning Nothing to an unloaded reference marks it as assigned
            ' and clears the key.
            If Not Object.Equals(previousValue, value) OrElse Not _tbl_User.HasLoadedOrAssignedValue Then
                SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    ' The reference is cleared before this row is removed from the old user's
                    ' collection. If that removal leads back into this setter, it finds Nothing on
                    ' both sides and the check above ends it.
                    _tbl_User.Entity = Nothing
                    previousValue.tbl_Inseminations.Remove(Me)
                End If
                _tbl_User.Entity = value
                ' The key field is written directly because the col_ResponsibleUserID setter would
                ' now throw. For a user whose col_ID is 42 the key becomes 42; for Nothing it
                ' becomes an empty Integer?.
                If value IsNot Nothing Then
                    ' Adds this row to the new user's tbl_Inseminations, so both sides agree
                    ' without a reload.
                    value.tbl_Inseminations.Add(Me)
                    _col_ResponsibleUserID = New Nullable(Of Integer)(value.col_ID)
                Else
                    _col_ResponsibleUserID = New Nullable(Of Integer)()
                End If
                SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_Visit_tbl_Insemination", Storage:="_tbl_Visit", ThisKey:="col_VisitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Visit() As tbl_Visit
        Get
            Return _tbl_Visit.Entity
        End Get
        Set(ByVal value As tbl_Visit)
            ' Same steps as tbl_User, with col_VisitID as the key: for a visit whose col_ID is 7
            ' the key becomes 7, and Nothing clears it.
            Dim previousValue As tbl_Visit = _tbl_Visit.Entity
            If Not Object.Equals(previousValue, value) OrElse Not _tbl_Visit.HasLoadedOrAssignedValue Then
                SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    _tbl_Visit.Entity = Nothing
                    previousValue.tbl_Inseminations.Remove(Me)
                End If
                _tbl_Visit.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Inseminations.Add(Me)
                    _col_VisitID = New Nullable(Of Integer)(value.col_ID)
                Else
                    _col_VisitID = New Nullable(Of Integer)()
                End If
                SendPropertyChanged("tbl_Visit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called before every field write so the DataContext can record original values. The null
    ''' check on the event's backing delegate skips the raise when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised after the field is written, naming the changed property or association.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Run by the EntitySet when an item is added: this row is marked as changing, then the item's
    ''' tbl_Insemination reference is pointed here.
    ''' </summary>
    Private Sub attach_tbl_InseminationSalaryCodes(ByVal entity As tbl_InseminationSalaryCode)
        SendPropertyChanging()
        entity.tbl_Insemination = Me
    End Sub

    ''' <summary>
    ''' Run when an item is removed from the set; clears the item's back-reference to this row.
    ''' </summary>
    Private Sub detach_tbl_InseminationSalaryCodes(ByVal entity As tbl_InseminationSalaryCode)
        SendPropertyChanging()
        entity.tbl_Insemination = Nothing
    End Sub

End Class
