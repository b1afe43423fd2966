Imports MELDAREL.Device

Public Class formCobranetExtraConfig

    Private zes As ZES22

    Public Sub New(ByVal zes As ZES22)
        InitializeComponent()
        Me.zes = zes
    End Sub

End Class
