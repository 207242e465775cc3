' WinForms under Mono is not thread-safe: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 as a user would: clicks and keys through the controls' own events, message boxes
''' answered as they open, and the message loop pumped while its timers run.
''' </summary>
Module Ayuda

    Private Const Privado As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>Sets a private field of Form1 that Form1_Load would have set.</summary>
    Sub Campo(formulario As Form1, nombre As String, valor As Object)
        GetType(Form1).GetField(nombre, Privado).SetValue(formulario, valor)
    End Sub

    Function Leer(formulario As Form1, nombre As String) As Object
        Return GetType(Form1).GetField(nombre, Privado).GetValue(formulario)
    End Function

    Sub Clic(control As Control)
        GetType(Control).GetMethod("OnClick", Privado).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>Types one character into the box and says whether its KeyPress handler refused it.</summary>
    Function Rechaza(caja As TextBox, caracter As Char) As Boolean
        Dim e As New KeyPressEventArgs(caracter)
        GetType(Control).GetMethod("OnKeyPress", Privado).Invoke(caja, {e})
        Return e.Handled
    End Function

    ''' <summary>Pumps the message loop until the condition holds, five seconds at most.</summary>
    Sub Esperar(condicion As Func(Of Boolean))
        Dim limite As Date = Now.AddSeconds(5)
        Do Until condicion() OrElse Now > limite
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Runs the action, answering every message box that it opens with the given result, and gives
    ''' back the texts of those boxes in the order they opened.
    ''' </summary>
    Function Mensajes(respuesta As DialogResult, accion As Action) As List(Of String)
        Dim textos As New List(Of String)
        Dim reloj As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler reloj.Tick,
            Sub()
                For Each abierto As Form In Application.OpenForms.Cast(Of Form).ToList()
                    Dim campoTexto As FieldInfo = abierto.GetType().GetField("msgbox_text", Privado)
                    If campoTexto IsNot Nothing Then
                        textos.Add(CStr(campoTexto.GetValue(abierto)))
                        abierto.DialogResult = respuesta
                        abierto.Close()
                    End If
                Next
            End Sub
        reloj.Start()
        Try
            accion()
        Finally
            reloj.Stop()
            reloj.Dispose()
        End Try
        Return textos
    End Function

    ''' <summary>Writes .\hdlinki.pic as PowerShell's Format-List leaves it.</summary>
    Sub EscribirPic(numeroSerie As String)
        File.WriteAllLines("hdlinki.pic", {"", "",
            "Manufacturer : ACME",
            "Model        : Disco 500",
            "FriendlyName : ACME Disco 500",
            "SerialNumber : " & numeroSerie,
            "Size         : 500107862016"})
    End Sub

    ''' <summary>
    ''' Puts first on PATH a powershell.exe that fails as PowerShell does for a drive with no
    ''' partition: an error on standard error, exit code 1 and no file written.
    ''' </summary>
    Sub PowerShellQueFalla()
        Dim programa As String = Path.GetFullPath(Path.Combine("ps", "powershell.exe"))
        Directory.CreateDirectory("ps")
        File.WriteAllText(programa, "#!/bin/sh" & vbLf & "echo 'No MSFT_Partition objects found' >&2" & vbLf & "exit 1" & vbLf)
        Process.Start("chmod", "+x " & programa).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(programa) & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Sub EscribirIni(nombre As String, ip As String, puerto As String, unidad As String)
        Directory.CreateDirectory("Serialsrv")
        File.WriteAllLines(Path.Combine("Serialsrv", nombre), {"ip=" & ip, "port=" & puerto, "drive=" & unidad})
    End Sub

End Module
