Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Namespace Torritix.Journal

    ''' <summary>Reports a double click on a row of a grid with the row handle and the column clicked.</summary>
    Public Class TorriTixXtraGridHelper

        Public Event DoubleClick(sender As Object, rowHandle As Integer, column As GridColumn)

        Private ReadOnly m_Grid As GridControl
        Private WithEvents m_View As GridView

        Public Sub New(pGrid As GridControl, pView As GridView)
            m_Grid = pGrid
            m_View = pView
        End Sub

        Private Sub m_View_DoubleClick(sender As Object, e As EventArgs) Handles m_View.DoubleClick
            If m_View.FocusedRowHandle < 0 Then Return
            RaiseEvent DoubleClick(m_Grid, m_View.FocusedRowHandle, m_View.FocusedColumn)
        End Sub

    End Class

End Namespace
