Imports Torritix.Common.Bll

''' <summary>
''' The smallest screen the ribbon opens: titled from its class name, it shows the record it was
''' sent to (GotoRec) and the values handed to it (FormValue).
''' </summary>
Public Class ScreenForm
    Inherits BaseForm
    Implements IPVForm

    Private m_RecordId As Long
    Private m_Values() As Object
    Private ReadOnly m_Info As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Name = Me.GetType().Name
        Text = System.Text.RegularExpressions.Regex.Replace(Name, "(?<=[a-z])(?=[A-Z])", " ")
        Size = New Size(640, 420)
        Controls.Add(m_Info)
        ShowInfo()
    End Sub

    Private Sub ShowInfo()
        m_Info.Text = Text & If(m_RecordId <> 0, Environment.NewLine & "#" & m_RecordId, "") &
            If(m_Values Is Nothing, "", Environment.NewLine & String.Join(", ", m_Values.Select(Function(v) Convert.ToString(v))))
    End Sub

    ''' <summary>A screen opened in another mode says so in its title.</summary>
    Protected Sub ShowMode(pMode As String)
        Text = System.Text.RegularExpressions.Regex.Replace(Name, "(?<=[a-z])(?=[A-Z])", " ") & " - " & pMode
        ShowInfo()
    End Sub

    Public Function GetID() As Long Implements IPVForm.GetID
        Return m_RecordId
    End Function

    Public Sub GotoRec(pId As Long) Implements IPVForm.GotoRec
        m_RecordId = pId
        ShowInfo()
    End Sub

    Public Sub Requery() Implements IPVForm.Requery
        ShowInfo()
    End Sub

    Public Sub SaveRec() Implements IPVForm.SaveRec
    End Sub

    Public Sub CloseForm() Implements IPVForm.CloseForm
        Close()
    End Sub

    Public Sub FormValue(ByRef pValues() As Object, Optional pSetValue As Boolean = True) Implements IPVForm.FormValue
        If pSetValue Then
            m_Values = pValues
            ShowInfo()
        Else
            pValues = m_Values
        End If
    End Sub

End Class
