''' <summary>
''' Clase que representa los estados en que se puede encontrar un animal empleada en el módulo de Actividades 2.0
''' </summary>
''' <remarks></remarks>
Public Class AnimalStatusItem
    ''' <summary>
    ''' Plain list item without change tracking or validation. EnumID may be Nothing.
    ''' </summary>
    Public Property ID As Integer
    Public Property LocalizedStatus As String
    Public Property EnumID As Integer?
End Class
