' Stands in for DevExpress.XtraReports.UI and DevExpress.XtraPrinting: a report is laid out on pages that a preview form shows
' and that print through a Windows Forms PrintDocument.
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Preview

Namespace DevExpress.XtraPrinting

    Public Class PrintDocumentEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Never set here, so it is always Nothing; in DevExpress it holds the document being
        ''' printed.
        ''' </summary>
        Public ReadOnly Property PrintDocument As PrintDocument
    End Class

    ''' <summary>Lays a report out on pages, draws them for the preview and prints them.</summary>
    Public Class PrintingSystemBase
        Inherits Component

        Private ReadOnly mHandlers As New List(Of Object)
        Private ReadOnly mName As String
        Private mPageTitles As New List(Of String)
        Private mMargins As New Margins(100, 100, 100, 100)

        Friend Sub New(report As Object)
            mName = report.GetType().Name
        End Sub

        ''' <summary>The margins of the document's pages (hundredths of an inch).</summary>
        Public Property PageMargins As Margins
            Get
                Return mMargins
            End Get
            Set(value As Margins)
                mMargins = value
            End Set
        End Property

        ''' <summary>Keeps a handler for the preview's commands.</summary>
        Public Sub AddCommandHandler(handler As Object)
            ' The handler is only kept and no preview command ever reaches it, whereas DevExpress
            ' passes the preview's commands to added handlers.
            mHandlers.Add(handler)
        End Sub

        Friend Sub CreatePages(title As String)
            mPageTitles = New List(Of String) From {title}
        End Sub

        Private Sub DrawPage(g As Graphics, marginBounds As Rectangle, index As Integer)
            Dim title = If(index < mPageTitles.Count, mPageTitles(index), mName)
            Using f As New Font(FontFamily.GenericSansSerif, 14.0F, FontStyle.Bold)
                g.DrawString(title, f, Brushes.Black, marginBounds.Location)
            End Using
        End Sub

        ''' <summary>The pages as images of a Letter sheet at 100 dots per inch.</summary>
        Friend Function RenderPages() As List(Of Bitmap)
            Dim pages As New List(Of Bitmap)
            For i = 0 To Math.Max(1, mPageTitles.Count) - 1
                Dim bmp As New Bitmap(850, 1100)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    DrawPage(g, New Rectangle(mMargins.Left, mMargins.Top, 850 - mMargins.Left - mMargins.Right, 1100 - mMargins.Top - mMargins.Bottom), i)
                End Using
                pages.Add(bmp)
            Next
            Return pages
        End Function

        ''' <summary>A print document of the pages, with the margins set.</summary>
        Friend Function CreatePrintDocument() As PrintDocument
            Dim doc As New PrintDocument() With {.DocumentName = mName}
            doc.DefaultPageSettings.Margins = mMargins
            Dim nextPage = 0
            AddHandler doc.PrintPage, Sub(s, e)
                                          DrawPage(e.Graphics, e.MarginBounds, nextPage)
                                          nextPage += 1
                                          e.HasMorePages = nextPage < mPageTitles.Count
                                      End Sub
            Return doc
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraPrinting.Preview

    ''' <summary>The preview window of a report: its pages, and a button that prints them.</summary>
    Public Class PrintPreviewFormEx
        Inherits DevExpress.XtraEditors.XtraForm

        Private ReadOnly mPages As New FlowLayoutPanel()
        Private ReadOnly mTools As New ToolStrip()
        Private ReadOnly mReport As DevExpress.XtraReports.UI.XtraReport

        Friend Sub New(report As DevExpress.XtraReports.UI.XtraReport)
            mReport = report
            Text = report.GetType().Name
            mPages.Dock = DockStyle.Fill
            mPages.AutoScroll = True
            mPages.FlowDirection = FlowDirection.TopDown
            mPages.WrapContents = False
            mPages.BackColor = SystemColors.AppWorkspace
            mTools.GripStyle = ToolStripGripStyle.Hidden
            Dim printButton As New ToolStripButton("Print...")
            AddHandler printButton.Click, Sub(s, e) PrintPages()
            mTools.Items.Add(printButton)
            Controls.Add(mPages)
            Controls.Add(mTools)
            Size = New Size(900, 700)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            For Each page In mReport.PrintingSystem.RenderPages()
                mPages.Controls.Add(New PictureBox() With {.Image = page, .Size = page.Size, .Margin = New Padding(10)})
            Next
        End Sub

        Private Sub PrintPages()
            Using doc = mReport.PrintingSystem.CreatePrintDocument()
                Using dlg As New PrintDialog()
                    dlg.Document = doc
                    dlg.UseEXDialog = True
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                    doc.Print()
                End Using
            End Using
            mReport.RaiseAfterPrint()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraReports.UI

    Public Class XtraReport
        Inherits Component

        Private mPrintingSystem As PrintingSystemBase

        Public Event AfterPrint As EventHandler

        Public ReadOnly Property PrintingSystem As PrintingSystemBase
            Get
                If mPrintingSystem Is Nothing Then mPrintingSystem = New PrintingSystemBase(Me)
                Return mPrintingSystem
            End Get
        End Property

        ''' <summary>Lays the report out on the printing system's pages.</summary>
        Public Sub CreateDocument(buildPagesInBackground As Boolean)
            ' The argument is ignored and no bands are laid out: the single page shows only the
            ' report's type name.
            PrintingSystem.CreatePages(Me.GetType().Name)
        End Sub

        Friend Sub RaiseAfterPrint()
            RaiseEvent AfterPrint(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Shows a report in a preview window.</summary>
    Public Class ReportPrintTool
        Private mPreviewForm As PrintPreviewFormEx

        Public Sub New(report As XtraReport)
            Me.Report = report
        End Sub

        Public ReadOnly Property Report As XtraReport

        Public ReadOnly Property PrintingSystem As PrintingSystemBase
            Get
                Return Report.PrintingSystem
            End Get
        End Property

        Public ReadOnly Property PreviewForm As PrintPreviewFormEx
            Get
                If mPreviewForm Is Nothing OrElse mPreviewForm.IsDisposed Then mPreviewForm = New PrintPreviewFormEx(Report)
                Return mPreviewForm
            End Get
        End Property

        Public Sub ShowPreview()
            PreviewForm.Show()
        End Sub

        Public Sub ShowPreviewDialog(owner As IWin32Window, lookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel)
            ' The look and feel argument is ignored, whereas DevExpress applies it to the preview
            ' form.
            PreviewForm.ShowDialog(owner)
        End Sub
    End Class

End Namespace
