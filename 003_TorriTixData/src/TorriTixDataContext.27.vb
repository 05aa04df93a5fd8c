' Supplies data helpers for rich-text letter templates, nested inside the LINQ to SQL data
' context. RichTextTemplateContent loads template texts from two tables into Template objects and
' derives a plain-text version of each through a DevExpress document server. It can also add
' missing cash-sale merge codes to an RTF template. RichTextTemplateDepartment runs department
' queries against a context handed to its constructor. Most of those results are deferred queries,
' so that context has to stay open until they are enumerated.
Option Explicit On
Option Strict On

Imports System.Reflection

Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native

Partial Public Class TorriTixDataContext
    Inherits System.Data.Linq.DataContext

#Region "Classes"

    Partial Public NotInheritable Class RichTextTemplateContent
        Implements IDisposable

#Region "Attributes"

#End Region 'Attributes

#Region "Methods for PreRenderReportViewer"

        ''' <summary>
        ''' Builds the list in two passes. Database rows are read first; plain-text conversion
        ''' happens after the context is closed, so that pass works only on the materialised list.
        ''' </summary>
        Private Function GetTemplateContents(pType As Common.DevTypes.RichTextTemplate) As List(Of Template)
            Dim Templates As List(Of Template)
            ' A private context is created and disposed here, and tracking is off because rows are
            ' only read.
            Using dbContext As New TorriTixDataContext
                dbContext.ObjectTrackingEnabled = False
                dbContext.TurnOffUpdateChecks()

                ' Template rows get Type 0. They are limited to the requested letter type and to
                ' rows whose content text is not null.
                Templates = (From t In dbContext.tbl_RTFTemplateMetaDatas
                             Where t.tbl_RTFTemplateContent.col_Text IsNot Nothing AndAlso t.col_StandardLetterTypeEnumID = pType
                             Select New Template(0, t.col_Caption, t.tbl_RTFTemplateContent.col_Text)).ToList

                ' Every collection journal is added with Type 1, with no type filter and no null
                ' check on its default text.
                Templates.AddRange((From c In dbContext.tbl_CollectionJournals
                                    Select New Template(1, c.col_CollectionName, c.col_DefaultText)).ToList)
            End Using

            ' Each Content is loaded as RTF and the document's text becomes PlainText; Hits keeps
            ' its default of 0.
            Using doc As New RichEditDocumentServer
                For Each t In Templates
                    doc.RtfText = t.Content
                    t.PlainText = doc.Text
                    ' When conversion yields no text, PlainText falls back to the raw Content
                    ' rather than staying empty.
                    If String.IsNullOrEmpty(t.PlainText) Then
                        t.PlainText = t.Content
                    End If
                Next
            End Using

            Return Templates
        End Function

        ''' <summary>
        ''' Ensures each value of ProtectedMergeCodesSale appears in the template. Each absent code
        ''' is inserted in braces on its own line, and the resulting RTF is returned.
        ''' </summary>
        Private Function CheckMergeCodesForCashSale(pTemplate As String) As String
            Using richEdit As New RichEditControl
            richEdit.RtfText = pTemplate
            Dim doc As Document = richEdit.Document
            ' position is the insertion point for absent codes. It starts at the document start
            ' and moves as codes are found or inserted.
            Dim position As DocumentPosition = richEdit.Document.CreatePosition(doc.Range.Start.ToInt)
            ' The first paragraph's font size and name become the formatting for inserted codes.
            ' FontSize is nullable, and if it is Nothing the doubled size below is Nothing too.
            Dim startProperties As CharacterProperties = doc.BeginUpdateCharacters(doc.Paragraphs(0).Range)
            Dim baseFontSize As Nullable(Of Single) = startProperties.FontSize
            Dim baseFontName As String = startProperties.FontName
            doc.EndUpdateCharacters(startProperties)
            Dim insertedRange As DocumentRange

            ' GetValue(Nothing) reads each field without an instance, which works for shared or
            ' constant fields.
            For Each mergeField As FieldInfo In GetType(Common.DevTypes.ProtectedMergeCodesSale).GetFields
                Dim mergeCode As String = mergeField.GetValue(Nothing).ToString
                ' The search uses the bare value while insertion adds braces, so a value already
                ' present inside braces counts as found.
                Dim foundRanges As DocumentRange() = doc.FindAll(mergeCode, SearchOptions.None)
                If foundRanges.Count = 0 Then
                    mergeCode = "{" & mergeCode & "}"
                    ' Only the value 23 is enlarged: with a 10-point base font it is inserted at
                    ' 20 points.
                    If mergeCode = "{23}" Then
                        insertedRange = doc.InsertText(position, mergeCode)
                        ' The formatted span is the inserted code, such as "{23}".
                        Dim largeProperties As CharacterProperties = doc.BeginUpdateCharacters(insertedRange)
                        largeProperties.FontSize = baseFontSize * 2
                        largeProperties.FontName = baseFontName
                        doc.EndUpdateCharacters(largeProperties)
                        ' The newline goes in at position, which this branch does not advance.
                        insertedRange = doc.InsertText(position, Environment.NewLine)
                    Else
                        ' The code goes in first and the newline right after it, so the code
                        ' sits in front of its own line break.
                        insertedRange = doc.InsertText(position, mergeCode)
                        Dim codeProperties As CharacterProperties = doc.BeginUpdateCharacters(insertedRange)
                        codeProperties.FontSize = baseFontSize
                        codeProperties.FontName = baseFontName
                        doc.EndUpdateCharacters(codeProperties)
                        ' Moving position past the newline makes the next absent code land on the
                        ' line below.
                        insertedRange = doc.InsertText(insertedRange.End, Environment.NewLine)
                        position = insertedRange.End
                    End If
                Else
                    ' A found code moves the insertion point to one character past the end of its
                    ' first match, so later absent codes follow it.
                    position = richEdit.Document.CreatePosition(foundRanges.FirstOrDefault.End.ToInt + 1)
                End If
            Next

            ' A final newline is inserted at the last insertion point before the RTF is read back.
            insertedRange = doc.InsertText(position, Environment.NewLine)
            pTemplate = richEdit.RtfText
            Return pTemplate
            End Using
        End Function

#End Region 'Methods for PreRenderReportViewer

#Region "IDisposable Support"
        ''' <summary>
        ''' To detect redundant calls
        ''' </summary>
        Private disposedValue As Boolean

        ''' <summary>
        ''' Standard dispose function
        ''' </summary>
        ''' <param name="disposing">
        ''' Set this to True, if called from within code, False if not
        ''' </param>
        Protected Sub Dispose(disposing As Boolean)
            ' disposedValue makes repeated calls harmless. It is set even when disposing is False,
            ' and in that case Context is left untouched.
            If Not Me.disposedValue Then
                If disposing Then
                    ' Dispose of contexts
                    If Context IsNot Nothing Then
                        Context.Dispose()
                        Context = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Holds one template for the content class, where Type 0 marks a template row and 1 a
    ''' collection journal.
    ''' </summary>
    Private Class Template

        Public Sub New(pType As Integer, pName As String, pContent As String)
            Type = pType
            Name = pName
            Content = pContent
        End Sub

#Region "Properties"

        Public Property Type As Integer
        Public Property Name As String
        Public Property Content As String
        Public Property PlainText As String
        Public Property Hits As Integer

#End Region 'Properties
    End Class


    ''' <summary>
    ''' Main class for RichTextTemplateDepartment
    ''' </summary>
    Partial Public NotInheritable Class RichTextTemplateDepartment
        Implements IDisposable

#Region "Attributes"
        ''' <summary>
        ''' Supplied by the caller rather than created here; every query below runs against it.
        ''' </summary>
        Private Context As TorriTixDataContext
        Public SecurityDeletesDictionary As Dictionary(Of Integer, Integer)
#End Region 'Attributes

#Region "Constructor"
        Public Sub New(ByVal DbContext As TorriTixDataContext)
            Context = DbContext
        End Sub
#End Region

#Region "Methods for PreRenderReportViewer"
        ''' <summary>
        ''' Rows are ordered by department name and then Distinct is applied. The query runs only
        ''' when enumerated.
        ''' </summary>
        Public Function GetAllDepartments() As IEnumerable(Of tbl_Department)
            Dim departments As IEnumerable(Of tbl_Department)

            departments = (From d In Context.tbl_Departments _
                           Order By d.col_Department _
                           Select d)

            Return departments.Distinct
        End Function

        Public Function GetTemplateDepartments() As IEnumerable(Of tbl_RTFTemplateDepartment)
            Dim departments As IEnumerable(Of tbl_RTFTemplateDepartment)

            departments = (From d In Context.tbl_RTFTemplateDepartments _
                           Select d)

            ' AsEnumerable makes any operators the caller adds run in memory instead of on the
            ' server.
            Return departments.AsEnumerable
        End Function

        ''' <summary>
        ''' Deferred query returning the link rows for one template, ordered by department name.
        ''' </summary>
        Public Function GetDepartmentsByTemplateId(pTemplateId As Integer) As IEnumerable(Of tbl_RTFTemplateDepartment)
            Dim departments As IEnumerable(Of tbl_RTFTemplateDepartment)

            departments = (From d In Context.tbl_RTFTemplateDepartments _
                           Where d.col_TemplateID = pTemplateId _
                           Order By d.tbl_Department.col_Department _
                           Select d)

            Return departments
        End Function

        Public Function GetDepartmentsAsCommaDelimitedStringByTemplateId(pTemplateId As Integer) As String
            Dim departments As String = String.Empty
            Dim rows As IEnumerable(Of tbl_RTFTemplateDepartment)

            rows = Me.GetDepartmentsByTemplateId(pTemplateId)

            ' Each row reaches its department through the tbl_Department association. For
            ' departments "Box Office" and "Finance" this yields "Box Office, Finance", and no
            ' rows give an empty string.
            For Each row In rows
                If Not departments = String.Empty Then
                    departments += ", "
                End If
                departments += row.tbl_Department.col_Department
            Next

            Return departments
        End Function

        Public Function GetDepartmentsAsArrayByTemplateId(pTemplateId As Integer) As String()
            Dim departments As IQueryable(Of String)

            departments = (From d In Context.tbl_RTFTemplateDepartments _
                           Where d.col_TemplateID = pTemplateId _
                           Order By d.tbl_Department.col_Department _
                           Select d.tbl_Department.col_Department)

            ' ToArray runs the query at once and returns names in department-name order. A
            ' template with no departments gives an empty array.
            Return departments.ToArray
        End Function


#End Region 'Methods for PreRenderReportViewer

#Region "IDisposable Support"
        ''' <summary>
        ''' To detect redundant calls
        ''' </summary>
        Private disposedValue As Boolean

#End Region
    End Class

#End Region
End Class
