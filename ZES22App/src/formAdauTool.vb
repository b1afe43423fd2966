Imports MELDAREL.Device

Public Class formAdauTool


    Private WithEvents equipo As ZES22

    Private Sub cmdSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSet.Click

        If (txtDatosSet.Text.Trim = "" Or txtDireccionSet.Text.Trim = "" Or lstDispositivo.SelectedIndex = -1) Then
            MsgBox("Tiene que rellenar los campos Dirección y Datos.", MsgBoxStyle.Information, "Error")
        Else
            ' Text that is not hex, an address above 0xFFFF or data above 0xFF is told to the user
            ' and nothing is sent. The DSP item "1" or "2" becomes byte 1 or 2.
            Try
                equipo.set_Reg_ADAU(CUShort(hexToDec(txtDireccionSet.Text.Trim)), CByte(hexToDec(txtDatosSet.Text.Trim)), CByte(lstDispositivo.Items(lstDispositivo.SelectedIndex)))
            Catch ex As Exception
                MsgBox("Dirección (hasta 0xFFFF) y Datos (hasta 0xFF) tienen que ser hexadecimales.", MsgBoxStyle.Information, "Error")
            End Try
        End If

    End Sub

    Private Sub cmdGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGet.Click

        If (txtDireccionGet.Text.Trim = "" Or lstDispositivo.SelectedIndex = -1) Then
            MsgBox("Tiene que rellenar el campo Dirección.", MsgBoxStyle.Information, "Error")
        Else
            ' txtDatosGet is filled by the receive_Data_Debug_ADAU handler, not by this call.
            Try
                equipo.get_Reg_ADAU(CUShort(hexToDec(txtDireccionGet.Text.Trim)), CByte(lstDispositivo.Items(lstDispositivo.SelectedIndex)))
            Catch ex As Exception
                MsgBox("Dirección (hasta 0xFFFF) tiene que ser hexadecimal.", MsgBoxStyle.Information, "Error")
            End Try
        End If

    End Sub

    Private Sub cmdConectar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConectar.Click

        If pComandos.Enabled = False Then

            If txtIP.Text.Trim = "" Then
                MsgBox("El campo de dirección IP esta vació.", MsgBoxStyle.Information, "Error")
                Exit Sub
            End If

            If Text = "Equipo Conectado" Then
                Exit Sub
            End If

            If equipo Is Nothing Then
                equipo = New ZES22
            End If

            equipo.foConnect(txtIP.Text.Trim, 60000, False)
            pComandos.Enabled = True
            tmrRefresco.Start()

        End If

    End Sub

    Private Sub cmdDesconectar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDesconectar.Click, MyBase.FormClosed

        If pComandos.Enabled = True Then
            Text = "Equipo Desconectado"
            ' The timer stops before equipo is cleared, so a tick never reads Sinc_Connect from
            ' Nothing.
            tmrRefresco.Stop()
            equipo.pClose()
            ' Clearing the WithEvents field also unhooks the receive handler. The next connect
            ' builds a new ZES22.
            equipo = Nothing
            pComandos.Enabled = False
        End If

    End Sub

#Region "Control_Recepción_Datos"


    Private Sub zes22_llegada_Datos_Debug_ADAU(ByVal Datos As Byte) Handles equipo.receive_Data_Debug_ADAU

        EscribeDatos_txtDatosGET(CStr(Datos))

    End Sub

    Private Sub tmrRefresco_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresco.Tick
        ' Comprobación del estado de la conexión.

        If equipo.Sinc_Connect = True Then
            Text = "Equipo Conectado"
        Else
            Text = "Equipo Desconectado"
        End If

    End Sub


#End Region '>> Fin de la región Control_Recepción_Datos

    Private Sub formAdauTool_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Para que no entren valores en los campos hasta que se realice la conexión.
        pComandos.Enabled = False
        ' Preselects DSP 1 so the SET and GET checks pass without a manual choice.
        lstDispositivo.SelectedIndex = 0

    End Sub


#Region "Delegado EscribeDatos_txtDatosGET"
    Delegate Sub EscribeDatos_txtDatosGET_CB(ByVal Texto As String)
    ' Este delegado nos permitirá actualizar el componente de manera segura
    Private Sub EscribeDatos_txtDatosGET(ByVal Texto As String)
        On Error Resume Next
        If Me.txtDatosGet.InvokeRequired Then
            ' Estamos en otro hilo distinto al del formulario, así que invocamos 
            ' a este mismo método desde el hilo del formulario para actualizar el componente
            Me.txtDatosGet.Invoke(New EscribeDatos_txtDatosGET_CB(AddressOf EscribeDatos_txtDatosGET), New Object() {Texto})
        Else
            ' Ya hemos retornado al hilo del formulario, así que actualizamos el componente
            Me.txtDatosGet.Text = "0x" & decToHex(Texto)
        End If
    End Sub
#End Region '>> Fin de la región Delegado EscribeDatos_txtDatosGET

#Region "ConversoresBase"

    Private Function hexToDec(ByVal value As String) As Integer
        ' Base 16 parsing accepts a leading "0x", so the default "0x4000" gives 16384. Text that
        ' is not hex throws FormatException.
        Return Convert.ToInt32(value, 16)
    End Function

    ''' <summary>
    ''' Takes decimal text and returns uppercase hex without padding. For example, "200" gives "C8",
    ''' shown as 0xC8.
    ''' </summary>
    Private Function decToHex(ByVal value As String) As String
        Return Hex(CInt((value)))
    End Function

#End Region
End Class
