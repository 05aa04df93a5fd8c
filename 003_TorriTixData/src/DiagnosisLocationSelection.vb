''' <summary>
''' Holds a list of diagnosis locations that callers replace as a whole with SetSelection. Callers
''' can test it for membership, show it as one comma-separated line of names, or compare it as a set
''' against another list.
''' </summary>
Public Class DiagnosisLocationSelection
    Private m_Selection As List(Of DiagnosisLocation)
    Public Sub New()
        m_Selection = New List(Of DiagnosisLocation)
    End Sub
    Public ReadOnly Property Items As List(Of DiagnosisLocation)
        Get
            Return m_Selection
        End Get
    End Property

    Public Sub SetSelection(selection As List(Of DiagnosisLocation))
        m_Selection.Clear()
        If Not selection Is Nothing Then
            m_Selection.AddRange(selection)
        End If
    End Sub

    Public Function Contains(pItem As DiagnosisLocation) As Boolean
        Return m_Selection.Contains(pItem)
    End Function

    Public Overrides Function ToString() As String
        Return String.Join(", ", (From i In m_Selection Select i.Name).ToList()).Replace(vbCrLf, "")
    End Function

    ''' <summary>
    ''' Order and duplicates are ignored, so [A, B, B] matches [B, A]. Passing Nothing makes the
    ''' HashSet constructor throw.
    ''' </summary>
    Public Function SameAs(list As List(Of DiagnosisLocation)) As Boolean
        Dim one As New HashSet(Of DiagnosisLocation)(m_Selection)
        Dim two As New HashSet(Of DiagnosisLocation)(list)
        Return one.SetEquals(two)
    End Function

End Class
