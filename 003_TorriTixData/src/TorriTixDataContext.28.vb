' Adds nested helper classes to the LINQ to SQL data context for rich-text template metadata and
' template prices. The compiled path is small: RichTextTemplateMetaData copies a parent's letter
' type onto its direct children and disposes the context it holds. The recursive folder delete,
' the parent-type lookup, the property-change handling and all price queries sit inside #If False
' blocks, so they are not compiled into the class. If compiled, the property-change handler would
' route a parent change into type copying and access-right copying, and a type change into child
' updates, submitting after each step.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Data.SqlClient

Imports Torritix
Imports Torritix.Common

Imports Torritix.Common.DevTypes


Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext


    Partial Public NotInheritable Class RichTextTemplateMetaData
        Implements IDisposable
        ''' <summary>
        ''' Set once Dispose has run, so a second call does not dispose the context again.
        ''' </summary>
        Private disposedValue As Boolean ' To detect redundant calls

#Region "Public Methods"

#If False Then
        ''' <summary>
        ''' Delete all descending templates and folders of the template folder
        ''' </summary>
        Public Function DeleteTemplateFolderChildrenById(ByVal pTemplateFolderId As Integer) As Boolean
            ' The query is deferred, so it runs once for the For Each and again for
            ' DeleteAllOnSubmit.
            Dim records = From g In Context.tbl_RTFTemplateMetaDatas Where g.col_ParentRowID = pTemplateFolderId Select g

            For Each templateFolder In records
                ' Recurses depth first, so grandchildren are deleted and submitted before their
                ' own parent rows are queued.
                DeleteTemplateFolderChildrenById(templateFolder.col_ID)
            Next

            Context.tbl_RTFTemplateMetaDatas.DeleteAllOnSubmit(records)
            Try
                Context.SubmitChanges()
                Return True
            Catch ex As Exception
                ' Any failure in SubmitChanges is reported only as False, and the exception is
                ' dropped.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Get the letter type of the parent, if not exactly one parent, return all template types
        ''' </summary>
        Public Function GetParentsLetterTypeId(ByVal entity As tbl_RTFTemplateMetaData) As Integer?
            Dim records = From g In Context.tbl_RTFTemplateMetaDatas Where g.col_ID = entity.col_ParentRowID Select g

            ' Count and Single each run a query, so the parent row is read twice.
            If records.Count = 1 Then
                Return records.Single.col_StandardLetterTypeEnumID
            End If

            ' Used when the parent ID matches no row or more than one row; the existing comment
            ' marks this value as covering all template types.
            Return 385 'All template Types!
        End Function
#End If

        ''' <summary>
        ''' Only direct children (rows whose col_ParentRowID equals the given ID) are changed;
        ''' grandchildren are not visited.
        ''' </summary>
        Public Function SetChildTemplateTypeToParentType(ByVal pStandardTextGroupParentId As Integer,
            StandardLetterTypeEnum As Common.DevTypes.RichTextTemplate) As Boolean

            Dim records = From g In Context.tbl_RTFTemplateMetaDatas Where g.col_ParentRowID = pStandardTextGroupParentId Select g

            For Each record In records
                ' Children with no letter type stay without one, so only typed children are
                ' retyped.
                If record.col_StandardLetterTypeEnumID.HasValue Then
                    ' The six listed standard types are kept. For example, a child typed Recept
                    ' keeps Recept, while a child with any other type gets the passed type.
                    If record.col_StandardLetterTypeEnumID.Value <> RichTextTemplate.Apotekslista Then
                        If record.col_StandardLetterTypeEnumID.Value <> RichTextTemplate.Behandling Then
                            If record.col_StandardLetterTypeEnumID.Value <> RichTextTemplate.Journal Then
                                If record.col_StandardLetterTypeEnumID.Value <> RichTextTemplate.Kundfaktura Then
                                    If record.col_StandardLetterTypeEnumID.Value <> RichTextTemplate.Recept Then
                                        If record.col_StandardLetterTypeEnumID.Value <> RichTextTemplate.Remiss Then
                                            ' The change is only tracked by the context; nothing
                                            ' is saved until the caller calls SubmitChanges.
                                            record.col_StandardLetterTypeEnumID = StandardLetterTypeEnum
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            ' Always True, whether or not any child matched.
            Return True
        End Function

#If False Then
        Public Sub EntityPropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
            Dim touchedTemplate = CType(sender, tbl_RTFTemplateMetaData)
            Select Case e.PropertyName
                Case "col_ParentRowID"
                    CopyTemplateTypes(touchedTemplate)
                    CopyAccessRights(touchedTemplate)
                    ' Each helper above already submits, so this submit only saves changes that
                    ' are still pending.
                    Context.SubmitChanges()
                Case "col_StandardLetterTypeEnumID"
                    With Context.RichText.RichTextTemplateMetaData
                        ' Children are only updated when a type is set.
                        If touchedTemplate.col_StandardLetterTypeEnumID.HasValue Then
                            ' A type set to Nothing is not pushed down, so the children keep their
                            ' types.
                            .SetChildTemplateTypeToParentType(touchedTemplate.col_ID, touchedTemplate.col_StandardLetterTypeEnumID.Value)
                        End If
                    End With
                    Context.SubmitChanges()
            End Select
        End Sub

        Private Sub CopyTemplateTypes(ByVal pTemplate As tbl_RTFTemplateMetaData)
            With Context.RichText.RichTextTemplateMetaData
                ' The type is taken from the parent before it is pushed down. This means a moved
                ' template takes its new parent's type first.
                pTemplate.col_StandardLetterTypeEnumID = .GetParentsLetterTypeId(pTemplate)
                ' If the parent has no type, the children are left as they are.
                If pTemplate.col_StandardLetterTypeEnumID.HasValue Then
                    .SetChildTemplateTypeToParentType(pTemplate.col_ID, pTemplate.col_StandardLetterTypeEnumID.Value)
                End If
                Context.SubmitChanges()
            End With
        End Sub

        Private Sub CopyAccessRights(ByVal pTemplate As tbl_RTFTemplateMetaData)
            With Context.RichText.RichTextTemplateDepartment
                ' A parent ID of 0 skips copying rights from a parent. The template's own rights
                ' are still pushed to its children below.
                If pTemplate.col_ParentRowID <> 0 Then
                    .DeleteTemplateDepartmentsByTemplateEntity(pTemplate)
                    Context.SubmitChanges()
                    .AddTemplateDepartmentSettingsFromOtherTemplate(pTemplate, pTemplate.col_ParentRowID)
                    Context.SubmitChanges()
                End If
                ' Runs for every template, so children follow this template's rights even when the
                ' template has no parent.
                .SetChildTemplateDepartmentSettingsToParentsSettings(pTemplate.col_ID)
                Context.SubmitChanges()
            End With
        End Sub
#End If

        Protected Sub Dispose(ByVal disposing As Boolean)
            ' Makes repeated Dispose calls do nothing after the first.
            If Not Me.disposedValue Then
                If disposing Then
                    ' DO YOUR DISPOSING HERE
                    If Context IsNot Nothing Then
                        Context.Dispose()
                        ' Cleared so that this instance can no longer reach a disposed context.
                        Context = Nothing
                    End If
                End If
            End If
            ' Set even when disposing is False, so a later Dispose(True) will not release the
            ' context.
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements System.IDisposable.Dispose
            ' There is no finalizer, so the context is released only through this call.
            Dispose(True)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' A going from "richtext.Prices" class (a Namespace within the DataContext), where "richtext" is a namespace shared within several DataContext part classes.
    ''' </summary>
    Partial Public NotInheritable Class RichTextTemplatePrices
        Implements IDisposable
        ''' <summary>
        ''' Shared data context supplied by the constructor; every query in this class runs through
        ''' it.
        ''' </summary>
        Private Context As TorriTixDataContext

        ''' <summary>
        ''' Contains all the departmentIDs of tbl_PriceJournalDepartments
        ''' </summary>
        Public SecurityDeletesDictionary As Dictionary(Of Integer, Integer)

        Private disposedValue As Boolean ' To detect redundant calls

#If False Then
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub

        ''' <summary>
        ''' Integer.MinValue is the default when no template is given. The species and department
        ''' IDs are read but do not filter the result, which stays ordered by price text.
        ''' </summary>
        Public Function GetAllJournalPrices(Optional ByVal pTemplateID As Integer = Integer.MinValue, Optional ByVal pOnlyUncommitedPrices As Boolean = True) As IEnumerable(Of tbl_PriceJournal)
            Dim result = From p In Context.tbl_PriceJournals Order By p.col_PriceText Select p

            If pOnlyUncommitedPrices Then
            End If

            Dim templateSpeciesIDs = Context.RichText.RichTextTemplateSpecies.GetTemplateSpecies(pTemplateID).Select(Function(w) w.col_SpeciesID)
            Dim templateDepartmentIDs = Context.RichText.RichTextTemplateDepartment.GetDepartmentsByTemplateId(pTemplateID).Select(Function(d) d.col_DepartmentID)

            If templateSpeciesIDs.Count > 0 Then
            End If

            If templateDepartmentIDs.Count > 0 Then
            End If

            Return result.AsEnumerable
        End Function

        Public Function GetJournalPricesByTemplateId(ByVal pTemplateId As Integer) As IEnumerable(Of tbl_PriceJournal)
            ' The Where after Order By still filters on the trigger template, and the rows come
            ' back sorted by price text.
            Return (From p In Context.tbl_PriceJournals Order By p.col_PriceText Where p.col_TriggerTemplateId = pTemplateId Select p).AsEnumerable
        End Function

        Public Function GetPricesAsCommaDelimitedStringByTemplateId(ByVal pTemplateId As Integer) As String
            Dim result = String.Empty
            For Each p In GetJournalPricesByTemplateId(pTemplateId)
                ' A separator goes in only once text has built up, so prices "A" and "B" give "A,
                ' B" and no prices give an empty string.
                If result <> String.Empty Then result &= ", "
                result &= p.col_PriceText
            Next

            Return result
        End Function

        Public Function GetPricesAsArrayByTemplateId(ByVal pTemplateId As Integer) As String()
            ' Gives the same prices in the same order as the enumerable version, as plain strings.
            Return (From s In Context.tbl_PriceJournals Order By s.col_PriceText Where s.col_TriggerTemplateId = pTemplateId Select s.col_PriceText).ToArray
        End Function

        Private Function GetTemplatePriceByPriceText(ByVal pPriceText As String) As tbl_PriceJournal
            ' First throws InvalidOperationException when no row has this price text, and returns
            ' only one row when several match.
            Return (From p In Context.tbl_PriceJournals Where p.col_PriceText = pPriceText).First()
        End Function
#End If

    End Class

End Class 'Main class
