Namespace Torritix.Controls.MultiColumnGridLookupEditBase

    ''' <summary>
    ''' A grid lookup the user searches by typing: each keystroke reports the typed text (AutoSearchText) through
    ''' EditValueChanging, so the screen can load matching rows once enough has been typed.
    ''' </summary>
    Public Class SearchableGridLookUpEdit
        Inherits DevExpress.XtraEditors.GridLookUpEdit

        Private m_AutoSearchText As String = String.Empty

        ''' <summary>The text typed since the last pick of a row or leave of the editor; empty when nothing is typed.</summary>
        <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property AutoSearchText As String
            Get
                Return m_AutoSearchText
            End Get
        End Property

        Private m_Typing As Boolean

        Protected Overrides Sub OnTypedText(text As String)
            m_AutoSearchText = If(text, String.Empty)
            m_Typing = True
            Try
                MyBase.OnTypedText(text)
            Finally
                m_Typing = False
            End Try
        End Sub

        ''' <summary>A value that does not come from typing (a picked row) ends the typed search before the change is reported.</summary>
        Protected Overrides Sub OnEditValueChanging(e As DevExpress.XtraEditors.Controls.ChangingEventArgs)
            If Not m_Typing Then m_AutoSearchText = String.Empty
            MyBase.OnEditValueChanging(e)
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            m_AutoSearchText = String.Empty
            MyBase.OnEditValueChanged()
        End Sub

        Protected Overrides Sub OnEditorLeave()
            m_AutoSearchText = String.Empty
            MyBase.OnEditorLeave()
        End Sub

        ''' <summary>
        ''' The rows are the screen's search result for the typed text, and a row's text may join several searched names
        ''' ("animal - owner"): with PopupFilterMode StartsWith the typed text may start any word of the row's text.
        ''' </summary>
        Protected Overrides Function MatchesTypedText(rowText As String, text As String) As Boolean
            If MyBase.MatchesTypedText(rowText, text) Then Return True
            If Properties.PopupFilterMode <> DevExpress.XtraEditors.PopupFilterMode.StartsWith OrElse String.IsNullOrWhiteSpace(text) Then Return False
            Return System.Text.RegularExpressions.Regex.IsMatch(rowText, "(^|[^\p{L}\p{N}])" & System.Text.RegularExpressions.Regex.Escape(text.Trim()), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function

    End Class

End Namespace
