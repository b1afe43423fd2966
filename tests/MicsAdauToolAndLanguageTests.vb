Imports System.IO
Imports System.Reflection

''' <summary>The Mics tab, the ADAU tool and the language selector; each test puts the thread culture back.</summary>
Public Class MicsAdauToolAndLanguageTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so these fields hold the culture from before each
    ''' test. Dispose puts it back after the language test changes it.
    ''' </summary>
    Private ReadOnly culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Private ReadOnly uiCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture

    <Fact>
    Public Sub MicsTabSetsAcsiAndStatusAndAnswersATalkRequest()
        Using d As New FormMainDriver(inputs:=4)
            ' The checkbox is checked only once it is enabled.
            Assert.True(FormMainDriver.WaitFor(Function() d.Form.checkACSIMode.Enabled))
            d.Form.checkACSIMode.Checked = True
            Assert.True(FormMainDriver.WaitFor(Function() d.Unit.Settings.AcsiMode AndAlso d.Zes.Info.Mics.acsiModeEnabled))
            d.Form.TabControl1.SelectedTab = d.Form.TabPageMics
            d.Form.checkSysEMG.Checked = True
            d.Form.checkSysAMSG.Checked = True
            d.Form.btnSendACSIStatus.PerformClick()
            ' &H12 is the status expected with EMG and AMSG both checked. The same value must also
            ' reach the unit.
            Assert.True(FormMainDriver.WaitFor(Function() d.Zes.Info.Mics.sysStatusFlags = &H12))
            Assert.Equal(&H12US, d.Unit.Settings.SysStatus)

            ' Panel index 2 and Stations(2) both belong to the station that "talk 3" addresses:
            ' the command counts from 1 and the lists count from 0.
            Dim mic As formSingleMic = CType(d.Form.TableLayoutPanelMics.Controls(2), formSingleMic)
            Dim st As ZES22Device.Station = d.Unit.Stations(2)
            ' A pending request denied is cleared; one accepted is talk in progress until denied.
            For Each accept As Boolean In {False, True}
                d.Unit.Command("talk 3")
                Assert.True(FormMainDriver.WaitFor(Function() mic.PanelRequestInfo.Visible AndAlso mic.labelRequestInfo.Text = "TALK Request"))
                If accept Then
                    mic.btnACCEPT.PerformClick()
                    Assert.True(FormMainDriver.WaitFor(Function() mic.GotWord AndAlso mic.labelRequestInfo.Text = "TALK in Progress"))
                    ' Both parts must hold: the unit has granted the word and the pending request
                    ' is gone.
                    Assert.True(st.GotWord And Not st.TalkRequest)
                End If
                mic.btnDENY.PerformClick()
                Assert.True(FormMainDriver.WaitFor(Function() Not mic.PanelRequestInfo.Visible))
                ' After the deny, neither flag is left, whether the request was still pending or
                ' already accepted.
                Assert.False(st.GotWord Or st.TalkRequest)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AdauToolWritesAndReadsARegisterAndAsksForAnAddress()
        ' The tool always speaks to port 60000: the stand-in takes it on a loopback address of its own.
        Dim unit As New ZES22Device.Unit("127.0.0.180", 60000, "1.1.2", 2, 8)
        unit.Start()
        Dim tool As New formAdauTool()
        tool.Show()
        tool.txtIP.Text = "127.0.0.180"
        tool.cmdConectar.PerformClick()
        ' The window title changes to this text once the tool has connected.
        Assert.True(FormMainDriver.WaitFor(Function() tool.Text = "Equipo Conectado"))
        tool.lstDispositivo.SelectedIndex = 1
        tool.txtDireccionSet.Text = "0x4010"
        tool.txtDatosSet.Text = "5A"
        tool.cmdSet.PerformClick()
        Assert.True(FormMainDriver.WaitFor(Function() unit.Adau.ContainsKey(2 * 65536 + &H4010)))
        Assert.Equal(CByte(&H5A), unit.Adau(2 * 65536 + &H4010))
        tool.txtDireccionGet.Text = "0x4010"
        tool.cmdGet.PerformClick()
        ' The read-back value is shown with a 0x prefix and in upper case.
        Assert.True(FormMainDriver.WaitFor(Function() tool.txtDatosGet.Text = "0x5A"))

        ' An empty address and an address of only a space both count as unfilled.
        tool.txtDireccionGet.Text = ""
        tool.txtDireccionSet.Text = " "
        ' Each of the three bad inputs below raises one error message, and answerer.Seen collects
        ' them in order.
        Dim answerer As New Answerer(tool)
        tool.cmdGet.PerformClick()
        tool.cmdSet.PerformClick()
        tool.txtDireccionSet.Text = "0x4010"
        ' 1FF is larger than 0xFF, so it is rejected as data even though it is valid hex.
        tool.txtDatosSet.Text = "1FF"
        tool.cmdSet.PerformClick()
        answerer.Dispose()
        Assert.Equal({"Error: Tiene que rellenar el campo Dirección.", "Error: Tiene que rellenar los campos Dirección y Datos.",
                      "Error: Dirección (hasta 0xFFFF) y Datos (hasta 0xFF) tienen que ser hexadecimales."}, answerer.Seen)
        ' Closing the tool closes its link: the link's worker thread ends, so the program can end.
        Dim zes As Object = GetType(formAdauTool).GetField("_equipo", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(tool)
        ' Reflection reads the private link field and its thread so that the test can watch the
        ' thread stop.
        Dim worker As Threading.Thread = CType(zes.GetType().GetField("Hebra", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(zes), Threading.Thread)
        tool.Close()
        ' The thread gets up to 2000 ms to end after the close.
        Assert.True(FormMainDriver.WaitFor(Function() Not worker.IsAlive, 2000))
        unit.Close()
    End Sub

    <Fact>
    Public Sub LanguageButtonSavesSpanishAndReopensTheWindowInSpanish()
        ' This config.ini beside the executable is the file the language choice is written to. Its
        ' earlier contents are kept and restored in Finally.
        Dim ini As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "config.ini")
        Dim saved As String = If(File.Exists(ini), File.ReadAllText(ini), Nothing)
        Try
            ' The first start, with no language saved, waits for the user's choice.
            File.Delete(ini)
            Using first As New formLangSelector()
                first.Show()
                ' The wait is meant to time out: after 1000 ms the selector is still showing and
                ' no main window has opened.
                Assert.False(FormMainDriver.WaitFor(Function() Not first.Visible, 1000))
                Assert.Empty(Application.OpenForms.OfType(Of formMain)())
            End Using
            Using d As New FormMainDriver()
                d.Form.btnLanguage.PerformClick()
                Dim selector As formLangSelector = Application.OpenForms.OfType(Of formLangSelector)().Last()
                ' The main window hides while the selector is open.
                Assert.False(d.Form.Visible)
                selector.btnEsp.PerformClick()
                ' Choosing Spanish opens a new main window, so the last one in the list is the new
                ' one.
                Dim form As formMain = Application.OpenForms.OfType(Of formMain)().Last()
                Assert.False(selector.Visible)
                Dim lang As String = Nothing
                Assert.True(formMain.IniFileGetKey(ini, "APPCONFIG", "lang", lang))
                Assert.Equal("es-ES", lang)
                ' Texts from the .es resources, from code and from the Spanish station panels.
                Dim mic As formSingleMic = CType(form.TableLayoutPanelMics.Controls(0), formSingleMic)
                ' The first two texts come from resources, the third from code, and the last from
                ' a station panel.
                Assert.Equal({"Conectar", "Micrófonos", "E. Física 1", "DIR 1"}, {form.btnConnect.Text, form.TabPageMics.Text, form.labelIN1.Text, mic.labelAddr.Text})
                form.Close()
            End Using
        Finally
            ' The config file is put back exactly: deleted if it did not exist before, otherwise
            ' rewritten with its old contents.
            If saved Is Nothing Then File.Delete(ini) Else File.WriteAllText(ini, saved)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = culture
        Threading.Thread.CurrentThread.CurrentUICulture = uiCulture
    End Sub

End Class
