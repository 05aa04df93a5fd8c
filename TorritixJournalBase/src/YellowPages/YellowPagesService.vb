' Stands in for the product's Yellow Pages web search (an outside directory service, reached only with a licence key):
' there is no directory here, so a search returns an empty card and no card is ever saved.
Namespace Torritix.YellowPages

    ''' <summary>A business card found by the directory search.</summary>
    Public Class VCard
        Public Property Name As String

        Public ReadOnly Property Empty As Boolean
            Get
                Return String.IsNullOrEmpty(Name)
            End Get
        End Property
    End Class

    Public Class YellowPagesService
        Implements IDisposable

        ''' <summary>Searches the directory for the text; the stand-in has no directory and returns an empty card.</summary>
        Public Function ShowSearchForm(pSearchText As String) As VCard
            Return New VCard
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
