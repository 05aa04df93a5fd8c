Imports System.Drawing.Text

Namespace Torritix.Journal

    ''' <summary>A label that draws its text with the given text rendering hint (anti-aliased by default).</summary>
    Public Class SmoothLabel
        Inherits Label

        Private m_TextRenderingHint As TextRenderingHint = TextRenderingHint.AntiAlias

        Public Property TextRenderingHint As TextRenderingHint
            Get
                Return m_TextRenderingHint
            End Get
            Set(value As TextRenderingHint)
                m_TextRenderingHint = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.TextRenderingHint = m_TextRenderingHint
            MyBase.OnPaint(e)
        End Sub

    End Class

End Namespace
