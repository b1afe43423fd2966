Namespace Global.MELDAREL.Internet

    Public Class formChangeIp
        Inherits System.Windows.Forms.Form

        Public Sub New(ByVal lang As String, ByVal mac As String, ByVal ip As String)
        End Sub

    End Class

End Namespace
