' Nested helper classes on the data context look up department rows and read, create, delete and
' fill in rich-text document content, all through the context instance handed to their
' constructors. Inserts and deletes are only queued on the context, so nothing reaches the
' database until the caller submits it. On read, stored merge codes are turned into merge code
' names. Filling a document replaces each merge code found in its text with a value taken from
' that document's metadata.
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions
Imports System.ComponentModel
Imports System
Imports Torritix.Common.Bll
Imports Torritix.Data.TorriTixDataContextDbContextHelper_
Imports Torritix.Data.JournalInfo
Imports Torritix.Security
Imports Torritix.Common.DevTypes
Imports Torritix.Interop
Partial Public Class TorriTixDataContext
        Inherits System.Data.Linq.DataContext
    Public NotInheritable Class SchemaDepartment
        Private ReadOnly Context As TorriTixDataContext
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub
        Public Function GetDepartmentIdByDepartmentName(ByVal pDepartmentName As String) As Integer
            ' Like matches by pattern, so wildcard characters in the argument widen the match.
            ' SingleOrDefault returns 0 when nothing matches and throws when more than one
            ' department matches.
            Return (From d In Context.tbl_Departments Where d.col_Department Like pDepartmentName Select d.col_ID).SingleOrDefault
        End Function

        Public Function GetDepartmentByName(ByVal pDepartmentName As String) As tbl_Department
            ' Exact comparison: returns Nothing when no department has this name, and throws if
            ' several do.
            Return (From d In Context.tbl_Departments Where d.col_Department = pDepartmentName Select d).SingleOrDefault
        End Function
    End Class

    Partial Public NotInheritable Class RichTextDocumentContent
        Implements IDisposable
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub
        Public Function GetDocumentTextById(ByVal pDocumentId As Integer) As tbl_RTFDocumentContent
            Dim td = (From s In Context.tbl_RTFDocumentContents Where s.col_ID = pDocumentId Select s)
            ' Any count other than one, including no match, yields a new unsaved empty document
            ' rather than Nothing.
            If td.Count = 1 Then
                Dim doc = td.Single
                doc.col_Text = Torritix.Common.Bll.MergeCodes.ChangeMergeCodesToMergeCodeNames(doc.col_Text)
                Return doc
            Else
                Return GetEmptyDocumentContent()
            End If
        End Function

        ''' <summary>
        ''' The new entity is not added to the context, so it is never inserted unless a caller does
        ''' so.
        ''' </summary>
        Public Function GetEmptyDocumentContent() As tbl_RTFDocumentContent
            Dim content As New tbl_RTFDocumentContent
            With content
                .col_Text = Context.RichText.RichTextTemplateContent.GetTemplateContentEmptyTemplate()
                .col_UserID = Security.User.UserId
            End With
            Return content
        End Function
        Public Function InsertDocumentText(ByVal pRTFDocumentContent As String) As tbl_RTFDocumentContent
            Dim rtfDocumentText As New tbl_RTFDocumentContent
            ' Queuing before the text is set is harmless, because values are read only when the
            ' context submits.
            Context.tbl_RTFDocumentContents.InsertOnSubmit(rtfDocumentText)
            With rtfDocumentText
                .col_Text = pRTFDocumentContent
            End With
            Return rtfDocumentText
        End Function
        ''' <summary>
        ''' Returns True even when no row matched; deletion happens only on submit.
        ''' </summary>
        Public Function DeleteDocument(ByVal pId As Integer) As Boolean
            Dim td = (From s In Context.tbl_RTFDocumentContents Where s.col_ID = pId Select s)
            Context.tbl_RTFDocumentContents.DeleteAllOnSubmit(td)
            Return True
        End Function
        ''' <summary>
        ''' Mapiranje šifri i njihovog značenja na stvarne vrednosti iz baze (polja iz tabela koje predstavljaju šifrarnike).
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ChangeMergeCodesIntoActualValues(ByVal pDocument As tbl_RTFDocumentMetaData)
            Dim documentCleaned = pDocument.tbl_RTFDocumentContent.col_Text
            ' Merge codes are searched for in the cleaned text, not the raw stored text.
            documentCleaned = MergeFieldsCleaner.CleanDocument(documentCleaned, "\{", "\}")
            For Each mc As MergeCode In Torritix.Common.Bll.MergeCodes.GetMergeCodes()
                If documentCleaned.Contains(mc.Id) Then

                    Dim val = GetActualMergeFieldValue(mc, pDocument)
                    Dim valCleaned As String

                    ' Values that already contain this RTF paragraph sequence go in unchanged; all
                    ' others are converted with GetRtfString first.
                    If Not val.Contains("\f1\par\pard\plain\ql\sa192") Then
                        valCleaned = MergeFieldsCleaner.GetRtfString(val)
                    Else
                        valCleaned = val
                    End If
                    ' Replace substitutes every occurrence of the code, not only the first.
                    documentCleaned = documentCleaned.Replace(mc.Id, valCleaned)
                End If
            Next
            pDocument.tbl_RTFDocumentContent.col_Text = documentCleaned
        End Sub
    End Class
End Class
