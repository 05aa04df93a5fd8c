' Maps one row of dbo.tbl_ValidationError for LINQ to SQL, linking it to a customer and a mobile
' user through foreign keys and association properties that keep both sides in step. Scalar
' setters notify only on real changes. The two foreign-key setters refuse to run once their
' related entity is loaded or assigned, so those changes go through tbl_Customer or tbl_User. The
' unmapped col_Batch opens its own data context per access and picks a routine from PVID, visit
' number and status code. On insert or update, OnValidate stamps col_UserID.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll
Imports pvStdLib

<Table(Name:="dbo.tbl_ValidationError")>
Public Class tbl_ValidationError
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_CustomerID As Integer?
    Private _col_PVID As Integer?
    Private _col_StatusCode As Integer?
    Private _col_StatusMsg As String
    Private _col_MobileUserID As Integer?
    Private _col_UserID As Integer?
    Private _col_AnimalIdentity As String
    Private _col_ProducerName As String
    Private _col_VisitNoFromVetSystem As String
    ''' <summary>
    ''' Reference to the user whose col_ID is held in col_MobileUserID, not in col_UserID.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)
    ''' <summary>
    ''' Reference to the customer keyed by col_CustomerID. Both references gate their key setters
    ''' through HasLoadedOrAssignedValue.
    ''' </summary>
    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region " Methods from EntityBase "
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
#End Region

#Region " Properties "
    ''' <summary>
    ''' Not a mapped column: every read and write opens a fresh TorriTixDataContext and delegates to
    ''' it, so the value is never cached on this object. Without a PVID the getter returns False.
    ''' </summary>
    Public Property col_Batch As Boolean
        Get
            Using db As New TorriTixDataContext
                If col_PVID IsNot Nothing Then
                    ' An empty or missing visit number marks an animal record. For example, PVID 5
                    ' with no visit number reads GetBatch(5).
                    If String.IsNullOrEmpty(col_VisitNoFromVetSystem) Then 'It's Animal
                        Return db.GetBatch(col_PVID.Value)
                    Else
                        ' With a visit number, status code 12 selects the visit routine. Any other
                        ' code, including Nothing, falls to the insemination routine.
                        If col_StatusCode IsNot Nothing AndAlso col_StatusCode = 12 Then 'It's Visit
                            Return db.GetConfirmedAnimalIdentity(col_PVID.Value)
                        Else 'It's Insemination
                            Return db.GetConfirmedInseminationAnimalIdentity(col_PVID.Value)
                        End If
                    End If
                Else
                    Return False
                End If
            End Using
        End Get
        Set(value As Boolean)
            ' The setter follows the same branching as the getter, but with no PVID the value is
            ' silently dropped.
            Using db As New TorriTixDataContext
                If col_PVID IsNot Nothing Then
                    If String.IsNullOrEmpty(col_VisitNoFromVetSystem) Then 'It's Animal
                        db.SetBatch(col_PVID.Value, value)
                    Else
                        ' Visit and insemination writes also need an animal identity, and the
                        ' write is skipped if it is empty. The getter has no such check, so a
                        ' visit row with PVID 5 and no identity can be read but not set.
                        If Not String.IsNullOrEmpty(col_AnimalIdentity) Then
                            If col_StatusCode IsNot Nothing AndAlso col_StatusCode = 12 Then 'It's Visit
                                db.SetConfirmedAnimalIdentity(col_PVID.Value, value)
                            Else 'It's Insemination
                                db.SetConfirmedInseminationAnimalIdentity(col_PVID.Value, value)
                            End If
                        End If
                    End If
                End If
            End Using
        End Set
    End Property
#End Region

#Region "ILinqToSql Implementation"

    Public Sub Validate() Implements ILinqToSqlValidate.Validate

    End Sub

    ''' <summary>
    ''' On insert or update, the row is stamped with the current user's id in col_UserID, and a
    ''' delete leaves it unchanged. The assignment goes through the property setter, so a changed id
    ''' raises the usual notifications.
    ''' </summary>
    Private Sub OnValidate(action As ChangeAction)
        If action = ChangeAction.Insert Or action = ChangeAction.Update Then
            col_UserID = Torritix.Security.User.UserId 'Stamp change user
        End If
    End Sub

#End Region

    Public Sub New()
        ' Resets both references to an empty EntityRef. HasLoadedOrAssignedValue then starts
        ' False, and the key setters accept ids until a related entity is loaded or set.
        _tbl_User = Nothing
        _tbl_Customer = Nothing
    End Sub

    ''' <summary>
    ''' Identity key filled by the database and read back after insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID As Integer
        Get
            Return _col_ID
        End Get
        Set(value As Integer)
            If Not (_col_ID = value) Then
                SendPropertyChanging()
                _col_ID = value
                SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int")>
    Public Property col_CustomerID As Integer?
        Get
            Return _col_CustomerID
        End Get
        Set(value As Integer?)
            If Not _col_CustomerID.Equals(value) Then
                ' Once the customer object is loaded or assigned, the id may not be changed
                ' directly, because it would disagree with that object. Set tbl_Customer instead,
                ' which writes the field itself.
                If _tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                SendPropertyChanging()
                _col_CustomerID = value
                SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PVID", DbType:="Int")>
    Public Property col_PVID As Integer?
        Get
            Return _col_PVID
        End Get
        Set(value As Integer?)
            If Not _col_PVID.Equals(value) Then
                SendPropertyChanging()
                _col_PVID = value
                SendPropertyChanged("col_PVID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StatusCode", DbType:="Int")>
    Public Property col_StatusCode As Integer?
        Get
            Return _col_StatusCode
        End Get
        Set(value As Integer?)
            If Not _col_StatusCode.Equals(value) Then
                SendPropertyChanging()
                _col_StatusCode = value
                SendPropertyChanged("col_StatusCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StatusMsg", DbType:="NVarChar(MAX)")>
    Public Property col_StatusMsg As String
        Get
            Return _col_StatusMsg
        End Get
        Set(value As String)
            If Not String.Equals(_col_StatusMsg, value) Then
                SendPropertyChanging()
                _col_StatusMsg = value
                SendPropertyChanged("col_StatusMsg")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MobileUserID", DbType:="Int")>
    Public Property col_MobileUserID As Integer?
        Get
            Return _col_MobileUserID
        End Get
        Set(value As Integer?)
            If Not _col_MobileUserID.Equals(value) Then
                ' Same guard for the mobile user key: after tbl_User is loaded or assigned, change
                ' it through tbl_User.
                If _tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                SendPropertyChanging()
                _col_MobileUserID = value
                SendPropertyChanged("col_MobileUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID As Integer?
        Get
            Return _col_UserID
        End Get
        Set(value As Integer?)
            ' Unlike col_MobileUserID, this key has no association guard, and OnValidate
            ' overwrites it on insert and update.
            If Not _col_UserID.Equals(value) Then
                SendPropertyChanging()
                _col_UserID = value
                SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalIdentity", DbType:="NVarChar(50)")>
    Public Property col_AnimalIdentity As String
        Get
            Return _col_AnimalIdentity
        End Get
        Set(value As String)
            If Not String.Equals(_col_AnimalIdentity, value) Then
                SendPropertyChanging()
                _col_AnimalIdentity = value
                SendPropertyChanged("col_AnimalIdentity")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ProducerName", DbType:="NVarChar(50)")>
    Public Property col_ProducerName As String
        Get
            Return _col_ProducerName
        End Get
        Set(value As String)
            If Not String.Equals(_col_ProducerName, value) Then
                SendPropertyChanging()
                _col_ProducerName = value
                SendPropertyChanged("col_ProducerName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_VisitNoFromVetSystem", DbType:="NVarChar(50)")>
    Public Property col_VisitNoFromVetSystem As String
        Get
            Return _col_VisitNoFromVetSystem
        End Get
        Set(value As String)
            If Not String.Equals(_col_VisitNoFromVetSystem, value) Then
                SendPropertyChanging()
                _col_VisitNoFromVetSystem = value
                SendPropertyChanged("col_VisitNoFromVetSystem")
            End If
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_ValidationError", Storage:="_tbl_User", ThisKey:="col_MobileUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = _tbl_User.Entity
            ' Runs when the user differs or when nothing has been loaded or assigned yet, so the
            ' first assignment, even of Nothing, is recorded.
            If Not Object.Equals(previousValue, value) OrElse Not _tbl_User.HasLoadedOrAssignedValue Then
                SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    ' The reference is cleared before the row is removed from the old user's
                    ' collection. If that removal sets this property back to Nothing, the equality
                    ' test sees no change and does not recurse.
                    _tbl_User.Entity = Nothing
                    previousValue.tbl_ValidationErrors.Remove(Me)
                End If
                _tbl_User.Entity = value
                If value IsNot Nothing Then
                    value.tbl_ValidationErrors.Add(Me)
                    ' The key field is written directly, not through col_MobileUserID, whose guard
                    ' would throw now that the reference holds a value. For example, moving from
                    ' user 3 to user 7 removes the row from user 3's tbl_ValidationErrors, adds it
                    ' to user 7's, and sets the key to 7.
                    _col_MobileUserID = value.col_ID
                Else
                    _col_MobileUserID = Nothing
                End If
                SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Customer_tbl_ValidationError", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer As tbl_Customer
        Get
            Return _tbl_Customer.Entity
        End Get
        Set(value As tbl_Customer)
            Dim previousValue As tbl_Customer = _tbl_Customer.Entity
            ' Mirrors tbl_User for the customer side, keeping the customer's tbl_ValidationErrors
            ' collection and _col_CustomerID consistent with the reference.
            If Not Object.Equals(previousValue, value) OrElse Not _tbl_Customer.HasLoadedOrAssignedValue Then
                SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    _tbl_Customer.Entity = Nothing
                    previousValue.tbl_ValidationErrors.Remove(Me)
                End If
                _tbl_Customer.Entity = value
                If value IsNot Nothing Then
                    value.tbl_ValidationErrors.Add(Me)
                    _col_CustomerID = value.col_ID
                Else
                    ' Clearing the customer also clears the key to Nothing, so the row is saved
                    ' with no customer.
                    _col_CustomerID = Nothing
                End If
                SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            ' Uses the shared argument with an empty name, so listeners are told a change is
            ' coming but not which property.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            ' Raised after the field is written, carrying the changed property's name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
