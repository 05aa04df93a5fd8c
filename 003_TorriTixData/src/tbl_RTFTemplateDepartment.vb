Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps a row of dbo.tbl_RTFTemplateDepartment, keyed by col_ID, with the columns and links the other records use.
''' </summary>
<Table(Name:="dbo.tbl_RTFTemplateDepartment")>
Partial Public Class tbl_RTFTemplateDepartment
    Inherits EntityBase

    ''' <summary>
    ''' Backing for the two parent links. EntityRef is a structure, so these fields start empty
    ''' without any setup in a constructor, and the Storage names on the association attributes
    ''' below point LINQ to SQL at them.
    ''' </summary>
    Private _tbl_Department As EntityRef(Of tbl_Department)
    Private _tbl_RTFTemplateMetaData As EntityRef(Of tbl_RTFTemplateMetaData)

    ''' <summary>
    ''' Returns the IDENTITY key, which the database assigns and AutoSync.OnInsert copies back after
    ''' insert, so a new row that has not been submitted yet reports 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)>
    Public Property col_ID As Integer

    <Column(DbType:="Int NOT NULL")>
    Public Property col_DepartmentID As Integer

    <Column(DbType:="Int NOT NULL")>
    Public Property col_TemplateID As Integer

    <Column(DbType:="Int")>
    Public Property col_DepartmentCatalogueID As Integer?

    <Column(DbType:="Int")>
    Public Property col_UserID As Integer?

    <Association(Name:="tbl_Department_tbl_RTFTemplateDepartment", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department As tbl_Department
        Get
            Return _tbl_Department.Entity
        End Get
        Set(value As tbl_Department)
            ' The key callback copies the department's col_ID into col_DepartmentID. Because that
            ' column is a plain Integer, clearing the link with Nothing stores 0 rather than a
            ' null, so a cleared row still carries a key value.
            EntityAssociation.AssignParent(Me, _tbl_Department, value, Function(p) p.tbl_RTFTemplateDepartments, Sub(p) If p IsNot Nothing Then col_DepartmentID = p.col_ID Else col_DepartmentID = Nothing)
        End Set
    End Property

    <Association(Name:="tbl_RTFTemplateMetaData_tbl_RTFTemplateDepartment", Storage:="_tbl_RTFTemplateMetaData", ThisKey:="col_TemplateID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RTFTemplateMetaData As tbl_RTFTemplateMetaData
        Get
            Return _tbl_RTFTemplateMetaData.Entity
        End Get
        Set(value As tbl_RTFTemplateMetaData)
            EntityAssociation.AssignParent(Me, _tbl_RTFTemplateMetaData, value, Function(p) p.tbl_RTFTemplateDepartments, Sub(p) If p IsNot Nothing Then col_TemplateID = p.col_ID Else col_TemplateID = Nothing)
        End Set
    End Property
End Class
