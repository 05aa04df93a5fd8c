' Maps each row of dbo.tbl_CustomerConsent to an object that the LINQ to SQL runtime can load,
' track and write back. Every column setter compares the new value with the stored one and, only
' on a real change, raises PropertyChanging before writing the field and PropertyChanged after it;
' the DataContext relies on these events to learn that the entity is dirty. Two EntityRef fields
' hold the related consent and customer. Their association setters keep the key columns and the
' parents' tbl_CustomerConsents collections in step. Once either reference is loaded or assigned,
' its key column can no longer be set directly, so callers change that relationship through the
' reference.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_CustomerConsent")> _
Public Class tbl_CustomerConsent
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Database-generated identity: on a new object it stays 0 until an insert succeeds and
    ''' AutoSync.OnInsert copies the new key back.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_CustomerID As Integer

    Private _col_ConsentID As Integer

    Private _col_ResponseType As Integer

    Private _col_CreatedDate As Date

    Private _col_ModifiedDate As Date

    Private _col_UserID As Integer

    Private _col_SignatureUrl As String

    Private _col_Type As Integer

    ''' <summary>
    ''' Parent consent, either loaded or explicitly assigned; its HasLoadedOrAssignedValue decides
    ''' whether col_ConsentID may still be written directly.
    ''' </summary>
    Private _tbl_Consent As EntityRef(Of tbl_Consent)

    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so listeners learn that the object is about to change but not which property; only
    ''' PropertyChanged carries a name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Exposes the primary key through the EntityBase contract; for an object not yet inserted this
    ''' returns 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    ''' <summary>
    ''' Both references start empty, so HasLoadedOrAssignedValue is False and the key columns can be
    ''' set freely until a parent is attached or loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_Consent = New EntityRef(Of tbl_Consent)()
        Me._tbl_Customer = New EntityRef(Of tbl_Customer)()

    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Setting the value it already holds, e.g. 5 over 5, raises no events and leaves
            ' change tracking untouched.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CustomerID = value) = False) Then
                ' Refuses a raw key change once a customer object is attached or loaded, because
                ' the key and the reference would then disagree; assign tbl_Customer instead,
                ' which updates the field itself.
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ConsentID", DbType:="Int NOT NULL")> _
    Public Property col_ConsentID() As Integer
        Get
            Return Me._col_ConsentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ConsentID = value) = False) Then
                If Me._tbl_Consent.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ConsentID = value
                Me.SendPropertyChanged("col_ConsentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ResponseType", DbType:="Int NOT NULL")> _
    Public Property col_ResponseType() As Integer
        Get
            Return Me._col_ResponseType
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ResponseType = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ResponseType = value
                Me.SendPropertyChanged("col_ResponseType")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CreatedDate", DbType:="DateTime NOT NULL")> _
    Public Property col_CreatedDate() As Date
        Get
            Return Me._col_CreatedDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_CreatedDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CreatedDate = value
                Me.SendPropertyChanged("col_CreatedDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ModifiedDate", DbType:="DateTime NOT NULL")> _
    Public Property col_ModifiedDate() As Date
        Get
            Return Me._col_ModifiedDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_ModifiedDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ModifiedDate = value
                Me.SendPropertyChanged("col_ModifiedDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SignatureUrl", DbType:="NVarChar(2000)")> _
    Public Property col_SignatureUrl() As String
        Get
            Return Me._col_SignatureUrl
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals treats two Nothing values as equal but Nothing and an empty
            ' string as different, so replacing an empty URL with Nothing counts as a change and
            ' is saved as NULL.
            If (String.Equals(Me._col_SignatureUrl, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SignatureUrl = value
                Me.SendPropertyChanged("col_SignatureUrl")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Type", DbType:="Int NOT NULL")> _
    Public Property col_Type() As Integer
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Type = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Type = value
                Me.SendPropertyChanged("col_Type")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Consent_tbl_CustomerConsent", Storage:="_tbl_Consent", ThisKey:="col_ConsentID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Consent() As tbl_Consent
        Get
            Return Me._tbl_Consent.Entity
        End Get
        Set(ByVal value As tbl_Consent)
            Dim previousValue As tbl_Consent = Me._tbl_Consent.Entity
            ' Runs when the object differs or when the reference has never been loaded or
            ' assigned, so even a first assignment of Nothing marks the reference as assigned and
            ' from then on blocks direct writes to col_ConsentID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Consent.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before the old consent's collection drops this row, so
                ' if that removal calls back into this setter, the setter finds nothing attached
                ' and stops at the equality check.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Consent.Entity = Nothing
                    previousValue.tbl_CustomerConsents.Remove(Me)
                End If
                Me._tbl_Consent.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CustomerConsents.Add(Me)
                    ' Example: assigning a consent whose col_ID is 7 adds this row to that
                    ' consent's tbl_CustomerConsents and writes 7 straight into the field,
                    ' bypassing the col_ConsentID guard; only a tbl_Consent PropertyChanged is
                    ' raised.
                    Me._col_ConsentID = value.col_ID
                Else
                    ' Nothing converted to Integer is 0, so detaching the consent leaves
                    ' col_ConsentID at 0, not NULL.
                    Me._col_ConsentID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Consent")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same detach-then-attach order as tbl_Consent, keeping the old and new customers'
    ''' lists and col_CustomerID consistent; assigning Nothing leaves col_CustomerID at 0.
    ''' </summary>
    <Association(Name:="tbl_Customer_tbl_CustomerConsent", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_CustomerConsents.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_CustomerConsents.Add(Me)
                    Me._col_CustomerID = value.col_ID
                Else
                    Me._col_CustomerID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler _
                Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
#End Region

#Region "INotifyPropertyChanged Members"
    Public Event PropertyChanged As PropertyChangedEventHandler _
                Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
#End Region

    ''' <summary>
    ''' Called before the field changes, so a change tracker can still read the old values when the
    ''' event arrives.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds new args on each call so each notification names its property, including the
    ''' association names tbl_Consent and tbl_Customer.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
