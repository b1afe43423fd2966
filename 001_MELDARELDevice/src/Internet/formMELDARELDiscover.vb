Namespace Global.MELDAREL.Internet

    Public Class formMELDARELDiscover
        Inherits System.Windows.Forms.Form

        Public Sub EnablePortConfiguration()
        End Sub

    End Class

End Namespace
