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

    <Column(DbType:="Int")>
    Public Property col_refID As Integer?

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
            Dim previousValue As tbl_UserTitle = _tbl_UserTitle.Entity
            If previousValue IsNot value OrElse Not _tbl_UserTitle.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    _tbl_UserTitle.Entity = Nothing
                    previousValue.tbl_UserTitleTranslations.Remove(Me)
                End If
                _tbl_UserTitle.Entity = value
                If value IsNot Nothing Then
                    value.tbl_UserTitleTranslations.Add(Me)
                    col_refID = value.col_ID
                Else
                    col_refID = Nothing
                End If
            End If
        End Set
    End Property
End Class
