Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_LabOrder, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_LabOrder")>
Partial Public Class tbl_LabOrder
    Inherits EntityBase

    ''' <summary>
    ''' Each EntityRef is a structure whose Entity is Nothing until a parent is loaded or assigned.
    ''' The two sets are built in the constructor below.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_Lab As EntityRef(Of tbl_Lab)
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
    Private _tbl_LabOrderSubs As EntitySet(Of tbl_LabOrderSub)
    Private _tbl_LabResults As EntitySet(Of tbl_LabResult)

    ''' <summary>
    ''' Builds both child sets with callbacks. Adding a sub or a result points its tbl_LabOrder at
    ''' this order, and removing one sets it to Nothing. The getters below return the fields without
    ''' a guard, so they rely on this constructor having run.
    ''' </summary>
    Public Sub New()
        _tbl_LabOrderSubs = New EntitySet(Of tbl_LabOrderSub)(Sub(e) e.tbl_LabOrder = Me, Sub(e) e.tbl_LabOrder = Nothing)
        _tbl_LabResults = New EntitySet(Of tbl_LabResult)(Sub(e) e.tbl_LabOrder = Me, Sub(e) e.tbl_LabOrder = Nothing)
    End Sub

    ''' <summary>
    ''' Hands EntityBase the key. It is 0 on a new order until the insert, when AutoSync.OnInsert
    ''' copies back the database-generated identity.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' The three foreign keys are nullable Int columns, so an order can be stored with no linked
    ''' user, lab or status row.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_OrderedByUserID As Integer?

    <Column(DbType:="Int")>
    Public Property col_LabID As Integer?

    <Column(DbType:="Int")>
    Public Property col_StatusEnumID As Integer?

    <Association(Name:="tbl_User_tbl_LabOrder", Storage:="_tbl_User", ThisKey:="col_OrderedByUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            ' The lambda copies the user's col_ID into col_OrderedByUserID (a user with col_ID 12
            ' gives 12) and clears it for Nothing. p.tbl_LabOrders is the collection on the user's
            ' side.
            EntityAssociation.AssignParent(Me, _tbl_User, value, Function(p) p.tbl_LabOrders, Sub(p) If p IsNot Nothing Then col_OrderedByUserID = p.col_ID Else col_OrderedByUserID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_Lab_tbl_LabOrder", Storage:="_tbl_Lab", ThisKey:="col_LabID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Lab As tbl_Lab
        Get
            Return _tbl_Lab.Entity
        End Get
        Set(value As tbl_Lab)
            EntityAssociation.AssignParent(Me, _tbl_Lab, value, Function(p) p.tbl_LabOrders, Sub(p) If p IsNot Nothing Then col_LabID = p.col_ID Else col_LabID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' The status is held as a tbl_EnumValue row, joined through col_StatusEnumID.
    ''' </summary>
    <Association(Name:="tbl_EnumValue_tbl_LabOrder", Storage:="_tbl_EnumValue", ThisKey:="col_StatusEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue As tbl_EnumValue
        Get
            Return _tbl_EnumValue.Entity
        End Get
        Set(value As tbl_EnumValue)
            EntityAssociation.AssignParent(Me, _tbl_EnumValue, value, Function(p) p.tbl_LabOrders, Sub(p) If p IsNot Nothing Then col_StatusEnumID = p.col_ID Else col_StatusEnumID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_LabOrder_tbl_LabOrderSub", Storage:="_tbl_LabOrderSubs", ThisKey:="col_ID", OtherKey:="col_LabOrderID")>
    Public Property tbl_LabOrderSubs As EntitySet(Of tbl_LabOrderSub)
        Get
            Return _tbl_LabOrderSubs
        End Get
        Set(value As EntitySet(Of tbl_LabOrderSub))
            ' Assign replaces the set's contents with value's and runs the remove and add
            ' callbacks, so the subs that move have their tbl_LabOrder updated.
            _tbl_LabOrderSubs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_LabOrder_tbl_LabResult", Storage:="_tbl_LabResults", ThisKey:="col_ID", OtherKey:="col_LabOrderID")>
    Public Property tbl_LabResults As EntitySet(Of tbl_LabResult)
        Get
            Return _tbl_LabResults
        End Get
        Set(value As EntitySet(Of tbl_LabResult))
            _tbl_LabResults.Assign(value)
        End Set
    End Property
End Class
