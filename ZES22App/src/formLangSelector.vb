Imports System.IO

Public Class formLangSelector

    Public Const english_id As String = "en-GB"
    Public Const spanish_id As String = "es-ES"

    Private autoClose As Boolean = False

    Sub New()

        On Error Resume Next

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim ini As String = Path.Combine(Path.GetFullPath(Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)), formMain.INI_FILENAME)
        Dim value As String = Nothing
        ' With no language saved the dialog stays open for the user's choice. Any value other
        ' than the two IDs falls back to English.
        If Not formMain.IniFileGetKey(ini, formMain.INI_SECTION, formMain.INI_KEY_LANGUAGE, value) Then
            Exit Sub
        Else
            If value <> spanish_id And value <> english_id Then
                value = english_id
            End If
        End If

        ' A saved language opens the main window and marks the dialog to close itself.
        autoClose = True
        Dim form As New formMain(value)
        form.Show()
    End Sub

    Sub New(ByVal change As Boolean)

        On Error Resume Next

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        autoClose = False

    End Sub

    ''' <summary>
    ''' Closing waits until the form has been shown.
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        On Error Resume Next
        MyBase.OnShown(e)
        If autoClose Then
            Me.Close()
        End If
    End Sub


    Private Sub btnEsp_Click(sender As Object, e As EventArgs) Handles btnEsp.Click

        On Error Resume Next

        Dim ini As String = Path.Combine(Path.GetFullPath(Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)), formMain.INI_FILENAME)
        ' The choice is saved before the main window opens, so the next start skips this dialog.
        formMain.IniFileSetKey(ini, formMain.INI_SECTION, formMain.INI_KEY_LANGUAGE, spanish_id)
        Dim form As New formMain(spanish_id)
        form.Show()
        Me.Close()

    End Sub

    Private Sub btnEng_Click(sender As Object, e As EventArgs) Handles btnEng.Click

        On Error Resume Next

        Dim ini As String = Path.Combine(Path.GetFullPath(Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)), formMain.INI_FILENAME)
        formMain.IniFileSetKey(ini, formMain.INI_SECTION, formMain.INI_KEY_LANGUAGE, english_id)
        Dim form As New formMain(english_id)
        form.Show()
        Me.Close()

    End Sub
End Class
