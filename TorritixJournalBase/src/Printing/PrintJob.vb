Imports System.Drawing.Printing
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraReports.UI

Namespace Torritix.Printing

    ''' <summary>
    ''' Prints what a screen hands it, a report or the rows of a grid (a report with a DataSource list prints its rows
    ''' as a table): Preview shows the pages, and the preview's Print
    ''' button prints them through Windows Forms printing (PrintDialog, PrintDocument) with the job's copies, collation
    ''' and orientation.
    ''' </summary>
    Public Class PrintJob

        ''' <summary>Raised when the preview window is closed.</summary>
        Public Event PreviewFormClosed As EventHandler

        ' A Letter page at 100 dots per inch, as the report preview draws it.
        Private Shared ReadOnly PageSize As New Size(850, 1100)
        ''' <summary>
        ''' Margins counts hundredths of an inch, so 60 on each side is 0.6 inch on paper and 60
        ''' dots in the 100-dpi preview; a portrait page then has a drawing area of 730 by 980.
        ''' </summary>
        Private Shared ReadOnly PageMargins As New Margins(60, 60, 60, 60)

        ''' <summary>
        ''' Only one of m_Report and m_Grid is set, and which one depends on the constructor;
        ''' m_Landscape is set only by the report constructor, so a grid job is always portrait.
        ''' </summary>
        Private ReadOnly m_Report As XtraReport
        Private ReadOnly m_Grid As GridControl
        Private ReadOnly m_ParentForm As Form
        Private ReadOnly m_Title As String
        Private ReadOnly m_Collate As Boolean
        Private ReadOnly m_Copies As Integer
        Private ReadOnly m_ShowPrintDialog As Boolean
        Private ReadOnly m_Landscape As Boolean

        ''' <summary>A report; pPaperSourceIndex and pSendByEmail are not used (printing takes the printer's own tray, and sending by e-mail is not offered here).</summary>
        Public Sub New(pReport As XtraReport, pParentForm As Form, pTitle As String, pEmailSenderAddress As String, pEmailReceiverAddress As Object,
                       pPaperSourceIndex As Integer, pCollate As Boolean, pCopies As Integer, pShowPrintDialog As Boolean, pLandscape As Boolean, pSendByEmail As Boolean)
            m_Report = pReport
            m_ParentForm = pParentForm
            ' A missing title becomes empty, so the preview caption test and the page heading
            ' never see Nothing.
            m_Title = If(pTitle, String.Empty)
            m_Collate = pCollate
            ' The copies are later converted with CShort, so a count above 32767 raises an
            ' overflow when printing.
            m_Copies = pCopies
            m_ShowPrintDialog = pShowPrintDialog
            m_Landscape = pLandscape
        End Sub

        ''' <summary>The rows of a grid (its main view's visible columns) under the title.</summary>
        Public Sub New(pGrid As GridControl, pParentForm As Form, pTitle As String, pEmailSenderAddress As String, pEmailReceiverAddress As Object,
                       pCollate As Boolean, pCopies As Integer, pShowPrintDialog As Boolean)
            m_Grid = pGrid
            m_ParentForm = pParentForm
            m_Title = If(pTitle, String.Empty)
            m_Collate = pCollate
            m_Copies = pCopies
            m_ShowPrintDialog = pShowPrintDialog
        End Sub

        ''' <summary>Shows the pages in a preview window beside the parent form.</summary>
        Public Sub Preview()
            ' The preview is owned by the parent's MDI parent when it has one; otherwise it is
            ' owned by the parent form itself.
            Dim owner = If(m_ParentForm Is Nothing, Nothing, If(m_ParentForm.MdiParent, m_ParentForm.FindForm()))
            If owner IsNot Nothing AndAlso owner.MdiParent IsNot Nothing Then owner = owner.MdiParent
            ' Only a report without a list DataSource goes to the report's own preview; a report
            ' whose DataSource is a list falls through and is drawn as a table, like a grid.
            If m_Report IsNot Nothing AndAlso ReportRows() Is Nothing Then
                ' False builds every page before the preview window opens, not in the background.
                m_Report.CreateDocument(False)
                Dim tool As New ReportPrintTool(m_Report)
                ' An empty title keeps the preview tool's own caption.
                tool.PreviewForm.Text = If(m_Title = String.Empty, tool.PreviewForm.Text, m_Title)
                AddHandler tool.PreviewForm.FormClosed, Sub(s, e) RaiseEvent PreviewFormClosed(Me, EventArgs.Empty)
                If owner IsNot Nothing Then tool.PreviewForm.Show(owner) Else tool.PreviewForm.Show()
                Return
            End If
            ' In both preview paths PreviewFormClosed is raised with the job, not the window, as
            ' sender.
            Dim preview As New GridPreviewForm(Me)
            AddHandler preview.FormClosed, Sub(s, e) RaiseEvent PreviewFormClosed(Me, EventArgs.Empty)
            If owner IsNot Nothing Then preview.Show(owner) Else preview.Show()
        End Sub

#Region "The pages of a grid or of a report's rows"

        ''' <summary>The rows of a report that has a DataSource property holding a list; Nothing for any other report.</summary>
        Private Function ReportRows() As IEnumerable
            If m_Report Is Nothing Then Return Nothing
            ' Found by reflection, so any report type with a public DataSource property qualifies.
            ' A value that is Nothing or not IEnumerable yields Nothing, which sends the report to
            ' its own preview.
            Dim source = m_Report.GetType().GetProperty("DataSource")
            If source Is Nothing Then Return Nothing
            Return TryCast(source.GetValue(m_Report, Nothing), IEnumerable)
        End Function

        ''' <summary>The column captions and one line per row: the grid's main view, or the simple properties of the report's rows.</summary>
        Private Function GridLines(ByRef pHeader As String()) As List(Of String())
            Dim rows = ReportRows()
            If rows IsNot Nothing Then
                ' Nothing items are dropped. The columns come from the first item's type, and an
                ' empty list gives no header and no lines.
                Dim items = rows.Cast(Of Object)().Where(Function(i) i IsNot Nothing).ToList()
                Dim properties = If(items.Count = 0, New Reflection.PropertyInfo() {}, items(0).GetType().GetProperties().Where(Function(p) p.GetIndexParameters().Length = 0 AndAlso IsSimple(p.PropertyType)).ToArray())
                pHeader = properties.Select(Function(p) p.Name).ToArray()
                Return items.Select(Function(i) properties.Select(Function(p) CellText(p.GetValue(i, Nothing), Nothing)).ToArray()).ToList()
            End If
            ' Reached only for a grid job, because a report job draws table pages only when
            ' ReportRows returned a list.
            Dim view = TryCast(m_Grid.MainView, ColumnView)
            Dim lines As New List(Of String())
            If view Is Nothing Then
                pHeader = New String() {}
                Return lines
            End If
            ' The visible columns are taken in their on-screen order, and a column without a
            ' caption is headed by its field name.
            Dim columns = view.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
            pHeader = columns.Select(Function(c) If(String.IsNullOrEmpty(c.Caption), c.FieldName, c.Caption)).ToArray()
            ' Row handles 0 to RowCount-1 of the view, so only the rows the view counts are
            ' printed.
            For h = 0 To view.RowCount - 1
                Dim handle = h
                lines.Add(columns.Select(Function(c) CellText(view.GetRowCellValue(handle, c), c)).ToArray())
            Next
            Return lines
        End Function

        ''' <summary>
        ''' Nothing and DBNull print blank, and True prints "X". A grid column's format string is
        ''' applied with the current culture, so 1234.5 under "n2" prints "1,234.50" in an English
        ''' culture. Report rows pass no column, so their dates use the short date form.
        ''' </summary>
        Private Shared Function CellText(pValue As Object, pColumn As DevExpress.XtraGrid.Columns.GridColumn) As String
            If pValue Is Nothing OrElse IsDBNull(pValue) Then Return String.Empty
            If TypeOf pValue Is Boolean Then Return If(CBool(pValue), "X", String.Empty)
            If TypeOf pValue Is IFormattable AndAlso pColumn IsNot Nothing AndAlso Not String.IsNullOrEmpty(pColumn.DisplayFormat.FormatString) Then
                Return DirectCast(pValue, IFormattable).ToString(pColumn.DisplayFormat.FormatString, Nothing)
            End If
            If TypeOf pValue Is Date Then Return CDate(pValue).ToShortDateString()
            Return Convert.ToString(pValue)
        End Function

        Private Shared Function IsSimple(pType As Type) As Boolean
            ' Nullable is unwrapped first, so Integer? and Date? count as simple while Guid or a
            ' nested object does not.
            Dim t = If(Nullable.GetUnderlyingType(pType), pType)
            Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Date) OrElse t Is GetType(Decimal)
        End Function

        ''' <summary>Draws page pIndex (from 0) inside pBounds; returns True when more pages follow.</summary>
        Private Function DrawGridPage(g As Graphics, pBounds As Rectangle, pIndex As Integer) As Boolean
            Dim header As String() = Nothing
            ' The lines are rebuilt for every page, so the data must not change between pages or
            ' the page split shifts.
            Dim lines = GridLines(header)
            Using titleFont As New Font(FontFamily.GenericSansSerif, 12.0F, FontStyle.Bold),
                  headerFont As New Font(FontFamily.GenericSansSerif, 8.0F, FontStyle.Bold),
                  rowFont As New Font(FontFamily.GenericSansSerif, 8.0F)
                Dim y = pBounds.Top
                g.DrawString(m_Title, titleFont, Brushes.Black, pBounds.Left, y)
                y += CInt(titleFont.GetHeight(g)) + 10
                Dim rowHeight = CInt(rowFont.GetHeight(g)) + 4
                ' The header row and a 6-dot gap are set aside. For example, with the bottom at
                ' 1040, y at 89 and rowHeight 16, (1040-89-16-6)\16 = 58 rows per page. Max keeps
                ' at least one row, so paging always moves forward.
                Dim rowsPerPage = Math.Max(1, (pBounds.Bottom - y - rowHeight - 6) \ rowHeight)
                ' The columns share the width equally: 5 columns in 730 get 146 each, with text
                ' clipped 4 short of the next column.
                Dim columnWidth = If(header.Length = 0, pBounds.Width, pBounds.Width \ header.Length)
                For c = 0 To header.Length - 1
                    g.DrawString(header(c), headerFont, Brushes.Black, New RectangleF(pBounds.Left + c * columnWidth, y, columnWidth - 4, rowHeight))
                Next
                y += rowHeight
                g.DrawLine(Pens.Black, pBounds.Left, y, pBounds.Right, y)
                y += 4
                ' With 58 rows per page, page index 1 starts at row 58.
                Dim first = pIndex * rowsPerPage
                For r = first To Math.Min(lines.Count, first + rowsPerPage) - 1
                    For c = 0 To lines(r).Length - 1
                        g.DrawString(lines(r)(c), rowFont, Brushes.Black, New RectangleF(pBounds.Left + c * columnWidth, y, columnWidth - 4, rowHeight))
                    Next
                    y += rowHeight
                Next
                ' More pages follow only while rows remain, so no rows still gives one page with
                ' the title and header.
                Return first + rowsPerPage < lines.Count
            End Using
        End Function

        Private Function RenderGridPages() As List(Of Bitmap)
            Dim pages As New List(Of Bitmap)
            ' Landscape swaps the sides to 1100 by 850.
            Dim size = If(m_Landscape, New Size(PageSize.Height, PageSize.Width), PageSize)
            Dim bounds As New Rectangle(PageMargins.Left, PageMargins.Top, size.Width - PageMargins.Left - PageMargins.Right, size.Height - PageMargins.Top - PageMargins.Bottom)
            Dim index = 0
            ' The loop always renders at least one page. The bitmaps are kept, because the preview
            ' shows them in picture boxes.
            Do
                Dim page As New Bitmap(size.Width, size.Height)
                Dim more As Boolean
                Using g = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    more = DrawGridPage(g, bounds, index)
                End Using
                pages.Add(page)
                index += 1
                If Not more Then Exit Do
            Loop
            Return pages
        End Function

        ''' <summary>Prints the grid's pages on the printer the user picks (or the default printer).</summary>
        Private Sub PrintGrid(pOwner As IWin32Window)
            Using doc As New PrintDocument With {.DocumentName = m_Title}
                doc.PrinterSettings.Copies = CShort(m_Copies)
                doc.PrinterSettings.Collate = m_Collate
                If m_ShowPrintDialog Then
                    ' Cancelling the dialog returns without printing, and both Using blocks
                    ' dispose the dialog and the document.
                    Using dlg As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                        If dlg.ShowDialog(pOwner) <> DialogResult.OK Then Return
                    End Using
                End If
                ' Set after the dialog, so they apply to whatever printer was chosen there.
                doc.DefaultPageSettings.Landscape = m_Landscape
                doc.DefaultPageSettings.Margins = PageMargins
                ' The counter is captured by the handler and carries the page index from one
                ' PrintPage call to the next, starting at 0 for this print.
                Dim index = 0
                AddHandler doc.PrintPage, Sub(s, e)
                                              ' MarginBounds depends on the chosen paper, so paper
                                              ' other than Letter can split the rows differently
                                              ' from the preview.
                                              e.HasMorePages = DrawGridPage(e.Graphics, e.MarginBounds, index)
                                              index += 1
                                          End Sub
                doc.Print()
            End Using
        End Sub

        ''' <summary>The preview of a grid's (or report's) rows: the pages as images and a Print button.</summary>
        Private Class GridPreviewForm
            Inherits Form

            Private ReadOnly m_Job As PrintJob
            ''' <summary>
            ''' The pages are stacked top to bottom without wrapping and scroll inside the window.
            ''' </summary>
            Private ReadOnly m_Pages As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .BackColor = SystemColors.AppWorkspace}

            Public Sub New(pJob As PrintJob)
                m_Job = pJob
                Text = pJob.m_Title
                Dim tools As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
                Dim printButton As New ToolStripButton("Print...")
                ' The grid path prints the rows of a list report too, because DrawGridPage reads
                ' them through GridLines.
                AddHandler printButton.Click, Sub(s, e) m_Job.PrintGrid(Me)
                tools.Items.Add(printButton)
                Controls.Add(m_Pages)
                ' The tool strip is added after the fill panel, so it docks first and takes the
                ' top, and the panel fills what remains.
                Controls.Add(tools)
                Size = New Size(900, 700)
                StartPosition = FormStartPosition.CenterParent
            End Sub

            Protected Overrides Sub OnLoad(e As EventArgs)
                MyBase.OnLoad(e)
                ' Every page is rendered when the window loads, before it is shown.
                For Each page In m_Job.RenderGridPages()
                    m_Pages.Controls.Add(New PictureBox With {.Image = page, .Size = page.Size, .Margin = New Padding(10)})
                Next
            End Sub
        End Class

#End Region

    End Class

End Namespace
