Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_Offer, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_Offer")>
Partial Public Class tbl_Offer
    Inherits EntityBase

    ''' <summary>
    ''' The class has two optional parents, a customer and a responsible user, and no child sets, so
    ''' there is no constructor.
    ''' </summary>
    Private _tbl_Customer As EntityRef(Of tbl_Customer)
    Private _tbl_User As EntityRef(Of tbl_User)

    ''' <summary>
    ''' Returns the identity key, which is 0 until the insert, when AutoSync.OnInsert copies the
    ''' generated value back.
    ''' </summary>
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
            ' The lambda writes the customer's col_ID into col_CustomerID, or Nothing when the
            ' customer is cleared.
            EntityAssociation.AssignParent(Me, _tbl_Customer, value, Function(p) p.tbl_Offers, Sub(p) If p IsNot Nothing Then col_CustomerID = p.col_ID Else col_CustomerID = Nothing)
        End Set
    End Property

    ''' <summary>
    ''' This link joins col_ResponsibleUserID, not a column named after the user, to the user's
    ''' col_ID.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_Offer", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            ' Setting a user with col_ID 2 makes col_ResponsibleUserID 2. The user's tbl_Offers is
            ' the collection on its side.
            EntityAssociation.AssignParent(Me, _tbl_User, value, Function(p) p.tbl_Offers, Sub(p) If p IsNot Nothing Then col_ResponsibleUserID = p.col_ID Else col_ResponsibleUserID = Nothing)
        End Set
    End Property
End Class
