Namespace Torritix.Journal

    ''' <summary>A form that can be prepared as a dialog of the main window: owner, position, movement and its close command.</summary>
    Public Class MovementRestrictedForm
        Inherits DevExpress.XtraEditors.XtraForm

        Public Enum RestrictionType
            DoNotRestrict = 0
        End Enum

        Public Enum SystemMenuClose
            Enabled = 0
            Disabled = 1
        End Enum

        ''' <summary>
        ''' Makes the form a top-level dialog owned by pOwnerForm (or by the main window), centred over its owner when
        ''' pCenterOnOwner is set. With SystemMenuClose.Disabled the window has no close box: the dialog's own buttons close it.
        ''' RestrictionType.DoNotRestrict leaves the dialog free to move.
        ''' </summary>
        Public Sub PrepareDialogWindow(pMainForm As Form, pRestriction As RestrictionType, pCenterOnOwner As Boolean, pSystemMenuClose As SystemMenuClose, pOwnerForm As Form)
            If MdiParent IsNot Nothing Then MdiParent = Nothing
            If Not TopLevel Then TopLevel = True
            Dim owner As Form = If(pOwnerForm, pMainForm)
            If owner IsNot Nothing AndAlso (owner Is Me OrElse owner.IsDisposed) Then owner = Nothing
            If pOwnerForm IsNot Nothing AndAlso owner IsNot Nothing Then Me.Owner = owner
            If pCenterOnOwner Then
                If owner IsNot Nothing AndAlso owner.Visible AndAlso owner.WindowState <> FormWindowState.Minimized Then
                    StartPosition = FormStartPosition.Manual
                    Dim ownerBounds = owner.Bounds
                    Location = New Point(ownerBounds.Left + Math.Max(0, (ownerBounds.Width - Width) \ 2),
                                         ownerBounds.Top + Math.Max(0, (ownerBounds.Height - Height) \ 2))
                Else
                    StartPosition = FormStartPosition.CenterScreen
                End If
            End If
            ControlBox = (pSystemMenuClose <> SystemMenuClose.Disabled)
        End Sub

    End Class

End Namespace
