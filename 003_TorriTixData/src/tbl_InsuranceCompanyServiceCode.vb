' Maps rows of the dbo.tbl_InsuranceCompanyServiceCode table to objects for LINQ to SQL, with one
' property per column and two navigable references, one to an insurance company and one to an
' account client. Each setter first compares the old and new values, then raises PropertyChanging,
' stores the value and raises PropertyChanged with the property name, so change tracking sees the
' entity before it is written. The foreign key fields and their EntityRef references are kept in
' step. The reference setters copy the target's col_ID into the key field, and the key setters
' refuse a change once the reference is loaded or assigned.
Imports pvStdLib.modUtility
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<TableAttribute(Name:="dbo.tbl_InsuranceCompanyServiceCode")> _
Public Class tbl_InsuranceCompanyServiceCode
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Public Overrides Function GetID() As Integer
        ' Returns the identity key, which is 0 on a new object until the insert syncs the
        ' generated value back.
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New
        ' CType(Nothing, ...) gives an empty EntityRef structure, so HasLoadedOrAssignedValue
        ' starts False and the key setters can be used until a reference is loaded or assigned.
        Me._tbl_InsuranceCompany = CType(Nothing, EntityRef(Of tbl_InsuranceCompany))
        Me._tbl_AccountClient = CType(Nothing, EntityRef(Of tbl_AccountClient))
    End Sub

    Private _col_ID As Integer
    Private _col_InsuranceCompanyID As Integer
    Private _col_ServiceCode As String
    ''' <summary>
    ''' Nullable because the column is a plain Int; Nothing stands for a row with no account client.
    ''' </summary>
    Private _col_AccountClientID As System.Nullable(Of Integer)
    Private _col_UserID As System.Nullable(Of Integer)

    Private _tbl_InsuranceCompany As EntityRef(Of tbl_InsuranceCompany)
    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert makes LINQ to SQL read the database-assigned identity
    ''' back into _col_ID after the row is inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' An unchanged value raises no events, so assigning the same number does not mark the
            ' entity modified.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InsuranceCompanyID", DbType:="Int NOT NULL")> _
    Public Property col_InsuranceCompanyID() As Integer
        Get
            Return Me._col_InsuranceCompanyID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_InsuranceCompanyID = value)  _
                        = false) Then
                ' Once the company reference is loaded or assigned, the key may only change
                ' through tbl_InsuranceCompany; changing the raw ID here would let key and object
                ' disagree, so it throws.
                If Me._tbl_InsuranceCompany.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_InsuranceCompanyID = value
                Me.SendPropertyChanged("col_InsuranceCompanyID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ServiceCode", DbType:="NVarChar(50)")> _
    Public Property col_ServiceCode() As String
        Get
            Return Me._col_ServiceCode
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side, so changing Nothing to ""
            ' still counts as a change.
            If (String.Equals(Me._col_ServiceCode, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ServiceCode = value
                Me.SendPropertyChanged("col_ServiceCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountClientID", DbType:="Int")> _
    Public Property col_AccountClientID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AccountClientID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing versus 0 as
            ' different, so setting 0 on a Nothing value raises both events.
            If (Me._col_AccountClientID.Equals(value) = false) Then
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' col_UserID has no association in this class, so unlike the other key setters it has
            ' no reference guard.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InsuranceCompany_tbl_InsuranceCompanyServiceCode", Storage:="_tbl_InsuranceCompany", ThisKey:="col_InsuranceCompanyID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_InsuranceCompany() As tbl_InsuranceCompany
        Get
            Return Me._tbl_InsuranceCompany.Entity
        End Get
        Set(ByVal value As tbl_InsuranceCompany)
            Dim previousValue As tbl_InsuranceCompany = Me._tbl_InsuranceCompany.Entity
            ' The setter also runs when the reference was never loaded or assigned, so assigning
            ' Nothing to a fresh object still goes through the assignment.
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_InsuranceCompany.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The old company is detached first: this side is cleared, and then this row is
                ' removed from the old company's child collection.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InsuranceCompany.Entity = Nothing
                    previousValue.tbl_InsuranceCompanyServiceCodes.Remove(Me)
                End If
                Me._tbl_InsuranceCompany.Entity = value
                If (Not (value) Is Nothing) Then
                    ' The key is written to the field directly, because the col_InsuranceCompanyID
                    ' setter would now throw. For example, a company with col_ID 7 leaves
                    ' _col_InsuranceCompanyID at 7.
                    value.tbl_InsuranceCompanyServiceCodes.Add(Me)
                    Me._col_InsuranceCompanyID = value.col_ID
                Else
                    ' The column is NOT NULL, so clearing the reference sets the key to 0 instead
                    ' of Nothing.
                    Me._col_InsuranceCompanyID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_InsuranceCompany")
            End If
        End Set
    End Property

    <Association(Name:="tbl_AccountClient_tbl_InsuranceCompanyServiceCode", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(ByVal value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AccountClient.Entity = Nothing
                    ' This follows the company pattern: this row is removed from the old client's
                    ' tbl_InsuranceCompanyServiceCodes before the new client is linked.
                    previousValue.tbl_InsuranceCompanyServiceCodes.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InsuranceCompanyServiceCodes.Add(Me)
                    ' The client's col_ID goes into the field, bypassing the col_AccountClientID
                    ' setter and its guard.
                    Me._col_AccountClientID = value.col_ID
                Else
                    ' The column is nullable, so clearing the reference sets the key to Nothing,
                    ' not 0.
                    Me._col_AccountClientID = CType(Nothing,Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' One shared args object with an empty property name serves every PropertyChanging raise, so
    ''' listeners learn only that something on this object is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Overloads Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing delegate VB generates for the event; it is Nothing
        ' when no handler is attached, and then nothing is raised.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Overloads Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' Unlike PropertyChanging, each call builds new args that carry the changed property's
            ' name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
