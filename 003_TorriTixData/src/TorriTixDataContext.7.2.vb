' Query helpers nested in the data context read journal statuses, attachment data and departments.
' JournalStatus filters status translations by the current language code from LanguageLib and
' returns either the translations or their parent status rows. AssociatedAttachmentType lists
' attachment types, child attachments and localized docking positions, falling back to the "no"
' language when the current one has none. SchemaDepartment resolves a department by name, either
' as a pattern or as an exact match. Most methods run their query at once with ToList or
' SingleOrDefault; GetSubAttachments returns a deferred query instead.
Imports System.Data.Linq
Imports TorriTix.Common.Bll
Imports TorriTix.Tools.Environment

Partial Public Class TorriTixDataContext
  Inherits DataContext

  Partial Public NotInheritable Class JournalStatus

    ''' <summary>
    ''' The language filter is applied when the query runs, and ToList returns a fixed list that
    ''' later language changes do not affect.
    ''' </summary>
    Public Function GetStatusList() As List(Of tbl_JournalStatusTranslation)
      Dim cur As IQueryable(Of tbl_JournalStatusTranslation)
      cur = (From s In m_DbContext.tbl_JournalStatusTranslations Where s.col_LanguageCode = LanguageLib.Languagecode Select s)
      Return cur.ToList
    End Function

    ''' <summary>
    ''' This uses the same filter as GetStatusList but projects each translation to its status row.
    ''' A status with no translation in the current language is left out, and one with two
    ''' translations in that language appears twice.
    ''' </summary>
    Public Function GetStatusOptions() As List(Of tbl_JournalStatus)
      Dim cur As IQueryable(Of tbl_JournalStatus)
      cur = (From s In m_DbContext.tbl_JournalStatusTranslations Where s.col_LanguageCode = LanguageLib.Languagecode Select s.tbl_JournalStatus)
      Return cur.ToList
    End Function

  End Class


  Partial Public NotInheritable Class AssociatedAttachmentType
#If False Then
    Dim Context As TorriTixDataContext

    Sub New(ByVal DbContext As TorriTixDataContext)
      Context = DbContext
    End Sub

    Function GetAssociatedAttachmentTypesForNode(ByVal pNodeId As Integer) As IQueryable(Of tbl_JournalStructureAttachmentType)
      Dim res As IQueryable(Of tbl_JournalStructureAttachmentType)
      res = (From t In Context.tbl_JournalStructureAttachmentTypes Where t.col_JournalStructureNodeId = pNodeId Select t)
      Return res
    End Function
#End If

    ''' <summary>
    ''' All attachment types are returned unfiltered and in the order the database gives them.
    ''' </summary>
    Public Function GetAttachmentTypes() As List(Of tbl_JournalAttachmentType)
      Dim Types As IQueryable(Of tbl_JournalAttachmentType)
      Types = (From a In Context.tbl_JournalAttachmentTypes Select a)

      Return Types.ToList
    End Function

    ''' <summary>
    ''' For example, with no DockPanelPosition translations for the current language code, Count
    ''' gives 0 and the query is rebuilt for code "no".
    ''' </summary>
    Public Function GetDockingPositionsForAttachments() As List(Of tbl_EnumValueTranslation)
      Dim cur As IQueryable(Of tbl_EnumValueTranslation)
      cur = (From d In Context.tbl_EnumValueTranslations Where d.tbl_EnumValue.col_EnumType = "DockPanelPosition" AndAlso d.col_Languagecode = LookupSystem.LanguageCode Select d)
      ' Count runs as its own database query, and ToList below then runs the chosen query again.
      ' If "no" also has no rows, an empty list is returned.
      If cur.Count = 0 Then
        cur = (From d In Context.tbl_EnumValueTranslations Where d.tbl_EnumValue.col_EnumType = "DockPanelPosition" AndAlso d.col_Languagecode = "no" Select d)
      End If
      Return cur.ToList()

    End Function

    ''' <summary>
    ''' The query is not run here but when the caller enumerates it, so Context must still be usable
    ''' at that point.
    ''' </summary>
    Function GetSubAttachments(ByVal pParentAttachment As Integer) As IQueryable(Of tbl_JournalAttachment)
      Dim res As IQueryable(Of tbl_JournalAttachment)
      ' This matches only direct children of the given attachment. Deeper levels need a further
      ' call for each child.
      res = (From a In Context.tbl_JournalAttachments Where a.col_JournalAttachmentParentID = pParentAttachment Select a)
      Return res
    End Function


#If False Then
    Public Function GetAttachmentsAssociatedWithNodeAndAnimal(ByVal pNode As tbl_JournalStructureNode, ByVal pJournal As tbl_Journal) As IQueryable(Of tbl_JournalAttachment)
      ' Get all types associated with node
      '
      If pJournal Is Nothing Then Return Nothing
      Dim AttachTypes As IQueryable(Of Integer)
      AttachTypes = From w In GetAssociatedAttachmentTypesForNode(pNode.col_Id) Select w.col_JournalAttachmentTypeId

      Dim res As IQueryable(Of tbl_JournalAttachment) = Nothing
      If AttachTypes.Count > 0 Then

        ' Get all attachments attached to the given journal which has attachment types mathching
        ' those aassociated with node
        '
        res = (From a In Context.tbl_JournalAttachments Where AttachTypes.Contains(a.col_JournalAttachmentTypeID) _
          And a.tbl_Journal.col_AnimalID = pJournal.col_AnimalID Select a)
      Else
        ' Get all other attachments attached to the given journal which has attachment types mathching
        ' those who is NOT associated with the current node
        '
        If pNode.col_JournalSectionTypeId = 803 Then
          ' First obtain all types for the current schema
          AttachTypes = (From t In Context.tbl_JournalStructureAttachmentTypes _
            Where t.tbl_JournalStructureNode.col_SchemaId = pNode.col_SchemaId _
            Select t.col_JournalAttachmentTypeId)

          res = (From a In Context.tbl_JournalAttachments _
            Where Not AttachTypes.Contains(a.col_JournalAttachmentTypeID) _
            And a.tbl_Journal.col_AnimalID = pJournal.col_AnimalID Select a)
        End If
      End If

      Return res
    End Function
#End If

  End Class

  ''' <summary>
  ''' Department lookups by name go through the context passed to the constructor.
  ''' </summary>
  Public NotInheritable Class SchemaDepartment
    Private ReadOnly Context As TorriTixDataContext

    Public Sub New(ByVal DbContext As TorriTixDataContext)
      Context = DbContext
    End Sub

    Public Function GetDepartmentIdByDepartmentName(ByVal pDepartmentName As String) As Integer
      Dim res As IQueryable(Of Integer)
      ' Like makes pattern characters in the given name act as wildcards, unlike the exact
      ' comparison in GetDepartmentByName.
      res = (From d In Context.tbl_Departments Where d.col_Department Like pDepartmentName Select d.col_ID)
      ' This gives 0 when nothing matches and throws when more than one department matches, which
      ' a wildcard pattern can easily cause.
      Return res.SingleOrDefault
    End Function

    Public Function GetDepartmentByName(ByVal pDepartmentName As String) As tbl_Department
      Dim res As IQueryable(Of tbl_Department)
      res = From d In Context.tbl_Departments Where d.col_Department = pDepartmentName Select d
      ' This gives Nothing when no department has this exact name and throws if the name occurs
      ' more than once.
      Return res.SingleOrDefault
    End Function


  End Class

End Class
