' Stands in for DevExpress.XtraReports.UI and DevExpress.XtraPrinting: a report's printing system is a Windows Forms PrintDocument,
' previewed in a print preview form and printed from there.
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Preview

Namespace DevExpress.XtraPrinting

    Public Class PrintDocumentEventArgs
        Inherits EventArgs

        Public Sub New(document As PrintDocument)
            PrintDocument = document
        End Sub

        Public ReadOnly Property PrintDocument As PrintDocument
    End Class

    ''' <summary>Lays a report out on pages and prints them.</summary>
    Public Class PrintingSystemBase
        Inherits Component

        Private ReadOnly mHandlers As New List(Of Object)
        Private mPageTitles As New List(Of String)
        Private mNextPage As Integer

        Friend Sub New(report As Object)
            Document = New PrintDocument()
            Document.DocumentName = report.GetType().Name
            AddHandler Document.BeginPrint, Sub(s, e) mNextPage = 0
            AddHandler Document.PrintPage, AddressOf PrintPage
        End Sub

        Friend ReadOnly Property Document As PrintDocument

        ''' <summary>The margins of the document's pages (hundredths of an inch).</summary>
        Public Property PageMargins As Margins
            Get
                Return Document.DefaultPageSettings.Margins
            End Get
            Set(value As Margins)
                Document.DefaultPageSettings.Margins = value
            End Set
        End Property

        ''' <summary>Keeps a handler for the preview's commands.</summary>
        Public Sub AddCommandHandler(handler As Object)
            mHandlers.Add(handler)
        End Sub

        Friend Sub CreatePages(title As String)
            mPageTitles = New List(Of String) From {title}
        End Sub

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim title = If(mNextPage < mPageTitles.Count, mPageTitles(mNextPage), Document.DocumentName)
            Using f As New Font(FontFamily.GenericSansSerif, 14.0F, FontStyle.Bold)
                e.Graphics.DrawString(title, f, Brushes.Black, e.MarginBounds.Location)
            End Using
            mNextPage += 1
            e.HasMorePages = mNextPage < mPageTitles.Count
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraPrinting.Preview

    ''' <summary>The preview window of a report: its pages, and a button that prints them.</summary>
    Public Class PrintPreviewFormEx
        Inherits DevExpress.XtraEditors.XtraForm

        Private ReadOnly mPreview As New PrintPreviewControl()
        Private ReadOnly mTools As New ToolStrip()
        Private ReadOnly mReport As DevExpress.XtraReports.UI.XtraReport

        Friend Sub New(report As DevExpress.XtraReports.UI.XtraReport)
            mReport = report
            Text = report.GetType().Name
            mPreview.Dock = DockStyle.Fill
            mPreview.Document = report.PrintingSystem.Document
            mTools.GripStyle = ToolStripGripStyle.Hidden
            Dim printButton As New ToolStripButton("Print...")
            AddHandler printButton.Click, Sub(s, e) PrintPages()
            Dim zoomIn As New ToolStripButton("+")
            AddHandler zoomIn.Click, Sub(s, e) mPreview.Zoom *= 1.25
            Dim zoomOut As New ToolStripButton("-")
            AddHandler zoomOut.Click, Sub(s, e) mPreview.Zoom /= 1.25
            mTools.Items.AddRange(New ToolStripItem() {printButton, zoomIn, zoomOut})
            Controls.Add(mPreview)
            Controls.Add(mTools)
            Size = New Size(800, 600)
        End Sub

        Private Sub PrintPages()
            Using dlg As New PrintDialog()
                dlg.Document = mReport.PrintingSystem.Document
                dlg.UseEXDialog = True
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                mReport.PrintingSystem.Document.Print()
                mReport.RaiseAfterPrint()
            End Using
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
            PreviewForm.ShowDialog(owner)
        End Sub
    End Class

End Namespace
