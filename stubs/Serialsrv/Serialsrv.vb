' Stand-in for the service vendor's Serialsrv.exe and Serialsrv64.exe, which cannot be had here.
' One build is placed under both names beside the program. With -ip=, -port= and -drive= it saves
' them in an ini named after itself, beside itself (ip=..., port=..., drive=..., the layout that
' Form1.Comprobarsiexisteini reads). With -i it registers itself as the Windows service
' Senior_Serial_Service, with -u it removes that service, both through sc.exe. Started by the
' service manager with no arguments, it runs as that service and does nothing else until stopped.
Module Serialsrv

    Const NombreServicio As String = "Senior_Serial_Service"

    Sub Main(args As String())
        Dim rutaExe As String = Assembly.GetExecutingAssembly().Location
        If args.Length = 0 Then
            ServiceBase.Run(New ServiceBase With {.ServiceName = NombreServicio})
            Return
        End If

        Dim valores As New Dictionary(Of String, String)
        For Each argumento As String In args
            Dim igual As Integer = argumento.IndexOf("=")
            If argumento.StartsWith("-") AndAlso igual > 1 Then
                valores(argumento.Substring(1, igual - 1)) = argumento.Substring(igual + 1)
            End If
        Next
        If valores.ContainsKey("ip") AndAlso valores.ContainsKey("port") AndAlso valores.ContainsKey("drive") Then
            File.WriteAllLines(Path.ChangeExtension(rutaExe, ".ini"), {"ip=" & valores("ip"), "port=" & valores("port"), "drive=" & valores("drive")})
        End If

        If args.Contains("-i") Then
            Process.Start("sc.exe", "create " & NombreServicio & " binPath= """ & rutaExe & """").WaitForExit()
        End If
        If args.Contains("-u") Then
            Process.Start("sc.exe", "delete " & NombreServicio).WaitForExit()
        End If
    End Sub

End Module
