Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_UserTitleTranslation, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_UserTitleTranslation")>
Partial Public Class tbl_UserTitleTranslation
    Inherits EntityBase

    Private _tbl_UserTitle As EntityRef(Of tbl_UserTitle)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' ThisKey on the association below refers to this member by its exact spelling, col_refID.
    ''' </summary>
    <Column(DbType:="Int")>
    Public Property col_refID As Integer?

    ''' <summary>
    ''' Holds up to 100 characters per the NVarChar(100) mapping. Null is allowed because the type
    ''' has no NOT NULL.
    ''' </summary>
    <Column(DbType:="NVarChar(100)")>
    Public Property col_LanguageCode As String

    <Column(DbType:="NVarChar(100)")>
    Public Property col_Title As String

    <Association(Name:="tbl_UserTitle_tbl_UserTitleTranslation", Storage:="_tbl_UserTitle", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_UserTitle As tbl_UserTitle
        Get
            Return _tbl_UserTitle.Entity
        End Get
        Set(value As tbl_UserTitle)
            ' Setting a title copies its col_ID into col_refID and passes the title's
            ' tbl_UserTitleTranslations collection to AssignParent. Setting Nothing clears
            ' col_refID to null.
            EntityAssociation.AssignParent(Me, _tbl_UserTitle, value, Function(p) p.tbl_UserTitleTranslations, Sub(p) If p IsNot Nothing Then col_refID = p.col_ID Else col_refID = Nothing)
        End Set
    End Property
End Class
