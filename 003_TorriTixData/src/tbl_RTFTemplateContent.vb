Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_RTFTemplateContent, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_RTFTemplateContent")>
Partial Public Class tbl_RTFTemplateContent
    Inherits EntityBase

    Private _tbl_RTFTemplateMetaDatas As EntitySet(Of tbl_RTFTemplateMetaData)

    Public Sub New()
        _tbl_RTFTemplateMetaDatas = New EntitySet(Of tbl_RTFTemplateMetaData)(Sub(e) e.tbl_RTFTemplateContent = Me, Sub(e) e.tbl_RTFTemplateContent = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="NVarChar(100)")>
    Public Property col_Text As String

    <Column(DbType:="Int")>
    Public Property col_UserID As Integer?

    <Association(Name:="tbl_RTFTemplateContent_tbl_RTFTemplateMetaData", Storage:="_tbl_RTFTemplateMetaDatas", ThisKey:="col_ID", OtherKey:="col_ContentID")>
    Public Property tbl_RTFTemplateMetaDatas As EntitySet(Of tbl_RTFTemplateMetaData)
        Get
            Return _tbl_RTFTemplateMetaDatas
        End Get
        Set(value As EntitySet(Of tbl_RTFTemplateMetaData))
            _tbl_RTFTemplateMetaDatas.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Set when the content was opened for reading only; not stored.
    ''' </summary>
    Public Property [ReadOnly] As Boolean
End Class
