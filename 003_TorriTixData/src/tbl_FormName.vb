Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_FormName, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_FormName")>
Partial Public Class tbl_FormName
    Inherits EntityBase

    ''' <summary>
    ''' User roles whose col_FormNameID equals this col_ID. The set is created in New and never
    ''' replaced.
    ''' </summary>
    Private _tbl_UserRoles As EntitySet(Of tbl_UserRole)
    ''' <summary>
    ''' Document metadata rows linked through col_FormID. That name differs from the col_FormNameID
    ''' used by the user-role link.
    ''' </summary>
    Private _tbl_RTFDocumentMetaDatas As EntitySet(Of tbl_RTFDocumentMetaData)

    ''' <summary>
    ''' Both sets are created with callbacks that set or clear the child's tbl_FormName, so adding
    ''' or removing a child updates its reference to this form.
    ''' </summary>
    Public Sub New()
        _tbl_UserRoles = New EntitySet(Of tbl_UserRole)(Sub(e) e.tbl_FormName = Me, Sub(e) e.tbl_FormName = Nothing)
        _tbl_RTFDocumentMetaDatas = New EntitySet(Of tbl_RTFDocumentMetaData)(Sub(e) e.tbl_FormName = Me, Sub(e) e.tbl_FormName = Nothing)
    End Sub

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    ''' <summary>
    ''' ThisKey col_ID matches OtherKey col_FormNameID on each user role.
    ''' </summary>
    <Association(Name:="tbl_FormName_tbl_UserRole", Storage:="_tbl_UserRoles", ThisKey:="col_ID", OtherKey:="col_FormNameID")>
    Public Property tbl_UserRoles As EntitySet(Of tbl_UserRole)
        Get
            Return _tbl_UserRoles
        End Get
        Set(value As EntitySet(Of tbl_UserRole))
            _tbl_UserRoles.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' ThisKey col_ID matches OtherKey col_FormID on each metadata row. The setter again uses
    ''' Assign, so the set made in New is kept.
    ''' </summary>
    <Association(Name:="tbl_FormName_tbl_RTFDocumentMetaData", Storage:="_tbl_RTFDocumentMetaDatas", ThisKey:="col_ID", OtherKey:="col_FormID")>
    Public Property tbl_RTFDocumentMetaDatas As EntitySet(Of tbl_RTFDocumentMetaData)
        Get
            Return _tbl_RTFDocumentMetaDatas
        End Get
        Set(value As EntitySet(Of tbl_RTFDocumentMetaData))
            _tbl_RTFDocumentMetaDatas.Assign(value)
        End Set
    End Property
End Class
