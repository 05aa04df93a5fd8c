' Stands in for DevExpress.LookAndFeel, DevExpress.Skins and DevExpress.UserSkins: skin settings are plain values.
Namespace DevExpress.LookAndFeel

    Public Class UserLookAndFeel
        Private Shared ReadOnly _default As New UserLookAndFeel()

        Public Shared ReadOnly Property [Default] As UserLookAndFeel
            Get
                Return _default
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.Skins

    Public Class SkinManager
        Public Shared Property FormSkinsEnabled As Boolean
        Public Shared Property MdiFormSkinsEnabled As Boolean

        Public Shared Sub EnableFormSkins()
            FormSkinsEnabled = True
        End Sub

        Public Shared Sub EnableMdiFormSkins()
            MdiFormSkinsEnabled = True
        End Sub
    End Class

End Namespace

Namespace DevExpress.UserSkins

    Public Class BonusSkins
        Public Shared Property Registered As Boolean

        Public Shared Sub Register()
            Registered = True
        End Sub
    End Class

End Namespace
