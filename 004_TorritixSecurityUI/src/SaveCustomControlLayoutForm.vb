' A dialog that asks for a title, description and shared flag, then saves the given control's
' layout under the current user and keeps the returned ID; Save closes with OK only after the
' title passes validation, while Cancel closes without saving.
Option Strict On

Imports DevExpress.XtraEditors

Public Class SaveCustomControlLayoutForm
    Inherits Journal.BaseForm


#Region "Class properties"

    ''' <summary>
    ''' Set only when a save runs, so callers should read it after the dialog returns OK.
    ''' </summary>
    Public Property SavedLayoutID As Integer?

#End Region

#Region "Class variables"

    Private mControl As Control
    Private mForm As Form

#End Region


#Region "Class procedures - constructors and destructors"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' set validation mode
        DxValidationProvider1.ValidationMode = DevExpress.XtraEditors.DXErrorProvider.ValidationMode.Manual
        ' specify different error messages
        DxValidationProvider1.GetValidationRule(TextEditTitle).ErrorText = My.Resources.LayoutTitleMissing

    End Sub

    Public Sub New(pControl As Control, pForm As Form)

        ' Chains to the parameterless constructor so designer setup and the title rule exist
        ' before the fields are stored.
        Me.New()

        mControl = pControl
        mForm = pForm

    End Sub

#End Region


#Region "Class procedures - event handling"

    Private Sub SimpleButtonSave_Click(sender As Object, e As EventArgs) Handles SimpleButtonSave.Click

        ' Validation mode is Manual, so the title is checked only here; if it fails, the dialog
        ' stays open.
        If DxValidationProvider1.Validate Then

            SaveLayout()

            Me.DialogResult = DialogResult.OK
            Me.Close()

        End If

    End Sub

    Private Sub SimpleButtonCancel_Click(sender As Object, e As EventArgs) Handles SimpleButtonCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub


#End Region


#Region "Class procedures - private"

    Private Sub SaveLayout()

        SavedLayoutID = User.Layouts.SaveCustomLayout(mControl, CStr(TextEditTitle.EditValue), CStr(MemoEditDescription.EditValue), CheckEditShared.Checked)

    End Sub


#End Region


End Class
