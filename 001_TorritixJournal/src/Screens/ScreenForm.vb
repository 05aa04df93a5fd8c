Imports Torritix.Common.Bll

''' <summary>
''' The smallest screen the ribbon opens: titled with its class name, it keeps the record it was
''' sent to (GotoRec) and the values handed to it (FormValue).
''' </summary>
Public Class ScreenForm
    Inherits BaseForm
    Implements IPVForm

    Private m_RecordId As Long
    Private m_Values() As Object

    Public Sub New()
        Name = Me.GetType().Name
        Text = Name
        Size = New Size(640, 420)
    End Sub

    ''' <summary>A screen opened in another mode says so in its title.</summary>
    Protected Sub ShowMode(pMode As String)
        Text = Name & " - " & pMode
    End Sub

    Public Function GetID() As Long Implements IPVForm.GetID
        Return m_RecordId
    End Function

    Public Sub GotoRec(pId As Long) Implements IPVForm.GotoRec
        m_RecordId = pId
    End Sub

    Public Sub Requery() Implements IPVForm.Requery
    End Sub

    Public Sub SaveRec() Implements IPVForm.SaveRec
    End Sub

    Public Sub CloseForm() Implements IPVForm.CloseForm
        Close()
    End Sub

    Public Sub FormValue(ByRef pValues() As Object, Optional pSetValue As Boolean = True) Implements IPVForm.FormValue
        If pSetValue Then
            m_Values = pValues
        Else
            pValues = m_Values
        End If
    End Sub

End Class
