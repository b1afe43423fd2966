Imports System.Reflection

' The forms of all tests share one Windows Forms run-time, which Mono does not start twice at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' formMain as the program opens it, connected to a device stand-in on a free loopback port.
''' </summary>
Friend Class FormMainDriver
    Implements IDisposable

    Public ReadOnly Unit As ZES22Device.Unit
    Public ReadOnly Form As formMain

    Public Sub New(Optional ByVal lang As String = "en-GB", Optional ByVal version As String = "1.1.2", Optional ByVal inputs As Integer = 2)
        Unit = New ZES22Device.Unit("127.0.0.1", 0, version, inputs, 8)
        Unit.Start()
        Form = New formMain(lang)
        Form.Show()
        Form.Activate()
        ' Without a window manager (bare Xvfb) Mono raises no Activated: raise it as a desktop would.
        If Not WaitFor(Function() Not CBool(Field("Automatico")), 1000) Then GetType(Form).GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form, {EventArgs.Empty})
        Assert.True(WaitFor(Function() Not CBool(Field("Automatico"))), "formMain was not activated")
        Form.txtIP.Text = "127.0.0.1:" & Unit.Port
        Form.btnConnect.PerformClick()
        Assert.True(WaitFor(Function() Form.TabPageAudio.Enabled), "formMain did not connect")
    End Sub

    ''' <summary>The form's device link.</summary>
    Public ReadOnly Property Zes As MELDAREL.Device.ZES22
        Get
            Return CType(Field("_zes"), MELDAREL.Device.ZES22)
        End Get
    End Property

    Public Function Field(ByVal name As String) As Object
        Return GetType(formMain).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form)
    End Function

    ''' <summary>Pumps the form's messages until the condition holds or the time runs out.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000) As Boolean
        Dim deadline As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Date.Now < deadline
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
        Form.Dispose()
        Unit.Close()
    End Sub

End Class

''' <summary>Answers every dialog over the main form, OK (or Cancel), and keeps its caption and text.</summary>
Friend Class Answerer
    Implements IDisposable
    Public ReadOnly Seen As New List(Of String)
    Public Ok As Boolean = True
    Private ReadOnly t As New Timer With {.Interval = 100}

    Public Sub New(ByVal main As Form)
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f IsNot main AndAlso f.Visible Then
                                       Dim m As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                       Seen.Add(f.Text & ": " & If(m Is Nothing, "", CStr(m.GetValue(f))))
                                       CType(If(Ok OrElse f.CancelButton Is Nothing, f.AcceptButton, f.CancelButton), Button).PerformClick()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        t.Dispose()
    End Sub
End Class
