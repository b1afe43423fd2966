Imports System.Reflection

Public Class FormMainLayoutTests

    ''' <summary>Every shown control of each panel and group lies inside it, apart from the others, with room for its text.</summary>
    Private Shared Sub CheckApart(ByVal c As Control)
        ' Only visible panels and group boxes are checked. The recursion below still visits every
        ' child, so nested containers are checked wherever they sit.
        If c.Visible AndAlso (TypeOf c Is Panel OrElse TypeOf c Is GroupBox) Then
            ' Every group box must carry a caption.
            If TypeOf c Is GroupBox Then Assert.NotEqual("", c.Text)
            Dim shown As New List(Of Control)
            For Each k As Control In c.Controls
                ' ShapeContainer holds the drawn lines and spans its parent, so it would fail the
                ' bounds and overlap checks.
                If k.Visible AndAlso Not TypeOf k Is PowerPacks.ShapeContainer Then shown.Add(k)
            Next
            For Each k As Control In shown
                Assert.True(c.ClientRectangle.Contains(k.Bounds), k.Name & " lies outside " & c.Name)
                ' A label or button with text fails if its preferred width is wider than its
                ' actual width, which means its text is cut.
                If (TypeOf k Is Label OrElse TypeOf k Is ButtonBase) AndAlso k.Text <> "" Then Assert.True(k.PreferredSize.Width <= k.Width, k.Name & " cuts its text")
                For Each o As Control In shown
                    ' Every pair of shown siblings is compared, skipping a control against itself.
                    Assert.True(o Is k OrElse Not o.Bounds.IntersectsWith(k.Bounds), k.Name & " overlaps " & o.Name)
                Next
            Next
        End If
        For Each k As Control In c.Controls
            CheckApart(k)
        Next
    End Sub

    Private Shared Function Run(ByVal f As formMain, ByVal name As String, ByVal ParamArray args() As Object) As Object
        ' This calls a private formMain method by name with the given arguments.
        Return GetType(formMain).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, args)
    End Function

    <Fact>
    Public Sub TopPanelAndAudioTabAreLaidOutForTheRoutingCode()
        Using f As New formMain("en-GB")
            f.Show()
            Application.DoEvents()
            ' The window must fit between 800x600 and 1024x768.
            Assert.InRange(f.Width, 800, 1024)
            Assert.InRange(f.Height, 600, 768)
            Assert.Equal({"Audio", "Advanced", "CobraNet", "Mics"}, f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            Assert.Equal("Connect", f.btnConnect.Text)
            CheckApart(f)

            ' Simple mode: each source radio has its output box to its right on the same row, and for
            ' each model the CobraNet panels sit where the labels of the missing channels were.
            Dim ins() As Label = {f.labelIN1, f.labelIN2, f.labelIN3, f.labelIN4}
            Dim outs() As Label = {f.labelPhyOut1, f.labelPhyOut2, f.labelPhyOut3, f.labelPhyOut4}
            Dim rbs() As RadioButton = {f.rbIN1, f.rbIN2, f.rbIN3, f.rbIN4}
            Dim chks() As CheckBox = {f.chkOUT1, f.chkOUT2, f.chkOUT3, f.chkOUT4}
            Dim panIn() As Panel = {f.panelCobranetIn1, f.panelCobranetIn2, f.panelCobranetIn3, f.panelCobranetIn4}
            Dim panOut() As Panel = {f.panelCobranetOut1, f.panelCobranetOut2, f.panelCobranetOut3, f.panelCobranetOut4}
            For i As Integer = 0 To 3
                Assert.Equal(rbs(i).Top, chks(i).Top)
                ' Each row reads left to right as input label, radio, a gap of more than 20 px,
                ' check box, then output label.
                Assert.True(ins(i).Right <= rbs(i).Left AndAlso rbs(i).Right + 20 < chks(i).Left AndAlso chks(i).Right <= outs(i).Left)
            Next
            ' The inputs 0, 4 and 2 give outputs 4, 0 and 2. For 4 inputs the input loop below is
            ' empty, and the list ends on 2 inputs, which leaves the form as a 2x2.
            For Each inputs As Byte In {0, 4, 2}
                Run(f, "ActualizaModelo", inputs, CByte(4 - inputs), True)
                Run(f, "ActualizaEtiquetasES")
                CheckApart(f)
                For i As Integer = inputs To 3
                    Assert.True(panIn(i).Visible AndAlso panIn(i).Parent Is f.panelMatrixSimple)
                    ' Each CobraNet panel takes the place of the hidden channel label in its row,
                    ' 3 px higher.
                    Assert.Equal(ins(i).Location - New Size(0, 3), panIn(i).Location)
                Next
                For i As Integer = 4 - inputs To 3
                    Assert.True(panOut(i).Visible AndAlso panOut(i).Parent Is f.panelMatrixSimple)
                    Assert.Equal(outs(i).Location - New Size(0, 3), panOut(i).Location)
                Next
            Next

            ' Advanced mode: both matrix panels share one place; a route line runs from the source
            ' radio to the output box, and the selected source finds its line by Y.
            f.rbControlAvanzado.Checked = True
            Application.DoEvents()
            Assert.Equal(f.panelMatrixSimple.Bounds, f.panelMatrixAdvanced.Bounds)
            CheckApart(f)
            ' The route lines are indexed by output, so lines(6) belongs to output 7.
            Dim lines As ArrayList = GetType(formMain).GetField("advMatrixLines", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
            Run(f, "MatrixAdvancedMakeRouteLine", f.rbMatrixAdvIn2, f.cbMatrixAdvOut7, lines(6))
            Run(f, "MatrixAdvancedMakeRouteLine", f.rbMatrixAdvIn5, f.cbMatrixAdvOut8, lines(7))
            Dim line As PowerPacks.LineShape = lines(6)
            ' A line runs from the radio's right edge to 2 px left of the box, 10 px below each
            ' control's top.
            Assert.Equal({f.rbMatrixAdvIn2.Right, f.rbMatrixAdvIn2.Top + 10, f.cbMatrixAdvOut7.Left - 2, f.cbMatrixAdvOut7.Top + 10}, {line.X1, line.Y1, line.X2, line.Y2})
            ' Selecting input 2 checks output 7, whose line starts at input 2's height, but not
            ' output 8, whose line was drawn from input 5.
            f.rbMatrixAdvIn2.Checked = True
            Assert.True(f.cbMatrixAdvOut7.Checked)
            Assert.False(f.cbMatrixAdvOut8.Checked)
        End Using
    End Sub

End Class
