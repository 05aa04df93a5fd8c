' Queries rich text template metadata rows through the shared Context. It lists all rows, looks
' one up by ID, filters by department or by caption text, and lists folders. A lookup by ID also
' hooks the returned row's PropertyChanged to EntityPropertyChanged. The caption search builds on
' GetTemplates and then adds the parent rows of each match.
Imports System.Data.Linq

Imports CommonBLL
Imports Torritix.Security
Imports TorriTix.Data.EntityExtensions
Imports System.Data.Linq.SqlClient
Imports System.Globals
Imports TorriTix.Common.Generic
Imports CommonJournal
Imports CommonJournalBLL

Partial Public Class TorriTixDataContext
  Inherits DataContext

  Partial Public NotInheritable Class RichTextTemplateMetaData

    Function GetStandardtextGroups() As IEnumerable(Of tbl_RTFTemplateMetaData)
      ' Every metadata row is returned unfiltered, and the query stays deferred until the caller
      ' enumerates it.
      Dim aTltResult As IEnumerable(Of tbl_RTFTemplateMetaData) = From g In Context.tbl_RTFTemplateMetaDatas
                                                                  Select g
      Return aTltResult.AsEnumerable
    End Function

    ''' <summary>
    ''' Tries, selects the template with the specified ID
    ''' </summary>
    ''' <returns>If more than one or no template does match the specifies ID, a new template object is returned</returns>
    Function GetTemplateById(Optional pTemplateId As Integer = 1) As tbl_RTFTemplateMetaData
      Dim aTltResult = From g In Context.tbl_RTFTemplateMetaDatas
                       Where g.col_ID = pTemplateId
                       Select g


      ' Count and Single run separate queries. With no match, or more than one, a new unsaved
      ' entity is returned, never Nothing.
      If (aTltResult.Count = 1) Then
        Dim aTemplate = aTltResult.Single
        ' Removing the handler before adding it keeps a single subscription when the same entity
        ' instance is fetched again, so each change raises EntityPropertyChanged once.
        RemoveHandler aTemplate.PropertyChanged, AddressOf EntityPropertyChanged
        AddHandler aTemplate.PropertyChanged, AddressOf EntityPropertyChanged
        Return aTemplate
      Else
        Return New tbl_RTFTemplateMetaData
      End If

    End Function

    Function GetTemplatesViewableByDepartments(ByVal pDepartmentFilter() As String) As IEnumerable(Of tbl_RTFTemplateMetaData)
      ' Contains on the string array filters by department name, collecting the IDs of templates
      ' linked to any listed department. A repeated ID does no harm because it is only used in a
      ' membership test.
      Dim aTltTemplateIds = From d In Context.tbl_RTFTemplateDepartments
                           Where pDepartmentFilter.Contains(d.tbl_Department.col_Department)
                           Select d.col_TemplateID
      Dim aTltResult = From g In Context.tbl_RTFTemplateMetaDatas
                       Where aTltTemplateIds.Contains(g.col_ID)
                       Select g

      Return aTltResult.OrderBy(Function(g) g.col_SortIndex)

    End Function

    Function GetTemplatesWhoseCaptionContains(ByVal pCaptionFilter As String, Optional pAnimalId As Integer = Integer.MinValue, Optional pFolderList As List(Of Integer) = Nothing) As IEnumerable(Of tbl_RTFTemplateMetaData)
      Dim aTltResult As IEnumerable(Of tbl_RTFTemplateMetaData) = GetTemplates(True, Nothing, pAnimalId, False, pFolderList)
      ' aTltResult is typed IEnumerable, so this filter runs in memory. InStr returns 0 when the
      ' filter is absent, so any positive position counts as a match.
      Dim aTltMatches = From f In aTltResult
                        Where InStr(f.col_Caption, pCaptionFilter) > 0
                        Select f
      ' The matches' parent IDs are materialized into an array for the database query, so the
      ' folders holding the matches are returned too.
      Dim aTltParents = From p In Context.tbl_RTFTemplateMetaDatas
                        Where aTltMatches.AsEnumerable.Select(Function(w) w.col_ParentRowID).ToArray.Contains(p.col_ID)
                        Select p
      Return aTltMatches.Union(aTltParents).OrderBy(Function(g) g.col_SortIndex)
    End Function

#If False Then
    Private Function CountItemsInTemplateFolder(ByVal pTemplateId As Integer) As Integer
      Return (From g In Context.tbl_RTFTemplateMetaDatas
       Where g.col_ParentRowID = pTemplateId
       Select g).Count
    End Function
#End If

    Function GetAllFolders() As IEnumerable(Of tbl_RTFTemplateMetaData)
      ' Only rows flagged as folders are returned, sorted by col_SortIndex.
      Return From g In Context.tbl_RTFTemplateMetaDatas
               Where g.col_IsFolder = True
               Order By g.col_SortIndex
               Select g
    End Function


  End Class
End Class
