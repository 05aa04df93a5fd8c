Option Strict Off
Option Explicit On

Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common
Imports Torritix.Security

#Region "Context"

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext
#Region "Nested Support Classes"
#Region ""
#Region "Actions - contains methods that modify or manipulate the database."
    'MetaData
    Partial Public NotInheritable Class RichTextTemplateMetaData : Implements IDisposable
        Private Context As TorriTixDataContext

        Public Function GetTemplates(Optional pFilterDepartments As Boolean = False, Optional pStandardTextEnumID() As DevTypes.RichTextTemplate = Nothing,
                                     Optional pAnimalId As Integer = Integer.MinValue, Optional pIgnoreFolders As Boolean = False, Optional pFolderList As List(Of Integer) = Nothing,
                                     Optional pSortByName As Boolean = False) As List(Of tbl_RTFTemplateMetaData)


            Dim q1 As IQueryable(Of tbl_RTFTemplateMetaData)

            If pFilterDepartments Then
                Dim departmentIDs As IQueryable(Of Integer) = From d In Context.tbl_UserAccountClients Where d.col_RefUserID = User.UserId Select d.col_DepartmentID
                q1 = (From c In Context.tbl_RTFTemplateMetaDatas
                      Join g In Context.tbl_RTFTemplateDepartments On c.col_ID Equals g.col_TemplateID Where departmentIDs.ToArray.Contains(g.col_DepartmentID) Select c).Union(From c In Context.tbl_RTFTemplateMetaDatas Where c.tbl_RTFTemplateDepartments.Count = 0 Select c)
            Else
                q1 = Context.tbl_RTFTemplateMetaDatas
            End If

            If pAnimalId <> Integer.MinValue Then
                Dim animalSpeciesId As Integer? = (From a In Context.tbl_Animals Where a.col_ID = pAnimalId Select a.tbl_AnimalSpecy).FirstOrDefault?.col_ID
                If animalSpeciesId.HasValue Then
                    Dim templateIDs As IQueryable(Of Integer) = (From s In Context.tbl_RTFTemplateSpecies Where s.col_SpeciesID = animalSpeciesId Select s.col_TemplateID).Union((From t In Context.tbl_RTFTemplateMetaDatas Where t.tbl_RTFTemplateSpecies.Count = 0 Select t.col_ID))
                    q1 = From w In q1 Where templateIDs.Contains(w.col_ID)
                End If
            End If

            If Not pStandardTextEnumID Is Nothing Then
                q1 = From w In q1 Where pStandardTextEnumID.Contains(w.col_StandardLetterTypeEnumID)
            End If

            If Not pFolderList Is Nothing Then
                q1 = From w In q1 Where pFolderList.Contains(w.col_ID) Or pFolderList.Contains(w.col_ParentRowID)
            End If

            If pIgnoreFolders Then q1 = From w In q1 Where w.col_IsFolder = False

            If pSortByName Then Return (From w In q1 Order By w.col_Caption).ToList Else Return (From w In q1 Order By w.col_SortIndex).ToList

        End Function

    End Class
#End Region
#End Region '#Region ""
#End Region 'End "Nested Support Classes"
End Class
#End Region '#Region "Context"
