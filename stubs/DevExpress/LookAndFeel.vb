' Stand-in for DevExpress DevExpress.LookAndFeel, DevExpress.Skins, DevExpress.UserSkins: skins have no effect here.
Namespace DevExpress.LookAndFeel

    Public Class UserLookAndFeel
        Private Shared ReadOnly _default As New UserLookAndFeel()

        Public Shared ReadOnly Property [Default] As UserLookAndFeel
            Get
                Return _default
            End Get
        End Property

        ''' <summary>
        ''' The skin name is ignored in this stub; DevExpress switches the application to that skin.
        ''' </summary>
        Public Sub SetSkinStyle(skinName As String)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Skins

    Public Class SkinManager
        Public Shared Sub EnableFormSkins()
        End Sub
    End Class

End Namespace

Namespace DevExpress.UserSkins

    Public Class BonusSkins
        Public Shared Sub Register()
        End Sub
    End Class

End Namespace
