Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_Offer, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_Offer")>
Partial Public Class tbl_Offer
    Inherits EntityBase

    Private _tbl_Customer As EntityRef(Of tbl_Customer)
    Private _tbl_User As EntityRef(Of tbl_User)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_CustomerID As Integer?

    <Column(DbType:="Int")>
    Public Property col_ResponsibleUserID As Integer?

    <Association(Name:="tbl_Customer_tbl_Offer", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer As tbl_Customer
        Get
            Return _tbl_Customer.Entity
        End Get
        Set(value As tbl_Customer)
            Dim previousValue As tbl_Customer = _tbl_Customer.Entity
            If previousValue IsNot value OrElse Not _tbl_Customer.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_Customer.Entity = Nothing
                    previousValue.tbl_Offers.Remove(Me)
                End If
                _tbl_Customer.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Offers.Add(Me)
                    col_CustomerID = value.col_ID
                Else
                    col_CustomerID = Nothing
                End If
            End If
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_Offer", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            Dim previousValue As tbl_User = _tbl_User.Entity
            If previousValue IsNot value OrElse Not _tbl_User.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_User.Entity = Nothing
                    previousValue.tbl_Offers.Remove(Me)
                End If
                _tbl_User.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Offers.Add(Me)
                    col_ResponsibleUserID = value.col_ID
                Else
                    col_ResponsibleUserID = Nothing
                End If
            End If
        End Set
    End Property
End Class
