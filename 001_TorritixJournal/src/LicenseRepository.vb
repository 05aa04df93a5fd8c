Imports Torritix.Common.DevTypes

Namespace Global.Torritix.ProductSegmentation

    ''' <summary>
    ''' The licence of this installation. There is no licence server here to confirm a key, so
    ''' every check answers Invalid.
    ''' </summary>
    Public NotInheritable Class LicenseRepository

        Private Sub New()
        End Sub

        Public Shared Function CheckLicenseValidityLoadRestrictionsUpdatesAndGetModus(ByVal pCheckNow As Boolean) As ProgramModus
            Return ProgramModus.Invalid
        End Function

    End Class

End Namespace
