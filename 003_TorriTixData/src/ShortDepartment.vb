''' <summary>
''' Pairs a department's ID and name with its clinic ID, and shows only the name when converted to
''' text.
''' </summary>
Public Class ShortDepartment
    Public Property col_ID As Integer
    Public Property col_Name As String
    Public Property col_ClinicID As Integer

    Public Overrides Function ToString() As String
        Return col_Name
    End Function
End Class
