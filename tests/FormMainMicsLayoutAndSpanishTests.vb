''' <summary>
''' Two checks on formMain. The Mics tab's table must hold exactly eight formSingleMic controls,
''' each inside the table with its own parts inside it. A form built for "es-ES" must show Spanish
''' captions, and afterwards the thread's culture and UI culture are set back to the culture saved
''' before the form was built.
''' </summary>
Public Class FormMainMicsLayoutAndSpanishTests

    <Fact>
    Public Sub MicsTabHoldsEightWholeStationPanelsInsideTheTable()
        Dim form As New formMain("en-GB")
        form.Show()
        form.TabControl1.SelectedTab = form.TabPageMics
        Application.DoEvents()
        Dim table As TableLayoutPanel = form.TableLayoutPanelMics
        Assert.Equal(8, table.Controls.Count)
        For Each mic As Control In table.Controls
            Assert.IsType(Of formSingleMic)(mic)
            Assert.True(table.ClientRectangle.Contains(mic.Bounds), mic.Bounds.ToString())
            For Each part As Control In mic.Controls
                Assert.True(mic.ClientRectangle.Contains(part.Bounds), part.Bounds.ToString())
            Next
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub SpanishWindowTakesItsCaptionsFromTheSpanishResources()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim form As New formMain("es-ES")
        Threading.Thread.CurrentThread.CurrentCulture = culture
        Threading.Thread.CurrentThread.CurrentUICulture = culture
        Assert.Equal({"Avanzado", "Conectar"}, {form.TabPageAdvanced.Text, form.btnConnect.Text})
        form.Dispose()
    End Sub

End Class
