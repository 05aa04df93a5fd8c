' Reads RTF template metadata rows through the shared Context and narrows them by folder, by
' department or by caption text. FilterTemplates walks the parent–child tree formed by
' col_ParentRowID, keeping its working result in the class field vFilteredTemplateList, which
' recursive calls overwrite. The public queries take an optional name sort and otherwise order by
' col_GroupIndex. The caption search also adds the parent row of each match.
Partial Public Class TorriTixDataContext
  Inherits System.Data.Linq.DataContext

  Partial Public NotInheritable Class RichTextTemplateMetaData
    Implements IDisposable

    ''' <summary>
    ''' Keeps each row whose col_ID is in pFolderList, then recurses into its children, so one
    ''' top-level folder ID yields that folder and all its descendants, with duplicates skipped
    ''' through Contains.
    ''' </summary>
    Private Function FilterTemplates(pFolderList As List(Of Integer), pQuery As IQueryable(Of tbl_RTFTemplateMetaData), Optional pSortByName As Boolean = False) As List(Of tbl_RTFTemplateMetaData)
      Dim vOutput As List(Of Integer) = New List(Of Integer)
      vFilteredTemplateList = New List(Of tbl_RTFTemplateMetaData)
      For Each vFilter In pQuery
        If pFolderList.Contains(vFilter.col_ID) Then
          If Not vFilteredTemplateList.Contains(vFilter) Then
            vFilteredTemplateList.Add(vFilter)
          End If
          ' vOutput is not cleared between children, so for children 5 then 6 the second recursive
          ' call gets both IDs and revisits the first subtree.
          For Each vChild In pQuery.Where(Function(f) f.col_ParentRowID = vFilter.col_ID)
            vOutput.Add(vChild.col_ID)
            ' The recursive call replaces the shared field with a fresh list, so the caller's list
            ' is saved here and put back before merging the child results.
            Dim vSavedList = vFilteredTemplateList
            Dim vChildTemplates = FilterTemplates(vOutput, pQuery)
            vFilteredTemplateList = vSavedList
            For Each vChildTemplate In vChildTemplates
              If Not vFilteredTemplateList.Contains(vChildTemplate) Then
                vFilteredTemplateList.Add(vChildTemplate)
              End If
            Next
          Next
        End If
      Next
      ' Name sorting is done in memory on the merged list, after the tree walk.
      If pSortByName Then
        Return vFilteredTemplateList.OrderBy(Function(f) f.col_Caption).ToList
      Else
        Return vFilteredTemplateList.ToList
      End If
    End Function

#If False Then
    Public Function GetStandardtextGroups() As IEnumerable(Of tbl_RTFTemplateMetaData)

      Return (From g In Context.tbl_RTFTemplateMetaDatas Select g).AsEnumerable

    End Function

    Public Function GetTemplateById(Optional pTemplateId As Integer = 1) As tbl_RTFTemplateMetaData
      Dim vQuery = From g In Context.tbl_RTFTemplateMetaDatas Where g.col_ID = pTemplateId
      If vQuery.Count = 1 Then
        AddHandler vQuery.Single.PropertyChanged, AddressOf EntityPropertyChanged
        Return vQuery.Single
      Else
        Dim vNewItem As New tbl_RTFTemplateMetaData
        Return vNewItem
      End If
    End Function
#End If

    Public Function GetTemplatesViewableByDepartments(pDepartmentFilter As String(), Optional pSortByName As Boolean = False) As IEnumerable(Of tbl_RTFTemplateMetaData)
      ' Template IDs linked to at least one department whose name is in pDepartmentFilter; a
      ' template in several listed departments still appears once in the result.
      Dim vTemplateIdsFilteredByDepartment = (From d In Context.tbl_RTFTemplateDepartments Where pDepartmentFilter.Contains(d.tbl_Department.col_Department) Select d.col_TemplateID)
      If pSortByName Then
        Return (From g In Context.tbl_RTFTemplateMetaDatas Where vTemplateIdsFilteredByDepartment.AsQueryable.ToArray.Contains(g.col_ID) Select g).AsEnumerable.OrderBy(Function(g) g.col_Caption)
      Else
        Return (From g In Context.tbl_RTFTemplateMetaDatas Where vTemplateIdsFilteredByDepartment.AsQueryable.ToArray.Contains(g.col_ID) Select g).AsEnumerable.OrderBy(Function(g) g.col_GroupIndex)
      End If
    End Function
    Public Function GetTemplatesWhoseCaptionContains(pCaptionFilter As String, Optional pAnimalId As Integer = Integer.MinValue, Optional pFolderList As List(Of Integer) = Nothing, Optional pSortByName As Boolean = False) As IEnumerable(Of tbl_RTFTemplateMetaData)
      ' Matching ignores case by lowering both sides, so "Vacc" matches "Vaccination".
      Dim vCaptionTemplateList = (GetTemplates(True, Nothing, pAnimalId, False, pFolderList, False)).Where(Function(w) w.col_Caption.ToLower.Contains(pCaptionFilter.ToLower())).Select(Function(t) t)

      If pSortByName Then
        ' The union adds each match's parent row so results keep their enclosing folder.
        Return vCaptionTemplateList.Union(From p In Context.tbl_RTFTemplateMetaDatas Where vCaptionTemplateList.AsEnumerable.Select(Function(w) w.col_ParentRowID).ToArray.Contains(p.col_ID) Select p).OrderBy(Function(g) g.col_Caption)
      Else
        Return vCaptionTemplateList.Union(From p In Context.tbl_RTFTemplateMetaDatas Where vCaptionTemplateList.AsEnumerable.Select(Function(w) w.col_ParentRowID).ToArray.Contains(p.col_ID) Select p).OrderBy(Function(g) g.col_GroupIndex)
      End If
    End Function

    ''' <summary>
    ''' Counts only direct children, not deeper descendants.
    ''' </summary>
    Private Function CountItemsInTemplateFolder(pTemplateId As Integer) As Integer
      Dim vTemplates = (From g In Context.tbl_RTFTemplateMetaDatas Where g.col_ParentRowID = pTemplateId Select g)
      Return vTemplates.Count
    End Function

  End Class


End Class
