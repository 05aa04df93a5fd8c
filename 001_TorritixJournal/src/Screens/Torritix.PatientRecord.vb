' Screens that only the main window's ribbon (or its handler) names; each opens as its own MDI child.

Namespace Global.Torritix.PatientRecord

    ''' <summary>
    ''' Every class in this file except MedicalRecord adds no members, so all of its behaviour comes
    ''' from ScreenForm.
    ''' </summary>
    Public Class CollectionJournalForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class JournalStandardTextForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class JournalStatusForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class LabAdministrationForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class LabOverviewForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class LabelPrintForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    ''' <summary>
    ''' Besides the plain record screen, this class can be put into a macro-editor mode, and nothing
    ''' in the class sets that mode back.
    ''' </summary>
    Public Class MedicalRecord
        Inherits Global.Torritix.Journal.ScreenForm
        ''' <summary>
        ''' StartMacroDesigner sets this to True. Because the property is public, a caller can also
        ''' change it directly, and then the mode label passed to ShowMode stays as it was.
        ''' </summary>
        Public Property IsMacroEditor As Boolean

        ''' <summary>The record is shown as the macro editor.</summary>
        Public Sub StartMacroDesigner()
            ' The flag is set before ShowMode is called, so it is already True while ShowMode
            ' runs.
            IsMacroEditor = True
            ' Unlike BillingSearchForm's two modes, this one is also recorded in a property that
            ' callers can read back.
            ShowMode("Macro editor")
        End Sub
    End Class

    Public Class MedicalRecordStructureAdministration
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class PhoneSyncForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class PrescriptionForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class RadExaminationsForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class RadModalityForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class ReceiptStdInfoForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class SampleAreaForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

    Public Class UnitsForm
        Inherits Global.Torritix.Journal.ScreenForm
    End Class

End Namespace
