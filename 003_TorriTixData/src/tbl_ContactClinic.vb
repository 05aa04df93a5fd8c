' Maps one row of dbo.tbl_ContactClinic for LINQ to SQL, pairing a clinic and a contact type with
' a contact value, an optional user ID, a comment and a receipt-visibility integer. Each column
' setter skips values equal to the stored one; otherwise it raises PropertyChanging, writes the
' field, then raises PropertyChanged with the property name. Once a related clinic or contact type
' is loaded or assigned, its foreign key can only change through the association property, which
' writes the key field itself and keeps the parent's tbl_ContactClinics collection in step.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_ContactClinic")>
Partial Public Class tbl_ContactClinic
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance is reused for every PropertyChanging event, so listeners receive an
    ''' empty property name and cannot tell which column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_ClinicID As Integer
    Private _col_ContactTypeID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Comment As String
    Private _col_ContactValue As String
    Private _col_IsVisibleInReceipt As Integer
    Private _tbl_ContactType As EntityRef(Of tbl_ContactType)
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)

    Public Sub New()
        MyBase.New()
        ' CType(Nothing, ...) yields the default EntityRef, which holds no entity and reports
        ' HasLoadedOrAssignedValue as False.
        Me._tbl_ContactType = CType(Nothing, EntityRef(Of tbl_ContactType))
        Me._tbl_Clinic = CType(Nothing, EntityRef(Of tbl_Clinic))
    End Sub

    ''' <summary>
    ''' The database generates this identity value, and AutoSync.OnInsert copies it back into the
    ''' field after an insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Column(Storage:="_col_ClinicID", DbType:="Int NOT NULL")>
    Public Property col_ClinicID() As Integer
        Get
            Return Me._col_ClinicID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ClinicID = value) = False) Then
                ' Changing the raw key while a clinic object is attached would leave key and
                ' reference disagreeing, so the exception forces the change through tbl_Clinic; an
                ' equal value never reaches this check.
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ContactTypeID", DbType:="Int NOT NULL")>
    Public Property col_ContactTypeID() As Integer
        Get
            Return Me._col_ContactTypeID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ContactTypeID = value) = False) Then
                If Me._tbl_ContactType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ContactTypeID = value
                Me.SendPropertyChanged("col_ContactTypeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, so setting Nothing over Nothing
            ' raises no events, while Nothing to 5 does.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(200)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' Nothing and an empty string count as different, and so do "a" and "A".
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ContactValue", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_ContactValue() As String
        Get
            Return Me._col_ContactValue
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ContactValue, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ContactValue = value
                Me.SendPropertyChanged("col_ContactValue")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsVisibleInReceipt", DbType:="Int NOT NULL")>
    Public Property col_IsVisibleInReceipt() As Integer
        Get
            Return Me._col_IsVisibleInReceipt
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsVisibleInReceipt = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsVisibleInReceipt = value
                Me.SendPropertyChanged("col_IsVisibleInReceipt")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ContactType_tbl_ContactClinic", Storage:="_tbl_ContactType", ThisKey:="col_ContactTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ContactType() As tbl_ContactType
        Get
            Return Me._tbl_ContactType.Entity
        End Get
        Set(ByVal value As tbl_ContactType)
            Dim previousValue As tbl_ContactType = Me._tbl_ContactType.Entity
            ' The setter also runs for an equal value when the reference was never loaded or
            ' assigned, so assigning Nothing to a fresh object still marks the reference assigned
            ' and writes the key.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_ContactType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before this object is removed from the old contact
                ' type's collection, so the old link is already gone while that collection
                ' updates.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_ContactType.Entity = Nothing
                    previousValue.tbl_ContactClinics.Remove(Me)
                End If
                Me._tbl_ContactType.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_ContactClinics.Add(Me)
                    ' The key field is written directly because the col_ContactTypeID setter would
                    ' now throw; a contact type with col_ID 7 gives key 7, and only
                    ' tbl_ContactType is announced.
                    Me._col_ContactTypeID = value.col_ID
                Else
                    ' CType(Nothing, Integer) is 0, so detaching the contact type leaves key 0 in
                    ' a NOT NULL column.
                    Me._col_ContactTypeID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_ContactType")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Clinic_tbl_ContactClinic", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set(ByVal value As tbl_Clinic)
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            ' Same rules as the contact type association, with the old clinic losing this row from
            ' tbl_ContactClinics before the new one gains it.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_ContactClinics.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_ContactClinics.Add(Me)
                    Me._col_ClinicID = value.col_ID
                Else
                    Me._col_ClinicID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every setter calls this before writing its field, so a listener can still read the old
    ''' value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
