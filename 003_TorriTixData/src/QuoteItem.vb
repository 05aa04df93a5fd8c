''' <summary>
''' Id refers to a service or a product depending on Type. None of the values are validated.
''' </summary>
Public Class QuoteItem
    ''' <summary>
    ''' Type = 0 => Serviciu
    ''' Type = 1 => Produs
    ''' </summary>
    Public Property Type As Integer

    ''' <summary>
    ''' ID al produsului
    ''' </summary>
    Public Property Id As Integer

    ''' <summary>
    ''' Numele produsului
    ''' </summary>
    Public Property Text As String

    ''' <summary>
    ''' Pretul produsului
    ''' </summary>
    Public Property Price As Decimal
End Class
