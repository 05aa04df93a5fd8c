' Read-only LINQ to SQL queries over journal structure nodes and the translated lookup lists that
' go with them. Node queries either filter the context's node table by schema or id, or first get
' a department's navigation schema through Context.MedicalRecords and search that schema's nodes.
' The three translation lookups share one pattern: filter by enum type name and the current
' LookupSystem.LanguageCode, and if that finds no rows, run the same filter again with language
' code "no".
Imports TorriTix.Common
Imports TorriTix.Common.DevTypes
Imports TorriTix.Common.Bll
Imports System.Transactions
Imports TorriTix.Resources
Imports TorriTix.Common.Dal
Imports TorriTix.Security

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

    Partial Public NotInheritable Class SchemaNode

        ''' <summary>
        ''' The section type is compared through its CStr text, and when no department is given the
        ''' Integer.MinValue default goes to the schema lookup unchanged; with no ordering, "first"
        ''' follows the collection's own order.
        ''' </summary>
        Public Function GetFirstSchemaNodeBySectionType(ByVal pSectionType As JournalSectionTypes, Optional ByVal pDepartmentId As Integer = Integer.MinValue) As tbl_JournalStructureNode
            Dim ds = Context.MedicalRecords.NavigationSchemas.Schemas.GetNavigationSchemaByDepartmentId(pDepartmentId)
            Return (From n In ds.tbl_JournalStructureNodes
                    Where n.JournalSectionType = CStr(pSectionType)
                    Select n).FirstOrDefault()
        End Function

        Public Function GetNavigationNodesForSchema(ByVal pSchemaId As Integer) As IQueryable(Of tbl_JournalStructureNode)
            Dim q = From n In Context.tbl_JournalStructureNodes
                    Where n.col_SchemaId = pSchemaId
                    Select n

            Return q.AsQueryable()
        End Function

        Public Function GetNavigationNodeById(ByVal pNodeId As Integer) As tbl_JournalStructureNode
            Dim q = From n In Context.tbl_JournalStructureNodes
                    Where n.col_Id = pNodeId
                    Select n

            ' Returns Nothing when no node has the id, but throws if more than one does.
            Return q.SingleOrDefault()
        End Function

        Public Function GetSectionTypesForNodes() As IEnumerable(Of tbl_EnumValueTranslation)
            Dim q = Context.tbl_EnumValueTranslations.Where(Function(s) s.tbl_EnumValue.col_EnumType = "JournalSectionType" AndAlso s.col_Languagecode = LookupSystem.LanguageCode).Select(Function(s) s)
            ' Count runs its own query, so when rows exist the table is queried again once the
            ' caller enumerates the result.
            If q.Count = 0 Then
                q = Context.tbl_EnumValueTranslations.Where(Function(s) s.tbl_EnumValue.col_EnumType = "JournalSectionType" AndAlso s.col_Languagecode = "no").Select(Function(s) s)
            End If
            ' The query stays deferred, and rows are read only when the caller enumerates it.
            Return q.AsEnumerable()
        End Function

        Public Function GetDisplayTypesForSubNodes() As IQueryable(Of tbl_EnumValueTranslation)
            Dim q = Context.tbl_EnumValueTranslations.Where(Function(s) s.tbl_EnumValue.col_EnumType = "ObjectState" AndAlso s.col_Languagecode = LookupSystem.LanguageCode).Select(Function(s) s)
            If q.Count = 0 Then
                q = Context.tbl_EnumValueTranslations.Where(Function(s) s.tbl_EnumValue.col_EnumType = "ObjectState" AndAlso s.col_Languagecode = "no").Select(Function(s) s)
            End If
            ' This uses the same fallback for "ObjectState", and if neither language has rows the
            ' result is empty.
            Return q.AsQueryable()
        End Function

        Public Function GetFreeTextTypesForNodes() As IQueryable(Of tbl_JournalFreetextType)
            Dim q = From t In Context.tbl_JournalFreetextTypes
                    Select t

            ' This has no filter, so every free-text type is returned.
            Return q.AsQueryable()
        End Function

        Public Function GetDockingTypes() As IQueryable(Of tbl_EnumValueTranslation)
            Dim q = Context.tbl_EnumValueTranslations.Where(Function(s) s.tbl_EnumValue.col_EnumType = "DockPanelPosition" AndAlso s.col_Languagecode = LookupSystem.LanguageCode).Select(Function(s) s)
            If q.Count = 0 Then
                q = Context.tbl_EnumValueTranslations.Where(Function(s) s.tbl_EnumValue.col_EnumType = "DockPanelPosition" AndAlso s.col_Languagecode = "no").Select(Function(s) s)
            End If
            ' This uses the same language fallback, here for "DockPanelPosition".
            Return q.AsQueryable()
        End Function

    End Class

End Class
