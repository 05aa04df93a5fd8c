Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_AgriaClaim, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_AgriaClaim")>
Partial Public Class tbl_AgriaClaim
    Inherits EntityBase

    ''' <summary>
    ''' EntityRef is a structure, so both references start empty. Their getters return Nothing until
    ''' the context loads a parent or a setter assigns one.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    ''' <summary>
    ''' Returns the identity key, which stays 0 on a new record until the insert writes the
    ''' generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int")>
    Public Property col_ResponsibleUserID As Integer?

    <Column(DbType:="Int")>
    Public Property col_JournalID As Integer?

    ''' <summary>
    ''' The setter hands AssignParent the user's tbl_AgriaClaims collection and a callback for the
    ''' key. The callback writes the user's col_ID into col_ResponsibleUserID, for example 7 for a
    ''' user with col_ID 7, or Nothing when the user is Nothing.
    ''' </summary>
    <Association(Name:="tbl_User_tbl_AgriaClaim", Storage:="_tbl_User", ThisKey:="col_ResponsibleUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User As tbl_User
        Get
            Return _tbl_User.Entity
        End Get
        Set(value As tbl_User)
            EntityAssociation.AssignParent(Me, _tbl_User, value, Function(p) p.tbl_AgriaClaims, Sub(p) If p IsNot Nothing Then col_ResponsibleUserID = p.col_ID Else col_ResponsibleUserID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_Journal_tbl_AgriaClaim", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal As tbl_Journal
        Get
            Return _tbl_Journal.Entity
        End Get
        Set(value As tbl_Journal)
            ' Same pattern for the journal: it writes col_JournalID and hands over the journal's
            ' tbl_AgriaClaims.
            EntityAssociation.AssignParent(Me, _tbl_Journal, value, Function(p) p.tbl_AgriaClaims, Sub(p) If p IsNot Nothing Then col_JournalID = p.col_ID Else col_JournalID = Nothing)
        End Set
    End Property
End Class
