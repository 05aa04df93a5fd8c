Namespace Torritix.Journal

    ''' <summary>
    ''' What the screens call on the program's main window (001's Main implements it). The screens reach it through
    ''' BaseForm.Main, so they need no reference to the executable.
    ''' </summary>
    Public Interface IMainForm
        Sub ShowWaitForm(pOwner As Form)
        Sub HideWaitForm()
        Property SpeedLoginActivated As Boolean
        Sub FlashRibbonGroup(pGroupName As String)
        Sub LicenseCheckAndProgramModus(Optional pCheckNow As Boolean = False)
    End Interface

End Namespace
