''' <summary>
''' Integer codes for diagnosis parts, with a gap after 2 and another gap after 7.
''' </summary>
Public Enum DiagnosisLocationEnum As Integer

    Taxonomy = 1
    Termini = 2
    Characteristic = 7
    Site = 8
    TreatmentMethod = 9
    Severity = 10

End Enum
