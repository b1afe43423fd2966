Imports System.IO
Imports MELDAREL
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class formMain
    Inherits System.Windows.Forms.Form

#Region "Variables globales"

    ' Modo sencillo

    ' Modo avanzado

#End Region

#Region "Funcions Generals"

#Region "Actualitzar visor d'estat (entrades salides)"
    ' Aquest metode contemplara tots els casos de canvis de matriu, justificacio, etc.
    ' per tal de controlar les etiquetes de les entrades i sortides.
    ' Aquest metode s'ha de cridar cada cop que l'estat processar canvia.
    Private Sub ActualizaEtiquetasES()
        ' Any error jumps to Final, so Automatico is restored to its entry value on every path.
        On Error GoTo Final
        ' Quan actualitzem nomes el que es visible (lo de marges, etc no ens afecta)
        Dim bIniAutomatic As Boolean = Automatico

        ' This leaves before Automatico is changed, so nothing needs restoring here.
        If Not sistemaIniciado Then Exit Sub

        ' Automatico stays True while the controls below are rewritten.
        Automatico = True

        ' Fisiques d'entrada
        For i As Integer = 1 To modelInputsCount
            labelsPhyIn(i - 1).Text = strPhysIn + i.ToString
            labelsPhyIn(i - 1).ForeColor = Color.Navy ' Per que ja estara en la N-1
            labelsPhyIn(i - 1).Visible = True

            panelsCobranetInputs(i - 1).Visible = False

            ' Canviem el color del senal
            CType(RectangleShapes(i - 1), RectangleShape).Location = CType(labelsPhyIn(i - 1).Location, Point) - New Point(1, 1)
            CType(RectangleShapes(i - 1), RectangleShape).Size = CType(labelsPhyIn(i - 1).Size, Size) + New Size(1, 1)

            CType(RectangleShapes(i - 1), RectangleShape).Visible = True
            CType(RectangleShapes(i - 1), RectangleShape).BringToFront()
        Next
        ' Fisiques que sobren (les de cobranet de pa dmunt)
        For i As Integer = 1 To 4 - modelInputsCount
            labelsPhyIn(i + modelInputsCount - 1).Text = strCNIn + i.ToString
            labelsPhyIn(i + modelInputsCount - 1).ForeColor = Color.Black ' Black per a distingir les cobranet
            labelsPhyIn(i + modelInputsCount - 1).Visible = False

            labelsCobranetInputs(i + modelInputsCount - 1).Text = strCNIn + i.ToString

            ' Pa esta pero de cobranet
            panelsCobranetInputs(i + modelInputsCount - 1).Location = CType(labelsPhyIn(i + modelInputsCount - 1).Location, Point) - New Point(0, 3)
            panelsCobranetInputs(i + modelInputsCount - 1).Visible = True
            panelsCobranetInputs(i + modelInputsCount - 1).Parent = panelMatrixSimple
            panelsCobranetInputs(i + modelInputsCount - 1).BringToFront()

            ' Canviem el color del senal
            CType(RectangleShapes(i + modelInputsCount - 1), RectangleShape).Location = CType(panelsCobranetInputs(i + modelInputsCount - 1).Location, Point) - New Point(1, 1)
            CType(RectangleShapes(i + modelInputsCount - 1), RectangleShape).Size = CType(panelsCobranetInputs(i + modelInputsCount - 1).Size, Size) + New Size(1, 1)
            CType(RectangleShapes(i + modelInputsCount - 1), RectangleShape).Visible = True
            CType(RectangleShapes(i + modelInputsCount - 1), RectangleShape).BringToFront()
        Next


        ' Fisiques de sortida
        For i As Integer = 1 To modelOutputsCount
            labelsPhyOut(i - 1).Text = strPhysOut + i.ToString
            labelsPhyOut(i - 1).Visible = True

            panelsCobranetOutputs(i - 1).Visible = False

            ' Canviem el color del senal
            CType(RectangleShapes(4 + i - 1), RectangleShape).Location = CType(labelsPhyOut(i - 1).Location, Point) - New Point(1, 1)
            CType(RectangleShapes(4 + i - 1), RectangleShape).Size = CType(labelsPhyOut(i - 1).Size, Size) + New Size(1, 1)
            CType(RectangleShapes(4 + i - 1), RectangleShape).Visible = True
            CType(RectangleShapes(4 + i - 1), RectangleShape).BringToFront()
        Next
        ' CobraNets de sortida
        For i As Integer = 1 To 4 - modelOutputsCount
            labelsPhyOut(i + modelOutputsCount - 1).Visible = False

            labelsCobranetOutputs(i + modelOutputsCount - 1).Text = strCNOut + i.ToString

            ' Pa esta pero de cobranet
            panelsCobranetOutputs(i + modelOutputsCount - 1).Location = CType(labelsPhyOut(i + modelOutputsCount - 1).Location, Point) - New Point(0, 3)
            panelsCobranetOutputs(i + modelOutputsCount - 1).Visible = True
            panelsCobranetOutputs(i + modelOutputsCount - 1).Parent = panelMatrixSimple
            panelsCobranetOutputs(i + modelOutputsCount - 1).BringToFront()

            ' Canviem el color del senal
            CType(RectangleShapes(4 + i + modelOutputsCount - 1), RectangleShape).Location = CType(panelsCobranetOutputs(i + modelOutputsCount - 1).Location, Point) - New Point(1, 1)
            CType(RectangleShapes(4 + i + modelOutputsCount - 1), RectangleShape).Size = CType(panelsCobranetOutputs(i + modelOutputsCount - 1).Size, Size) + New Size(1, 1)
            CType(RectangleShapes(4 + i + modelOutputsCount - 1), RectangleShape).Visible = True
            CType(RectangleShapes(4 + i + modelOutputsCount - 1), RectangleShape).BringToFront()
        Next

        ' Ens posem tots els checkBoxes al back (per a que no tapin el panel de matrix)
        For i As Integer = 0 To 3
            ' Run after the panels are placed so the check boxes go behind them.
            chkSalidas(i).SendToBack()
        Next

        ' Actualitzem les fletxes del panell de matriu remota (depen del aspecte del directory)
        ActualizaFlechas()

        ' Esborrem les dades de la matriu del log de cobranet, per que els valors son diferents (per a que no provoqui confusio)
        For i As Integer = 1 To 8
            dgCobranetAdvInputs.Rows(i - 1).SetValues(New Object() {strCNIn + i.ToString, "0", "0"})
            dgCobranetAdvOutputs.Rows(i - 1).SetValues(New Object() {"0", i.ToString, strNoneText})
        Next

Final:
        ' Retorna automatic al seu estat inicial
        Automatico = bIniAutomatic
    End Sub

#End Region

#Region "Actualitzar matriums mode sencill"
    Private Sub ActualizaModoSencillo()
        Dim trobat As Boolean

        ' Si estem en senzill entrada
        For i As Integer = 1 To 4 - modelInputsCount
            ' A box the user is editing is skipped, so a refresh never overwrites typed text.
            If (Not CBool(txtSimpleCnInBundles(i + modelInputsCount - 1).ContainsFocus) AndAlso Not CBool(txtSimpleCnInChannels(i + modelInputsCount - 1).ContainsFocus)) Then

                trobat = False
                For t1 As Integer = 0 To 7
                    For t2 As Integer = 0 To 7
                        ' The first mapping slot holding channel i in a bundle above 0 wins. If
                        ' RxSubMap(2,5) = 1 and RxBundle(2) = 1000, the boxes read 1000 and 6.
                        If (zes.Info.Cobranet.ucCM2_RxSubMap(t1, t2) = i) And (zes.Info.Cobranet.usCM2_RxBundle(t1) > 0) Then
                            ' Trobat
                            txtSimpleCnInBundles(i + modelInputsCount - 1).Text = zes.Info.Cobranet.usCM2_RxBundle(t1).ToString
                            txtSimpleCnInChannels(i + modelInputsCount - 1).Text = (t2 + 1).ToString

                            trobat = True
                            Exit For
                        End If
                    Next
                    ' Exit For only leaves the inner loop, so this flag stops the outer one.
                    If trobat Then Exit For
                Next

                If Not trobat Then
                    ' NO trobat
                    txtSimpleCnInBundles(i + modelInputsCount - 1).Text = zes.Info.Cobranet.usCM2_RxBundle(i - 1).ToString
                    txtSimpleCnInChannels(i + modelInputsCount - 1).Text = "0"
                End If
            End If
        Next
        ' Si estem en senzill sortida
        For i As Integer = 1 To 4 - modelOutputsCount
            If (Not CBool(txtSimpleCnOutBundles(i + modelOutputsCount - 1).ContainsFocus) AndAlso Not CBool(txtSimpleCnOutChannels(i + modelOutputsCount - 1).ContainsFocus)) Then

                trobat = False
                ' Only 4 transmit bundles are searched, against 8 receive bundles.
                For t1 As Integer = 0 To 3
                    For t2 As Integer = 0 To 7
                        If zes.Info.Cobranet.ucCM2_TxSubMap(t1, t2) = i And zes.Info.Cobranet.usCM2_TxBundle(t1) > 0 Then
                            ' Trobat
                            txtSimpleCnOutBundles(i + modelOutputsCount - 1).Text = zes.Info.Cobranet.usCM2_TxBundle(t1)
                            txtSimpleCnOutChannels(i + modelOutputsCount - 1).Text = (t2 + 1).ToString

                            trobat = True
                            Exit For
                        End If
                    Next
                    If trobat Then Exit For
                Next

                If Not trobat Then
                    ' NO trobat
                    txtSimpleCnOutBundles(i + modelOutputsCount - 1).Text = "0"
                    txtSimpleCnOutChannels(i + modelOutputsCount - 1).Text = "0"
                End If
            End If
        Next
    End Sub

#End Region

#Region "Actualitzar matriums mode avancat"
    Private Sub ActualizaModoAvanzado()

        ' Si els models canvien: modelInputsCount/modelOutputsCount
        Static iAnterior As Integer = -1
        ' The relabel runs only when modelInputsCount differs from the previous call. The -1 start
        ' makes the first call always run it.
        If iAnterior <> modelInputsCount Then
            For i As Integer = 1 To 4
                CType(advMatrixInputLabels(i - 1), Label).Text = strPhysIn + i.ToString
                CType(advMatrixInputLabels(i - 1), Label).ForeColor = Color.Navy
                CType(advMatrixInputLabels(i - 1), Label).Enabled = (i <= modelInputsCount)
                CType(advMatrixInputsRb(i - 1), RadioButton).Enabled = (i <= modelInputsCount)

                CType(advMatrixOutputsChk(i - 1), CheckBox).Text = strPhysOut + i.ToString
                CType(advMatrixOutputsChk(i - 1), CheckBox).ForeColor = Color.Navy
                CType(advMatrixOutputsChk(i - 1), CheckBox).Enabled = i <= modelOutputsCount
            Next
            For i As Integer = 1 To 8
                CType(advMatrixInputLabels(4 + i - 1), Label).Text = strCNIn + i.ToString
                CType(advMatrixInputLabels(4 + i - 1), Label).ForeColor = Color.Black
                CType(advMatrixOutputsChk(4 + i - 1), CheckBox).Text = strCNOut + i.ToString
                CType(advMatrixOutputsChk(4 + i - 1), CheckBox).ForeColor = Color.Black

                MatrixAdvancedMakeRouteLine(advMatrixInputsRb(4 + i - 1), _
                                                 advMatrixOutputsChk(4 + i - 1), _
                                                 advMatrixLines(4 + i - 1))
            Next
            iAnterior = modelInputsCount
            ' Starts on the first physical input, or on the first CobraNet input when the model has none.
            If modelInputsCount > 0 Then rbMatrixAdvIn1.Checked = True Else rbMatrixAdvIn5.Checked = True
        End If

        ' Ens reservem el things local (a veure si va mes rapid)
        Dim thisCn As MELDAREL.Device.ZES22.sZES22_COBRANET = zes.Info.Cobranet

        Dim iaux As Integer
        Dim icnin As Integer
        ' Index 0..3 are the physical outputs and 8..15 the CobraNet outputs. Indices 4..7 are
        ' never drawn: modelOutputsCount is at most 4 there, so they always take the hide branch.
        For iSortida As Integer = 0 To 15
            If iSortida < 8 And iSortida >= modelOutputsCount Then
                advMatrixLines(iSortida).Visible = False
                GoTo nextOut
            End If
            If iSortida < 8 Then
                iaux = iSortida
            Else
                iaux = iSortida - 8 + 4
            End If

            ' Com soc de sortida, nomes mirem les de cobranet
            If thisCn.ucCM2_Salida(iSortida) = 0 Or thisCn.ucCM2_Salida(iSortida) > 16 Then
                ' Sense entrada
                icnin = -1
            Else
                If thisCn.ucCM2_Salida(iSortida) <= 8 Then
                    ' si es del 1 a 8
                    icnin = thisCn.ucCM2_Salida(iSortida) - 1
                Else
                    ' si son superiors al 8, cal comptar quantes u surten en hardware adicional
                    icnin = thisCn.ucCM2_Salida(iSortida) - 8 + 4 - 1
                End If
            End If
            ' A physical input the current model lacks is drawn as no route, like an empty source.
            If icnin < 0 Or (icnin < 4 And icnin >= modelInputsCount) Then
                ' Si no hi ha entrada
                MatrixAdvancedMakeRouteLine(Nothing, advMatrixOutputsChk(iaux), advMatrixLines(iaux))
            Else
                MatrixAdvancedMakeRouteLine(advMatrixInputsRb(icnin), _
                     advMatrixOutputsChk(iaux), _
                     advMatrixLines(iaux))
            End If

nextOut:
        Next
        thisCn = Nothing
        ' Per tant actualizem el visor de matriu seleccionat
        UpdateAdvancedMatrixSelectedSource()
    End Sub
#End Region

#Region "Afegeix un missatge a  la consloa senzilla"
    ' No es el gran log, si no la consola sencilla (lstIncidencies)
    Private Sub AddMessageText(ByVal text As String)
        Dim dt As String = DateTime.Now.ToString("dd/MM/yy - hh:mm:ss - ")
        ' Inserting at Count appends, and TopIndex then scrolls to the newest entry.
        lstIncidencias.Items.Insert(lstIncidencias.Items.Count, dt + text)
        lstIncidencias.TopIndex = lstIncidencias.Items.Count - 1
    End Sub

#End Region

#End Region

End Class
