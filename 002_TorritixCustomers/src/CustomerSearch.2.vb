' Each edit of the search text starts a new background thread that runs the repository search and
' hands the text, repository and result to ShowResult.
Imports System.Threading

Partial Public Class CustomerSearch
    Inherits Torritix.Journal.BaseForm

    Private Sub Search(ByVal pValue As String)
        ' The lambda captures this local, so the thread keeps this repository even if
        ' m_CustomerSearch is later replaced.
        Dim repository As CustomerSearchRepository = m_CustomerSearch
        repository.StopSearch = True
        ' m_SearchThread is overwritten without waiting on any earlier thread.
        m_SearchThread = New System.Threading.Thread(Sub() ShowResult(pValue, repository, repository.Search(pValue)))
        m_SearchThread.Start()
    End Sub

    Private Sub TextEditSearch_EditValueChanged(sender As Object, e As EventArgs) Handles TextEditSearch.EditValueChanged
        Search(TextEditSearch.Text)
    End Sub

End Class
