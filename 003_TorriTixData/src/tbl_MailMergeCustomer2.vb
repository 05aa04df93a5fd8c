' Maps one row of dbo.tbl_MailMergeCustomer2 for LINQ to SQL, holding nullable integer and date
' columns plus two foreign-key links: one to tbl_MailMerge2 through col_MailMergeID and one to
' tbl_Customer through col_CustomerID. Every setter compares the old and new values, raises
' PropertyChanging before writing and PropertyChanged after, so a DataContext tracking the row
' sees its prior state. Each key column and its matching reference property share one piece of
' state. Assigning the reference rewrites the key, while writing the key is refused once the
' reference has been loaded or assigned.
Imports System
Imports System.Xml.Serialization
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_MailMergeCustomer2")> _
Public Class tbl_MailMergeCustomer2
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Events"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#End Region

#Region "Methods Private"
    ''' <summary>
    ''' One shared argument object serves every PropertyChanging raise, and it carries an empty
    ''' property name, so listeners learn only that some value on this row is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
#End Region

    Public Sub New()
        MyBase.New
        ' Both references start as default EntityRef values with nothing loaded or assigned, which
        ' is what allows col_MailMergeID and col_CustomerID to be written directly on a fresh row.
        Me._tbl_MailMerge2 = CType(Nothing, EntityRef(Of tbl_MailMerge2))
        Me._tbl_Customer = CType(Nothing, EntityRef(Of tbl_Customer))
    End Sub


#Region "col_ID"
    Private _col_ID As Integer

    ''' <summary>
    ''' The database generates this identity key, and AutoSync.OnInsert copies the generated number
    ''' back into _col_ID after the insert, replacing whatever a new row held before, which is 0 by
    ''' default.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set

            ' Skipping equal values stops an unchanged assignment from raising events or marking
            ' the row as modified.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If

        End Set
    End Property


    ''' <summary>
    ''' This must run before a field is written, because a change tracker listening here records the
    ''' row's state before the edit.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' This is raised after the write and, unlike the changing event, names the property, so bound
    ''' views can refresh just that value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


#End Region

#Region "col_MailMergeID"
    Private _col_MailMergeID As Nullable(Of Integer)

    <Column(Storage:="_col_MailMergeID", DbType:="Int")>  _
    Public Property col_MailMergeID() As Nullable(Of Integer)
        Get
            Return Me._col_MailMergeID
        End Get
        Set

            ' Nullable Equals treats two Nothing values as equal but Nothing and 0 as different,
            ' so clearing a key that held 0 still counts as a change.
            If (Me._col_MailMergeID.Equals(value) = false) Then
                ' Once the tbl_MailMerge2 reference is loaded or assigned, the key may only change
                ' through that reference, since writing the number here could leave key and object
                ' disagreeing. The library's exception is thrown before any event or write
                ' happens.
                If Me._tbl_MailMerge2.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MailMergeID = value
                Me.SendPropertyChanged("col_MailMergeID")
            End If

        End Set
    End Property

#End Region

#Region "col_CustomerID"
    Private _col_CustomerID As Nullable(Of Integer)

    <Column(Storage:="_col_CustomerID", DbType:="Int")>  _
    Public Property col_CustomerID() As Nullable(Of Integer)
        Get
            Return Me._col_CustomerID
        End Get
        Set

            If (Me._col_CustomerID.Equals(value) = false) Then
                ' This is the same guard as for col_MailMergeID, tied here to the tbl_Customer
                ' reference.
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If

        End Set
    End Property

#End Region

#Region "col_AnimalID"
    ''' <summary>
    ''' This is a plain nullable column with no association on this class, so it can be written at
    ''' any time without a foreign-key guard.
    ''' </summary>
    Private _col_AnimalID As Nullable(Of Integer)

    <Column(Storage:="_col_AnimalID", DbType:="Int")>  _
    Public Property col_AnimalID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalID
        End Get
        Set

            If (Me._col_AnimalID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If

        End Set
    End Property

#End Region

#Region "col_UsedSendMethodEnumID"
    Private _col_UsedSendMethodEnumID As Nullable(Of Integer)

    <Column(Storage:="_col_UsedSendMethodEnumID", DbType:="Int")>  _
    Public Property col_UsedSendMethodEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_UsedSendMethodEnumID
        End Get
        Set

            If (Me._col_UsedSendMethodEnumID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UsedSendMethodEnumID = value
                Me.SendPropertyChanged("col_UsedSendMethodEnumID")
            End If

        End Set
    End Property

#End Region

#Region "col_SentDate"
    Private _col_SentDate As Nullable(Of Date)

    <Column(Storage:="_col_SentDate", DbType:="DateTime")>  _
    Public Property col_SentDate() As Nullable(Of Date)
        Get
            Return Me._col_SentDate
        End Get
        Set

            If (Me._col_SentDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_SentDate = value
                Me.SendPropertyChanged("col_SentDate")
            End If

        End Set
    End Property

#End Region

#Region "col_DepartmentID"
    Private _col_DepartmentID As Nullable(Of Integer)

    <Column(Storage:="_col_DepartmentID", DbType:="Int")>  _
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set

            If (Me._col_DepartmentID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If

        End Set
    End Property

#End Region

#Region "col_UserID"
    Private _col_UserID As Nullable(Of Integer)

    <Column(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set

            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If

        End Set
    End Property

#End Region

#Region "tbl_MailMerge2"
    ''' <summary>
    ''' Holds the loaded or assigned tbl_MailMerge2 row, and its HasLoadedOrAssignedValue flag
    ''' decides whether col_MailMergeID may still be set directly.
    ''' </summary>
    Private _tbl_MailMerge2 As EntityRef(Of tbl_MailMerge2)

    <Association(Name:="tbl_MailMerge2_tbl_MailMergeCustomer2", Storage:="_tbl_MailMerge2", ThisKey:="col_MailMergeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_MailMerge2() As tbl_MailMerge2
        Get
            Return Me._tbl_MailMerge2.Entity
        End Get
        Set

            Dim previousValue As tbl_MailMerge2 = Me._tbl_MailMerge2.Entity

            ' The OrElse lets an assignment run even when the value matches, as long as nothing
            ' has been loaded or assigned yet. For example, on a new row with col_MailMergeID set
            ' to 5, assigning Nothing passes this test, marks the reference as assigned and clears
            ' the key to Nothing.
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_MailMerge2.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The old parent is detached first, with the reference cleared before Remove, so
                ' the parent's collection sees this row as already unlinked and the row never sits
                ' in two parents' collections.
                If ((Not (previousValue) Is Nothing)) Then
                    Me._tbl_MailMerge2.Entity = Nothing
                    previousValue.tbl_MailMergeCustomer2s.Remove(Me)
                End If
                Me._tbl_MailMerge2.Entity = value
                If ((Not (value) Is Nothing)) Then
                    value.tbl_MailMergeCustomer2s.Add(Me)
                    ' The key field is written directly, bypassing the col_MailMergeID setter and
                    ' its guard. Assigning a tbl_MailMerge2 whose col_ID is 7 leaves
                    ' col_MailMergeID at 7, with change events raised only under the name
                    ' tbl_MailMerge2.
                    Me._col_MailMergeID = value.col_ID
                Else
                    Me._col_MailMergeID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MailMerge2")
            End If

        End Set
    End Property

#End Region

#Region "tbl_Customer"
    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    <Association(Name:="tbl_Customer_tbl_MailMergeCustomer2", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set

            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity

            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' This mirrors the tbl_MailMerge2 setter: it detaches the row from the previous
                ' customer's collection, attaches it to the new one, then copies that customer's
                ' col_ID into col_CustomerID, or clears the key when Nothing is assigned.
                If ((Not (previousValue) Is Nothing)) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_MailMergeCustomer2s.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If ((Not (value) Is Nothing)) Then
                    value.tbl_MailMergeCustomer2s.Add(Me)
                    Me._col_CustomerID = value.col_ID
                Else
                    Me._col_CustomerID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If

        End Set
    End Property

#End Region

End Class
