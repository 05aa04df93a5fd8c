' Stands in for DevExpress.LookAndFeel, DevExpress.Skins and DevExpress.UserSkins: skin settings are plain values.
Namespace DevExpress.LookAndFeel

    Public Class UserLookAndFeel
        Private Shared ReadOnly _default As New UserLookAndFeel()

        Public Shared ReadOnly Property [Default] As UserLookAndFeel
            Get
                Return _default
            End Get
        End Property

        ''' <summary>
        ''' A plain value: setting it restyles no control and raises no StyleChanged event, unlike
        ''' DevExpress.
        ''' </summary>
        Public Property SkinName As String = ""
    End Class

End Namespace

Namespace DevExpress.Skins

    Public Class SkinManager
        Friend Shared Property FormSkinsEnabled As Boolean
        Friend Shared Property MdiFormSkinsEnabled As Boolean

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
        Friend Shared Property Registered As Boolean

        Public Shared Sub Register()
            Registered = True
        End Sub
    End Class

End Namespace
