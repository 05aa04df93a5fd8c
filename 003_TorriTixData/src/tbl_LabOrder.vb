Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_LabOrder, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_LabOrder")>
Partial Public Class tbl_LabOrder
    Inherits EntityBase

    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_Lab As EntityRef(Of tbl_Lab)
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
    Private _tbl_LabOrderSubs As EntitySet(Of tbl_LabOrderSub)
    Private _tbl_LabResults As EntitySet(Of tbl_LabResult)

    Public Sub New()
        _tbl_LabOrderSubs = New EntitySet(Of tbl_LabOrderSub)(Sub(e) e.tbl_LabOrder = Me, Sub(e) e.tbl_LabOrder = Nothing)
        _tbl_LabResults = New EntitySet(Of tbl_LabResult)(Sub(e) e.tbl_LabOrder = Me, Sub(e) e.tbl_LabOrder = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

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
            Dim previousValue As tbl_User = _tbl_User.Entity
            If previousValue IsNot value OrElse Not _tbl_User.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_User.Entity = Nothing
                    previousValue.tbl_LabOrders.Remove(Me)
                End If
                _tbl_User.Entity = value
                If value IsNot Nothing Then
                    value.tbl_LabOrders.Add(Me)
                    col_OrderedByUserID = value.col_ID
                Else
                    col_OrderedByUserID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_Lab_tbl_LabOrder", Storage:="_tbl_Lab", ThisKey:="col_LabID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Lab As tbl_Lab
        Get
            Return _tbl_Lab.Entity
        End Get
        Set(value As tbl_Lab)
            Dim previousValue As tbl_Lab = _tbl_Lab.Entity
            If previousValue IsNot value OrElse Not _tbl_Lab.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_Lab.Entity = Nothing
                    previousValue.tbl_LabOrders.Remove(Me)
                End If
                _tbl_Lab.Entity = value
                If value IsNot Nothing Then
                    value.tbl_LabOrders.Add(Me)
                    col_LabID = value.col_ID
                Else
                    col_LabID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabOrder", Storage:="_tbl_EnumValue", ThisKey:="col_StatusEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_EnumValue As tbl_EnumValue
        Get
            Return _tbl_EnumValue.Entity
        End Get
        Set(value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = _tbl_EnumValue.Entity
            If previousValue IsNot value OrElse Not _tbl_EnumValue.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_EnumValue.Entity = Nothing
                    previousValue.tbl_LabOrders.Remove(Me)
                End If
                _tbl_EnumValue.Entity = value
                If value IsNot Nothing Then
                    value.tbl_LabOrders.Add(Me)
                    col_StatusEnumID = value.col_ID
                Else
                    col_StatusEnumID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_LabOrder_tbl_LabOrderSub", Storage:="_tbl_LabOrderSubs", ThisKey:="col_ID", OtherKey:="col_LabOrderID")>
    Public Property tbl_LabOrderSubs As EntitySet(Of tbl_LabOrderSub)
        Get
            Return _tbl_LabOrderSubs
        End Get
        Set(value As EntitySet(Of tbl_LabOrderSub))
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
