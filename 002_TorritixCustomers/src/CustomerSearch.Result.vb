Imports Torritix.Common.Resources

Partial Public Class CustomerSearch

    ''' <summary>
    ''' Puts the rows a search thread found into the grid, on the form's thread; a search overtaken by a newer text is dropped.
    ''' </summary>
    Private Sub ShowResult(pValue As String, pRepository As CustomerSearchRepository, pResult As List(Of CustomerSearchResult))
        If IsDisposed OrElse Not IsHandleCreated OrElse pRepository.SearchWasStopped Then Return
        BeginInvoke(Sub()
                        If IsDisposed OrElse pValue <> TextEditSearch.Text Then Return
                        CustomerSearchResultBindingSource.DataSource = pResult
                        txtSearchTime.Caption = String.Format("{0} ms", pRepository.SearchTimeInMs)
                        txtSearchResult.Caption = String.Format(GlossaryRes.CustomerSearchResultCount, pResult.Count)
                        LoadDetails()
                    End Sub)
    End Sub

    Private Sub btnClose_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnClose.ItemClick
        Close()
    End Sub

End Class
