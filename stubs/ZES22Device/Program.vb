' Stands in for the ZES22 unit, a device that is not to be had here: starts one Unit on 127.0.0.1
' and passes the lines typed on its standard input ("talk N", "event N ID", "vap N CODE", "error N",
' "log CODE DETAIL") to it.
Module Program

    Sub Main(ByVal args() As String)
        Dim ip As String = "127.0.0.1"
        Dim port As Integer = 60000
        Dim version As String = "1.1.2"
        Dim inputs As Integer = 2
        Dim mics As Integer = 8
        For i As Integer = 0 To args.Length - 2
            Select Case args(i)
                Case "--ip" : ip = args(i + 1)
                Case "--port" : port = CInt(args(i + 1))
                Case "--version" : version = args(i + 1)
                Case "--inputs" : inputs = CInt(args(i + 1))
                Case "--mics" : mics = CInt(args(i + 1))
            End Select
        Next

        Dim unit As New ZES22Device.Unit(ip, port, version, inputs, mics)
        unit.Start()
        Console.WriteLine("ZES22 stand-in on " & ip & ":" & unit.Port)
        Dim line As String = Console.ReadLine()
        While line IsNot Nothing
            unit.Command(line)
            line = Console.ReadLine()
        End While
        ' Standard input is at its end (started in the background): the unit goes on answering.
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
