Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_UserTypeTranslation, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_UserTypeTranslation")>
Partial Public Class tbl_UserTypeTranslation
    Inherits EntityBase

    Private _tbl_UserType As EntityRef(Of tbl_UserType)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Database-generated and synced back on insert; a user type translation built in code reports
    ''' 0 until it is submitted.
    ''' </summary>
    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_refID As Integer?

    <Column(DbType:="NVarChar(100)")>
    Public Property col_LanguageCode As String

    ''' <summary>
    ''' Holds up to 100 characters and may be null, since the mapping has no NOT NULL.
    ''' </summary>
    <Column(DbType:="NVarChar(100)")>
    Public Property col_UserType As String

    ''' <summary>
    ''' col_refID holds the user type's col_ID. IsForeignKey puts the key on this side, so one user
    ''' type can carry many translations.
    ''' </summary>
    <Association(Name:="tbl_UserType_tbl_UserTypeTranslation", Storage:="_tbl_UserType", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_UserType As tbl_UserType
        Get
            Return _tbl_UserType.Entity
        End Get
        Set(value As tbl_UserType)
            ' Example: assigning a user type whose col_ID is 3 sets col_refID to 3; assigning
            ' Nothing sets it to null.
            EntityAssociation.AssignParent(Me, _tbl_UserType, value, Function(p) p.tbl_UserTypeTranslations, Sub(p) If p IsNot Nothing Then col_refID = p.col_ID Else col_refID = Nothing)
        End Set
    End Property
End Class
