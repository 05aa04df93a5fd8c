' Stands in for DevExpress.Utils.ToolTipController: shows hints through a Windows Forms ToolTip.
Namespace DevExpress.Utils

    Public Class ToolTipController
        Inherits Component

        Private Shared _default As ToolTipController
        Private ReadOnly _tip As New ToolTip()
        Private _lastControl As Control

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Shared ReadOnly Property DefaultController As ToolTipController
            Get
                If _default Is Nothing Then _default = New ToolTipController()
                Return _default
            End Get
        End Property

        Public Sub ShowHint(toolTip As String)
            Dim owner = Form.ActiveForm
            ' With no active form the hint is skipped in this stub, unlike DevExpress, which shows
            ' it at the cursor anyway.
            If owner Is Nothing Then Return
            HideHint()
            _lastControl = owner
            Dim p = owner.PointToClient(Cursor.Position)
            _tip.Show(toolTip, owner, p.X + 12, p.Y + 18)
        End Sub

        Public Sub HideHint()
            If _lastControl IsNot Nothing Then _tip.Hide(_lastControl)
            _lastControl = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
