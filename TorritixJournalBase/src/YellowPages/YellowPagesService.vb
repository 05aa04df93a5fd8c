' Stands in for the product's Yellow Pages web search (an outside directory service, reached only with a licence key):
' the smallest form of the two types 001 and 002 name. It finds nothing, so no card is ever saved.
Namespace Torritix.YellowPages

    ''' <summary>A business card found by the directory search.</summary>
    Public Class VCard
        Public Property Name As String
        Public Property Address As String
        Public Property PostalCode As String
        Public Property City As String
        Public Property Phone As String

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
