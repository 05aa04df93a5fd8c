''' <summary>
''' Plain holder for a quote line with no validation. Price is Decimal, so amounts keep exact
''' decimal digits.
''' </summary>
Public Class QuoteItem
#Region "Public Properties"
    ''' <summary>
    ''' gets or sets the type
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Type As Integer
    ''' <summary>
    ''' gets or sets the Id
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Id As Integer
    ''' <summary>
    ''' gets or sets the text to be displayed
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Text As String
    ''' <summary>
    ''' getsor setsthe price
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Price As Decimal
#End Region

End Class
