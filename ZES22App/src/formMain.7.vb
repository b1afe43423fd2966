' Keeps the device's audio routing tables, the main form's controls and a few settings files in
' step. MakeCobranetMapping and SetCobranetInputConfiguration read the receive and transmit bundle
' and submap tables mirrored in zes.Info.Cobranet, which are 0-based. They then issue 1-based
' zes.foSetBundleCobraNet and foSetSubMapCobraNet calls to move, clear or place a channel, and
' UpdateActiveSlots colours the output slot buttons from the same transmit table. In the advanced
' matrix, MatrixAdvancedMakeRouteLine draws lines from input buttons to output checkboxes, and
' UpdateAdvancedMatrixSelectedSource matches those lines to the selected input by their start Y.
' While it changes check states it raises Automatico, the flag rbConfigMode_CheckedChanged tests
' before writing to the device. Device writes stop tmrRefresco first and restart it afterwards;
' TimerVolSender flushes pending gains under a semaphore, and two shared helpers read and write
' key = value lines in INI-style files.
Imports System.Threading
Imports System.IO
Imports MELDAREL.Device

Partial Public Class formMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Places channel ch at position newChannel of the row carrying bundle newBundle, in the
    ''' receive table (input True, 8 rows) or the transmit table (4 rows). If either target is zero,
    ''' it removes ch instead. Table values are channel numbers, which is why every search compares
    ''' slots with ch.
    ''' </summary>
    Private Sub MakeCobranetMapping(ByVal input As Boolean, ByVal ch As Byte,
ByVal newBundle As UInt16, ByVal newChannel As Byte)

        ' Zero in either target means unmap. For example, newBundle 0 with newChannel 3 takes a
        ' clearing branch.
        Dim clear As Boolean = (newBundle = 0) Or (newChannel = 0)
        Dim found As Boolean
        ' This is the 1-based row picked for the new mapping. It stays 0 on both clearing
        ' branches, so the final write block is skipped for removals.
        Dim freeBundle As Byte = 0

        ' Remove channel from older bundle and submap
        If clear And input Then
            ' Zeroes every receive slot that holds ch, while found records whether any other slot
            ' in the same row still holds a value from 1 to 8.
            For i As Integer = 0 To 7
                found = False
                For j As Integer = 0 To 7
                    If zes.Info.Cobranet.ucCM2_RxSubMap(i, j) = ch Then
                        zes.foSetSubMapCobraNet(i + 1, j + 1, 0, input)
                    Else
                        ' Only values 1 to 8 count as remaining occupants that keep the row's
                        ' bundle number alive.
                        If (zes.Info.Cobranet.ucCM2_RxSubMap(i, j) > 0) And
(zes.Info.Cobranet.ucCM2_RxSubMap(i, j) <= 8) Then
                            found = True
                        End If
                    End If
                Next
                ' Clear bundle for short alignment
                If Not found And zes.Info.Cobranet.usCM2_RxBundle(i) > 0 Then
                    ' A row left with no occupant from 1 to 8 also has its non-zero bundle number
                    ' reset to 0.
                    zes.foSetBundleCobraNet(i + 1, 0, input)
                End If
            Next

        ElseIf clear And Not input Then
            ' Same clearing pass as the receive branch, but over the 4 transmit rows.
            For i As Integer = 0 To 3
                found = False
                For j As Integer = 0 To 7
                    If zes.Info.Cobranet.ucCM2_TxSubMap(i, j) = ch Then
                        zes.foSetSubMapCobraNet(i + 1, j + 1, 0, input)
                    Else
                        If (zes.Info.Cobranet.ucCM2_TxSubMap(i, j) > 0) And
                           (zes.Info.Cobranet.ucCM2_TxSubMap(i, j) <= 8) Then
                            found = True
                        End If
                    End If
                Next
                ' Clear bundle for short alignment
                If Not found And zes.Info.Cobranet.usCM2_TxBundle(i) > 0 Then
                    zes.foSetBundleCobraNet(i + 1, 0, input)
                End If
            Next

            ' If a remplacement operation, look for a empty bundle position 
            ' to map current request
        Else
            ' Rows are tried in this order: a row already carrying newBundle, then a row whose
            ' bundle is 0, then a row whose 8 slots are all 0. For example, with receive bundles
            ' {100, 0, 200, ...}, newBundle 200 gives freeBundle 3 and newBundle 300 gives
            ' freeBundle 2.
            If input Then
                For i As Integer = 0 To 7
                    If zes.Info.Cobranet.usCM2_RxBundle(i) = newBundle Then
                        freeBundle = i + 1
                        Exit For
                    End If
                Next

                If freeBundle = 0 Then
                    For i As Integer = 0 To 7
                        If zes.Info.Cobranet.usCM2_RxBundle(i) = 0 Then
                            freeBundle = i + 1
                            Exit For
                        End If
                    Next
                End If

                ' Last fallback: a row with a non-zero bundle number but an empty submap. Its
                ' bundle number is overwritten with newBundle at the end.
                If freeBundle = 0 Then
                    For i As Integer = 0 To 7
                        found = False
                        For j As Integer = 0 To 7
                            If zes.Info.Cobranet.ucCM2_RxSubMap(i, j) <> 0 Then
                                found = True
                                Exit For
                            End If
                        Next
                        If Not found Then
                            freeBundle = i + 1
                            Exit For
                        End If
                    Next
                End If


                ' Found a free bundle
                If freeBundle > 0 Then

                    ' Remove channel from older bundle and submap
                    For i As Integer = 0 To 7
                        For j As Integer = 0 To 7
                            ' Removes ch from every slot except the destination, which is
                            ' rewritten below, so the channel ends up in one place. For example,
                            ' ch in row 1 position 2 with a target of row 3 position 4 gets row 1
                            ' position 2 zeroed.
                            If Not (((i + 1) = freeBundle) And ((j + 1) = newChannel)) Then
                                If zes.Info.Cobranet.ucCM2_RxSubMap(i, j) = ch Then
                                    zes.foSetSubMapCobraNet(i + 1, j + 1, 0, input)
                                End If
                            End If
                        Next
                    Next
                End If

            Else


                ' Transmit counterpart of the same three-step row search, limited to rows 1 to 4.
                For i As Integer = 0 To 3
                    If zes.Info.Cobranet.usCM2_TxBundle(i) = newBundle Then
                        freeBundle = i + 1
                        Exit For
                    End If
                Next

                If freeBundle = 0 Then
                    For i As Integer = 0 To 3
                        If zes.Info.Cobranet.usCM2_TxBundle(i) = 0 Then
                            freeBundle = i + 1
                            Exit For
                        End If
                    Next
                End If

                If freeBundle = 0 Then
                    For i As Integer = 0 To 3
                        found = False
                        For j As Integer = 0 To 7
                            If zes.Info.Cobranet.ucCM2_TxSubMap(i, j) <> 0 Then
                                found = True
                                Exit For
                            End If
                        Next
                        If Not found Then
                            freeBundle = i + 1
                            Exit For
                        End If
                    Next
                End If


                ' Found a free bundle
                If freeBundle > 0 Then

                    ' Remove channel from older bundle and submap
                    For i As Integer = 0 To 3
                        For j As Integer = 0 To 7
                            ' Same exclusion of the destination slot, applied to the transmit
                            ' table.
                            If Not (((i + 1) = freeBundle) And ((j + 1) = newChannel)) Then
                                If zes.Info.Cobranet.ucCM2_TxSubMap(i, j) = ch Then
                                    zes.foSetSubMapCobraNet(i + 1, j + 1, 0, input)
                                End If
                            End If
                        Next
                    Next
                End If

            End If
        End If


        ' If every row holds a different non-zero bundle and uses at least one slot, freeBundle
        ' stays 0 and nothing is written. The bundle is written before the submap slot.
        If freeBundle > 0 Then

            ' Set new mapping
            zes.foSetBundleCobraNet(freeBundle, newBundle, input)
            ' The slot position is taken directly from newChannel, and the slot value is the
            ' channel number ch.
            zes.foSetSubMapCobraNet(freeBundle, newChannel, ch, input)
        End If


    End Sub

    ''' <summary>
    ''' Exceptions from Close or Dispose are swallowed, so the reference is always cleared and the
    ''' not-available label is shown again.
    ''' </summary>
    Private Sub UninstallCobranetExtraForm()

        If Not (cobranetExtraForm Is Nothing) Then
            Try
                cobranetExtraForm.Close()
                cobranetExtraForm.Dispose()
            Catch ex As Exception

            End Try
        End If

        cobranetExtraForm = Nothing
        LabelNoDisponible.Visible = True
    End Sub

    ''' <summary>
    ''' Tears down any existing instance first, so repeated calls never stack hosted forms. A new
    ''' one is hosted only while zes.Sinc_Connect is true.
    ''' </summary>
    Private Sub InstallCobranetExtraForm()

        Dim cleanedVer As String
        UninstallCobranetExtraForm()

        If zes.Sinc_Connect Then
            ' Dots are stripped from the trimmed version, so "1.0.3" becomes "103". Versions 100
            ' to 103 leave the form absent and the label visible.
            cleanedVer = zes.Info.Data.Version.Trim.Replace(".", "")

            If (cleanedVer <> "100") And (cleanedVer <> "101") _
                And (cleanedVer <> "102") And (cleanedVer <> "103") Then

                LabelNoDisponible.Visible = False
                cobranetExtraForm = New formCobranetExtraConfig(zes)
                ' TopLevel must be False before Parent is set, because WinForms refuses to add a
                ' top-level form to a control.
                cobranetExtraForm.TopLevel = False
                cobranetExtraForm.Dock = DockStyle.Fill
                cobranetExtraForm.Parent = Me.TabPageCobranet
                cobranetExtraForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                cobranetExtraForm.Show()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Draws the line from the right edge of rb at its vertical centre to 2 px left of chk at its
    ''' centre. A missing button or checkbox hides the line, and a missing line does nothing.
    ''' </summary>
    Private Sub MatrixAdvancedMakeRouteLine(ByRef rb As RadioButton, ByRef chk As CheckBox, ByRef line As PowerPacks.LineShape)

        If Not (line Is Nothing) Then
            If (rb Is Nothing) Or (chk Is Nothing) Then
                line.Visible = False
                Exit Sub
            End If

            line.Visible = True
            line.X1 = rb.Location.X + rb.Size.Width
            ' Height / 2 is a Double, and assigning it to the integer coordinate rounds half to
            ' even. For example, Y 40 with height 17 gives 48.5, stored as 48.
            ' UpdateAdvancedMatrixSelectedSource applies the same CInt rounding when it matches
            ' lines.
            line.Y1 = rb.Location.Y + (rb.Size.Height / 2)
            line.X2 = chk.Location.X - 2
            line.Y2 = chk.Location.Y + (chk.Size.Height / 2)
            ' Nearly level lines are snapped flat. For example, Y1 48 and Y2 51 differ by 3, so Y2
            ' becomes 48.
            If (Math.Abs(line.Y2 - line.Y1) < 4) Then
                line.Y2 = line.Y1
            End If
        End If


    End Sub

    ''' <summary>
    ''' Colours the selected input's lines navy and ticks their outputs, and greys the rest.
    ''' Automatico is saved and restored rather than cleared, so a caller that had already raised it
    ''' keeps it raised.
    ''' </summary>
    Private Sub UpdateAdvancedMatrixSelectedSource()
        Dim restoreValue As Boolean = Automatico
        Automatico = True
        Dim locRB As RadioButton = Nothing

        ' The first checked input button wins. If none is checked, lines and checkboxes are left
        ' untouched.
        For i As Integer = 0 To advMatrixInputsRb.Count - 1
            If advMatrixInputsRb.Item(i).Checked Then
                locRB = advMatrixInputsRb.Item(i)
                Exit For
            End If
        Next

        If Not (locRB Is Nothing) Then
            For i As Integer = 0 To advMatrixLines.Count - 1
                ' A line belongs to the selected input when its start Y equals that button's
                ' vertical centre, rounded as MatrixAdvancedMakeRouteLine stores it. advMatrixLines and
                ' advMatrixOutputsChk are indexed in step.
                If CType(advMatrixLines.Item(i), PowerPacks.LineShape).Y1 = CInt(locRB.Location.Y + (locRB.Height / 2)) Then
                    CType(advMatrixLines.Item(i), PowerPacks.LineShape).BorderColor = Color.Navy
                    If CType(advMatrixLines.Item(i), PowerPacks.LineShape).Visible Then
                        CType(advMatrixLines.Item(i), PowerPacks.LineShape).BringToFront()
                    End If
                    ' An output is ticked only when its line is visible, meaning a route is
                    ' actually drawn.
                    advMatrixOutputsChk.Item(i).Checked = CType(advMatrixLines.Item(i), PowerPacks.LineShape).Visible
                Else
                    CType(advMatrixLines.Item(i), PowerPacks.LineShape).BorderColor = Color.DimGray
                    advMatrixOutputsChk.Item(i).Checked = False
                End If
            Next
        End If
        Automatico = restoreValue

    End Sub

    ''' <summary>
    ''' The Static list is built on the first call and reused afterwards. A slot turns OrangeRed
    ''' when its transmit row has a non-zero bundle.
    ''' </summary>
    Private Sub UpdateActiveSlots()

        Static rbOutputSlots As ArrayList = New ArrayList(New Windows.Forms.RadioButton() _
        {rbOutputSlot1, rbOutputSlot2, rbOutputSlot3, rbOutputSlot4})

        For i As Integer = 0 To 3
            If zes.Info.Cobranet.usCM2_TxBundle(i) > 0 Then
                rbOutputSlots.Item(i).ForeColor = Color.OrangeRed
            Else
                rbOutputSlots.Item(i).ForeColor = Color.Black
            End If
        Next
    End Sub


    ''' <summary>
    ''' Makes receive row cnInputId carry bundle, with input cnInputId placed at position ch. Ids
    ''' outside 1 to 8 return before anything is touched.
    ''' </summary>
    Private Sub SetCobranetInputConfiguration(ByVal cnInputId As Byte, _
    ByVal bundle As UInt16, ByVal ch As Byte)
        ' Any runtime error jumps to the label, so tmrRefresco is restarted even when a device
        ' call fails. The normal path falls through to the same label.
        On Error GoTo UnlockControls

        If (cnInputId < 1) Or (cnInputId > 8) Then
            Exit Sub
        End If

        ' The refresh timer is stopped so its ticks cannot interleave with this run of writes.
        tmrRefresco.Stop()

        ' Clear all seams in all connectors
        For connectorIdx As Byte = 1 To 8
            For seamChIdx As Byte = 1 To 8

                ' Seams "cn Input Id" type
                If zes.Info.Cobranet.ucCM2_RxSubMap(connectorIdx - 1, _
                                                    seamChIdx - 1) = cnInputId Then
                    ' Each cleared slot is followed by a 5 ms pause. Clearing up to 64 slots can
                    ' therefore block the calling thread for about 320 ms plus call time.
                    zes.foSetSubMapCobraNet(connectorIdx, seamChIdx, 0, True)
                    Threading.Thread.Sleep(5)

                    ' Bundle (Free Form)
                ElseIf (connectorIdx = cnInputId) And _
                        (zes.Info.Cobranet.ucCM2_RxSubMap(connectorIdx - 1, _
                                                          seamChIdx - 1) > 0) Then
                    ' In the target row itself, every non-zero slot is cleared whatever it holds.
                    ' For example, cnInputId 3 empties all of row 3 and removes value 3 from every
                    ' other row.
                    zes.foSetSubMapCobraNet(connectorIdx, seamChIdx, 0, True)
                    Threading.Thread.Sleep(5)
                End If
            Next
        Next

        ' Set the new configuration 
        Dim idxConector As Byte = cnInputId

        ' Set the new bundle
        zes.foSetBundleCobraNet(idxConector, bundle, True)

        ' Set the new "cn Input Id" seam (if the ch is between 1 and 8)
        If (ch >= 1) And (ch <= 8) Then
            ' A ch outside 1 to 8, such as 0, leaves the row with its new bundle and an empty
            ' submap.
            zes.foSetSubMapCobraNet(idxConector, ch, cnInputId, True)
        End If

UnlockControls:
        tmrRefresco.Start()

    End Sub


    ''' <summary>
    ''' Enables or disables all tab pages and action controls together. The disabled look uses
    ''' Gainsboro checked backgrounds and dim grey grid text; the enabled look restores OldLace
    ''' backgrounds and black text on white rows.
    ''' </summary>
    Private Sub SetFormItemsEnable(ByVal enable As Boolean)

        If Not enable Then
            GroupBoxInfo.Enabled = enable
        End If
        ' Tab pages are iterated as Object, so Enabled is set through late binding.
        For Each tp As Object In TabControl1.TabPages
            tp.Enabled = enable
        Next

        GroupBoxInfo.Enabled = enable
        panelAcciones.Enabled = enable
        dgCobranetAdvInputs.Enabled = enable
        dgCobranetAdvOutputs.Enabled = enable

        If enable Then

            rbEntrada1.FlatAppearance.CheckedBackColor = Color.OldLace
            rbEntrada2.FlatAppearance.CheckedBackColor = Color.OldLace
            rbEntrada3.FlatAppearance.CheckedBackColor = Color.OldLace
            rbEntrada4.FlatAppearance.CheckedBackColor = Color.OldLace

            rbSalida1.FlatAppearance.CheckedBackColor = Color.OldLace
            rbSalida2.FlatAppearance.CheckedBackColor = Color.OldLace
            rbSalida3.FlatAppearance.CheckedBackColor = Color.OldLace
            rbSalida4.FlatAppearance.CheckedBackColor = Color.OldLace

            rbOutputSlot1.FlatAppearance.CheckedBackColor = Color.OldLace
            rbOutputSlot2.FlatAppearance.CheckedBackColor = Color.OldLace
            rbOutputSlot3.FlatAppearance.CheckedBackColor = Color.OldLace
            rbOutputSlot4.FlatAppearance.CheckedBackColor = Color.OldLace

            dgCobranetAdvInputs.RowsDefaultCellStyle.BackColor = Color.White
            dgCobranetAdvInputs.RowsDefaultCellStyle.ForeColor = Color.Black
            dgCobranetAdvInputs.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            dgCobranetAdvOutputs.RowsDefaultCellStyle.BackColor = Color.White
            dgCobranetAdvOutputs.RowsDefaultCellStyle.ForeColor = Color.Black
            dgCobranetAdvOutputs.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black

        Else

            ' Route lines are recoloured only in the disabling branch.
            For Each l As PowerPacks.LineShape In lineasSimpleMode
                l.BorderColor = Color.Gainsboro
            Next

            For Each l As PowerPacks.LineShape In advMatrixLines
                l.BorderColor = Color.Gainsboro
            Next

            rbEntrada1.FlatAppearance.CheckedBackColor = Color.Gainsboro
            rbEntrada2.FlatAppearance.CheckedBackColor = Color.Gainsboro
            rbEntrada3.FlatAppearance.CheckedBackColor = Color.Gainsboro
            rbEntrada4.FlatAppearance.CheckedBackColor = Color.Gainsboro

            rbSalida1.FlatAppearance.CheckedBackColor = Color.Gainsboro
            rbSalida2.FlatAppearance.CheckedBackColor = Color.Gainsboro
            rbSalida3.FlatAppearance.CheckedBackColor = Color.Gainsboro
            rbSalida4.FlatAppearance.CheckedBackColor = Color.Gainsboro

            rbOutputSlot1.FlatAppearance.CheckedBackColor = Color.Gainsboro
            rbOutputSlot2.FlatAppearance.CheckedBackColor = Color.Gainsboro
            rbOutputSlot3.FlatAppearance.CheckedBackColor = Color.Gainsboro
            rbOutputSlot4.FlatAppearance.CheckedBackColor = Color.Gainsboro

            dgCobranetAdvInputs.ClearSelection()
            dgCobranetAdvOutputs.ClearSelection()

            ' Disabled grid rows take the header background, so the whole grid shows one flat
            ' colour.
            dgCobranetAdvInputs.RowsDefaultCellStyle.BackColor = dgCobranetAdvInputs.ColumnHeadersDefaultCellStyle.BackColor
            dgCobranetAdvInputs.RowsDefaultCellStyle.ForeColor = Color.DimGray
            dgCobranetAdvInputs.ColumnHeadersDefaultCellStyle.ForeColor = Color.DimGray
            dgCobranetAdvOutputs.RowsDefaultCellStyle.BackColor = dgCobranetAdvOutputs.ColumnHeadersDefaultCellStyle.BackColor
            dgCobranetAdvOutputs.RowsDefaultCellStyle.ForeColor = Color.DimGray
            dgCobranetAdvOutputs.ColumnHeadersDefaultCellStyle.ForeColor = Color.DimGray

        End If
    End Sub

    ''' <summary>
    ''' Creates eight formSingleMic children numbered 1 to 8 inside TableLayoutPanelMics, passing
    ''' True when currLang is "es-ES", and subscribes to each child's response event.
    ''' </summary>
    Private Sub BuildMICSform()
        Dim idx As UInt16

        For i As Integer = 1 To 8
            idx = i
            micForm = New formSingleMic(idx, (currLang = "es-ES"))
            micForm.TopLevel = False
            micForm.Dock = DockStyle.Fill
            micForm.Parent = Me.TableLayoutPanelMics
            micForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            micForm.Show()
            AddHandler micForm.evWordRequestResponse, AddressOf MicWordReqResponseEvent
        Next

        ' micForm only serves as a temporary during the loop and is cleared, so it does not keep
        ' referring to the eighth child.
        micForm = Nothing
    End Sub

    Private Sub DestroyMICSform()

        ' Disposing a control removes it from its parent's Controls, so repeatedly disposing index
        ' 0 empties the panel and ends the loop.
        While TableLayoutPanelMics.Controls.Count > 0
            TableLayoutPanelMics.Controls(0).Dispose()
        End While

    End Sub

    ''' <summary>
    ''' Passes a child's address and answer straight to the device.
    ''' </summary>
    Private Sub MicWordReqResponseEvent(ByVal addr As UInt16, ByVal word As Boolean)
        zes.foSetACSIDevReqResponse(addr, word)
    End Sub
    
    ''' <summary>
    ''' Returns True and sets value on the first match; on False, value is left as the caller passed
    ''' it. Lines starting with # or ; are skipped, and any exception returns False.
    ''' </summary>
    Public Shared Function IniFileGetKey(iniFileName As String, section As String, key As String, ByRef value As String) As Boolean

        If iniFileName Is Nothing Then
            Return False
        End If

        If section Is Nothing Then
            Return False
        End If

        If key Is Nothing Then
            Return False
        End If

        If iniFileName.Length <= 0 Then
            Return False
        End If

        If section.Length <= 0 Then
            Return False
        End If

        If key.Length <= 0 Then
            Return False
        End If
        ' Check if file exists
        Try
            If Not File.Exists(iniFileName) Then
                Return False
            End If

            Dim actSection As String = String.Empty
            Dim iniContent() As String = File.ReadAllLines(iniFileName)
            Dim actLine As String
            Dim result As Boolean = False
            Dim words() As String = Nothing
            ' Until the first [header] is met, key lines are searched regardless of the requested
            ' section. After that, only lines inside a header equal to section are searched.
            Dim noSecProvided As Boolean = True

            For Each s As String In iniContent
                actLine = s.Trim
                If Not ((actLine Is Nothing) OrElse (actLine.Length <= 0)) Then

                    ' Check if comment line
                    If Not ((actLine.Chars(0) = "#") Or (actLine.Chars(0) = ";")) Then

                        If (actLine.Chars(0) = "[") And _
                            (actLine.Chars(actLine.Length - 1) = "]") Then
                            ' All brackets are removed, so "[Net]" becomes "Net".
                            actSection = actLine.Replace("[", "").Replace("]", "")
                            noSecProvided = False
                        Else
                            If ((actSection = section) Or noSecProvided) AndAlso _
                                (s.Contains("=")) Then
                                ' Splitting uses the untrimmed line. A line with more than one '='
                                ' gives more than two parts and is never matched.
                                words = s.Split("="c)

                                ' The key match is a substring test on the left side. For example,
                                ' key "Gain" also matches "MasterGain = 3".
                                If ((words.Length = 2) AndAlso (words(0).Contains(key))) Then
                                    ' Surrounding spaces and double quotes are stripped, so Name =
                                    ' "Main" yields Main.
                                    value = words(1).Trim(" "c, """"c)
                                    result = True
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            Return result
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Returns True after writing the file and False on bad arguments or any exception; value is
    ''' read, never changed. An empty value is rejected.
    ''' </summary>
    Public Shared Function IniFileSetKey(iniFileName As String, section As String, key As String, ByRef value As String) As Boolean

        If iniFileName Is Nothing Then
            Return False
        End If

        If section Is Nothing Then
            Return False
        End If

        If key Is Nothing Then
            Return False
        End If

        If value Is Nothing Then
            Return False
        End If

        If iniFileName.Length <= 0 Then
            Return False
        End If

        If section.Length <= 0 Then
            Return False
        End If

        If key.Length <= 0 Then
            Return False
        End If

        If value.Length <= 0 Then
            Return False
        End If
        ' Check if file exists
        Try

            Dim iniContent() As String = Nothing

            ' If file does not exists
            If Not File.Exists(iniFileName) Then
                ' A missing file is created with just the section header and the key line.
                ReDim iniContent(1)
                iniContent(0) = "[" + section + "]"
                iniContent(1) = key + " = " + value

                File.WriteAllLines(iniFileName, iniContent)
                Return True
            End If


            ' Open existing file

            Dim actSection As String = String.Empty
            Dim actLine As String
            Dim words() As String = Nothing
            Dim secLocated As Boolean = False
            Dim wroteOk As Boolean = False
            Dim secIndex As Integer

            ' Lines before any header are never matched, because actSection stays empty and
            ' section is non-empty.
            iniContent = File.ReadAllLines(iniFileName)
            For lineIdx As Integer = 0 To iniContent.Length - 1
                Dim s As String = iniContent(lineIdx)
                actLine = s.Trim
                If Not ((actLine Is Nothing) OrElse (actLine.Length <= 0)) Then

                    ' Check if comment line
                    If Not ((actLine.Chars(0) = "#") Or (actLine.Chars(0) = ";")) Then

                        If (actLine.Chars(0) = "[") And _
                            (actLine.Chars(actLine.Length - 1) = "]") Then
                            actSection = actLine.Replace("[", "").Replace("]", "")

                            If (actSection = section) Then
                                secLocated = True
                                ' If the section appears more than once and no key is found,
                                ' secIndex ends at the last matching header.
                                secIndex = lineIdx
                            End If

                        Else
                            If (actSection = section) AndAlso _
                                (s.Contains("=")) Then
                                words = s.Split("="c)

                                If ((words.Length = 2) AndAlso (words(0).Contains(key))) Then
                                    ' The first matching line is replaced in "key = value" form,
                                    ' dropping any original spacing or quotes.
                                    iniContent(lineIdx) = key + " = " + value
                                    wroteOk = True
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            If (Not wroteOk) Then
                If Not secLocated Then
                    ' ReDim Preserve takes an upper bound, so Length + 1 adds two elements. For
                    ' example, 5 lines give indexes 0 to 6, with the header at 5 and the key at 6.
                    ReDim Preserve iniContent(iniContent.Length + 1)
                    iniContent(iniContent.Length - 2) = "[" + section + "]"
                    iniContent(iniContent.Length - 1) = key + " = " + value

                Else
                    ReDim Preserve iniContent(iniContent.Length)
                    For i As Integer = iniContent.Length - 2 To secIndex + 1 Step -1
                        iniContent(i + 1) = iniContent(i)
                    Next
                    iniContent(secIndex + 1) = key + " = " + value

                End If
            End If

            ' The whole file is rewritten, keeping comments and blank lines as they were read.
            File.WriteAllLines(iniFileName, iniContent)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Connect is enabled only for text of at least 7 characters with exactly three dots that
    ''' fbCheckValidIp accepts. Seven is the length of four single digits with three dots; anything
    ''' else turns the text red and disables Connect.
    ''' </summary>
    Private Sub txtIP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP.TextChanged

        If (txtIP.Text IsNot Nothing) Then
            If (txtIP.Text.Length >= 7) Then
                If (txtIP.Text.Split("."c).Length - 1) = 3 Then
                    If fbCheckValidIp(txtIP.Text) Then
                        txtIP.ForeColor = Color.Black
                        btnConnect.Enabled = True
                        Exit Sub
                    End If
                End If
            End If
        End If

        txtIP.ForeColor = Color.Red
        btnConnect.Enabled = False

    End Sub


    Private Function fbCheckValidIp(ByVal ip As String) As Boolean

        Dim IP_Address As Net.IPAddress = Nothing
        Dim IP_Port As UInt16
        ' Split always returns at least one element, so the first check only rejects text with
        ' more than one colon.
        Dim ipData() As String = ip.Split(":"c)

        If (ipData.Length <= 0) Or (ipData.Length > 2) Then
            Return False
        End If

        If ipData.Length = 1 Then
            If Not Net.IPAddress.TryParse(ipData(0), IP_Address) Then
                Return False
            End If
        ElseIf ipData.Length = 2 Then
            If Not Net.IPAddress.TryParse(ipData(0), IP_Address) Then
                Return False
            End If
            ' An optional port after the colon must parse as UInt16, that is 0 to 65535.
            If Not UInt16.TryParse(ipData(1), IP_Port) Then
                Return False
            End If
        End If

        Return True


    End Function

    Private Sub rbConfigMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbConfigMode.CheckedChanged

        ' Do nothing if form is being auto-configured or the zes22 object 
        ' is not already created
        If Automatico Then
            Exit Sub
        End If

        If zes IsNot Nothing Then
            ' The radio button's checked state is passed as the connection mode flag.
            zes.foSetConnectionMode(rbConfigMode.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Entries of volDelayedSend below 100 are pending gains, and 100 marks them sent. Indexes 0 to
    ''' 3 go out as channels 1 to 4 with True. Indexes from 4 go with False as channel idx - 3, so
    ''' index 4 becomes 1 and index 7 becomes 4.
    ''' </summary>
    Private Sub TimerVolSender_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerVolSender.Tick
        On Error GoTo errorHandler

        Dim refreshInhibit As Boolean = False

        ' If the semaphore is not obtained within 100 ms, the handler returns without stopping the
        ' timer, so the next tick tries again.
        If Not volDelayedSendSemaphore.WaitOne(100) Then
            Exit Sub
        End If

        For idx As Integer = 0 To volDelayedSend.Length - 1
            If volDelayedSend(idx) < 100 Then
                ' The refresh timer is stopped at most once per tick, and only if something is
                ' actually sent.
                If Not refreshInhibit Then
                    refreshInhibit = True
                    tmrRefresco.Stop()
                End If

                If idx <= 3 Then
                    zes.foSetGain(idx + 1, True, volDelayedSend(idx))
                    volDelayedSend(idx) = 100
                Else
                    zes.foSetGain(Math.Abs(idx - 3), False, volDelayedSend(idx))
                    volDelayedSend(idx) = 100
                End If
            End If
        Next

' Both completion and errors reach here. The timer stops after each flush, the semaphore taken
' above is released, and refresh restarts only if it was stopped; after an error, entries not yet
' reached stay pending until the timer is started again.
errorHandler:
        TimerVolSender.Stop()
        volDelayedSendSemaphore.Release()

        If refreshInhibit Then
            tmrRefresco.Start()
        End If

    End Sub

End Class
