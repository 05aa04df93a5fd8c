' Stands in for DevExpress.XtraRichEdit: RTF documents loaded into a Windows Forms RichTextBox, searched, edited and written back as RTF.
Imports DevExpress.XtraRichEdit.API.Native

Namespace DevExpress.XtraRichEdit

    ''' <summary>A document without a window: RTF in, plain text out.</summary>
    Public Class RichEditDocumentServer
        Implements IDisposable

        Private ReadOnly mBox As New RichTextBox()

        Public Property RtfText As String
            Get
                Return mBox.Rtf
            End Get
            Set(value As String)
                Document.Load(mBox, value)
            End Set
        End Property

        Public ReadOnly Property Text As String
            Get
                Return mBox.Text
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            mBox.Dispose()
        End Sub
    End Class

    Public Class RichEditControl
        Inherits RichTextBox

        Private mDocument As Document

        Public Property RtfText As String
            Get
                Return Rtf
            End Get
            Set(value As String)
                Document.Load(Me, value)
            End Set
        End Property

        Public ReadOnly Property Document As Document
            Get
                If mDocument Is Nothing Then mDocument = New Document(Me)
                Return mDocument
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.API.Native

    <Flags>
    Public Enum SearchOptions
        None = 0
        CaseSensitive = 1
        WholeWord = 2
    End Enum

    ''' <summary>A place in the text; it moves along when text is inserted at or before it.</summary>
    Public Class DocumentPosition
        Friend Offset As Integer

        Friend Sub New(offset As Integer)
            Me.Offset = offset
        End Sub

        Public Function ToInt() As Integer
            Return Offset
        End Function
    End Class

    Public Class DocumentRange
        Friend Sub New(start As DocumentPosition, [end] As DocumentPosition)
            Me.Start = start
            Me.End = [end]
        End Sub

        Public ReadOnly Property Start As DocumentPosition
        Public ReadOnly Property [End] As DocumentPosition
    End Class

    Public Class Paragraph
        Friend Sub New(range As DocumentRange)
            Me.Range = range
        End Sub

        Public ReadOnly Property Range As DocumentRange
    End Class

    Public Class ParagraphCollection
        Private ReadOnly mDoc As Document

        Friend Sub New(doc As Document)
            mDoc = doc
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Paragraph
            Get
                Dim text = mDoc.Box.Text
                Dim start = 0
                For i = 1 To index
                    Dim nl = text.IndexOf(ChrW(10), start)
                    If nl < 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                    start = nl + 1
                Next
                Dim e = text.IndexOf(ChrW(10), start)
                If e < 0 Then e = text.Length
                Return New Paragraph(New DocumentRange(mDoc.CreatePosition(start), mDoc.CreatePosition(e)))
            End Get
        End Property
    End Class

    ''' <summary>Font settings of a stretch of text, written back by EndUpdateCharacters.</summary>
    Public Class CharacterProperties
        Friend ReadOnly Start As Integer
        Friend ReadOnly Length As Integer

        Friend Sub New(start As Integer, length As Integer, font As Font)
            Me.Start = start
            Me.Length = length
            If font IsNot Nothing Then
                FontName = font.Name
                FontSize = font.SizeInPoints
            End If
        End Sub

        ''' <summary>
        ''' Only the font name and size are carried and written back in this stub, while the
        ''' library's CharacterProperties also holds styles such as bold, italic and colors.
        ''' </summary>
        Public Property FontName As String
        Public Property FontSize As Single?
    End Class

    Public Class Document
        Friend ReadOnly Box As RichTextBox
        Private ReadOnly mPositions As New List(Of WeakReference)

        Friend Sub New(box As RichTextBox)
            Me.Box = box
            Paragraphs = New ParagraphCollection(Me)
        End Sub

        Public ReadOnly Property Paragraphs As ParagraphCollection

        Public ReadOnly Property Range As DocumentRange
            Get
                Return New DocumentRange(CreatePosition(0), CreatePosition(Box.TextLength))
            End Get
        End Property

        ''' <summary>Loads RTF, or plain text when the value is not RTF.</summary>
        Friend Shared Sub Load(box As RichTextBox, value As String)
            If value IsNot Nothing AndAlso value.TrimStart().StartsWith("{\rtf", StringComparison.Ordinal) Then
                box.Rtf = value
            Else
                box.Text = If(value, "")
            End If
        End Sub

        Public Function CreatePosition(offset As Integer) As DocumentPosition
            Dim p As New DocumentPosition(Math.Max(0, Math.Min(offset, Box.TextLength)))
            mPositions.Add(New WeakReference(p))
            Return p
        End Function

        Public Function FindAll(text As String, options As SearchOptions) As DocumentRange()
            Dim result As New List(Of DocumentRange)
            If String.IsNullOrEmpty(text) Then Return result.ToArray()
            Dim content = Box.Text
            Dim cmp = If((options And SearchOptions.CaseSensitive) <> 0, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim i = content.IndexOf(text, 0, cmp)
            While i >= 0
                Dim whole = (options And SearchOptions.WholeWord) = 0 OrElse
                    ((i = 0 OrElse Not Char.IsLetterOrDigit(content(i - 1))) AndAlso (i + text.Length >= content.Length OrElse Not Char.IsLetterOrDigit(content(i + text.Length))))
                If whole Then result.Add(New DocumentRange(CreatePosition(i), CreatePosition(i + text.Length)))
                i = content.IndexOf(text, i + Math.Max(1, text.Length), cmp)
            End While
            Return result.ToArray()
        End Function

        ''' <summary>Inserts text at a position; positions at or after it move along.</summary>
        Public Function InsertText(position As DocumentPosition, text As String) As DocumentRange
            Dim at = Math.Min(position.Offset, Box.TextLength)
            Dim before = Box.TextLength
            Box.Select(at, 0)
            Box.SelectedText = text
            Dim added = Box.TextLength - before
            mPositions.RemoveAll(Function(w) Not w.IsAlive)
            For Each w In mPositions
                Dim p = DirectCast(w.Target, DocumentPosition)
                If p IsNot Nothing AndAlso p.Offset >= at Then p.Offset += added
            Next
            Return New DocumentRange(CreatePosition(at), CreatePosition(at + added))
        End Function

        Public Function BeginUpdateCharacters(range As DocumentRange) As CharacterProperties
            Return Characters(range.Start.Offset, range.End.Offset - range.Start.Offset)
        End Function

        Public Function BeginUpdateCharacters(start As DocumentPosition, length As Integer) As CharacterProperties
            Return Characters(start.Offset, length)
        End Function

        Private Function Characters(start As Integer, length As Integer) As CharacterProperties
            start = Math.Max(0, Math.Min(start, Box.TextLength))
            length = Math.Max(0, Math.Min(length, Box.TextLength - start))
            ' Selecting text here moves the visible selection of the box, so a RichEditControl
            ' caller sees its selection change; the library's BeginUpdateCharacters leaves the
            ' selection alone.
            Box.Select(start, Math.Max(length, If(Box.TextLength > start, 1, 0)))
            Return New CharacterProperties(start, length, Box.SelectionFont)
        End Function

        ''' <summary>Applies the font name and size set on the properties to their text.</summary>
        Public Sub EndUpdateCharacters(properties As CharacterProperties)
            If properties.Length = 0 Then Return
            Box.Select(properties.Start, properties.Length)
            Dim current = If(Box.SelectionFont, Box.Font)
            Dim name = If(String.IsNullOrEmpty(properties.FontName), current.Name, properties.FontName)
            Dim size = If(properties.FontSize, current.SizeInPoints)
            If name <> current.Name OrElse size <> current.SizeInPoints Then
                Box.SelectionFont = New Font(name, size, current.Style, GraphicsUnit.Point)
            End If
        End Sub
    End Class

End Namespace
