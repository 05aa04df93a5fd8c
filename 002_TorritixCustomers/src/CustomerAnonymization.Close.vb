Partial Class CustomerAnonymization

    ''' <summary>
    ''' This goes through Close, so the form's closing events still run.
    ''' </summary>
    Private Sub btnClose_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnClose.ItemClick
        Close()
    End Sub

End Class
