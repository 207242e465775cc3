''' <summary>
''' Form1's jobs that run under Mono, each through Form1's own handlers and subs. Form1_Load needs
''' Windows (service manager, registry, WMI), so only the fields it would have set are set here.
''' </summary>
Public Class Form1Pruebas
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so each Fact gets its own Form1,
    ''' and Dispose then removes what that test left in the working directory.
    ''' </summary>
    Private ReadOnly formulario As New Form1()

    Public Sub Dispose() Implements IDisposable.Dispose
        formulario.Dispose()
        ' Every test reads and writes these relative paths in the same working directory, so
        ' leftovers from one test would be read by the next.
        For Each fichero As String In {"hdlinki.pic", "Serialsrvinfo.ini"}
            If File.Exists(fichero) Then File.Delete(fichero)
        Next
        For Each carpeta As String In {"Serialsrv", "ps"}
            If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Next
    End Sub

    ''' <summary>
    ''' The listing file has to exist before LeerArchivoPic runs, because that is what the call
    ''' parses.
    ''' </summary>
    Private Sub LeerDisco(numeroSerie As String)
        EscribirPic(numeroSerie)
        formulario.LeerArchivoPic()
    End Sub

    <Fact>
    Public Sub MuestraElNumeroDeSerieTrasDiezTicks()
        LeerDisco("WD-12345")
        ' Right after the read the label is still empty, because the serial only shows once
        ' Form1's timer has ticked, so the message loop must be pumped before checking.
        Assert.Equal("", formulario.Label17.Text)
        Esperar(Function() formulario.Label17.Text <> "")
        Assert.Equal("WD-12345", formulario.Label17.Text)

        ' An empty serial in the file gives the not-detected text rather than an empty label.
        LeerDisco("")
        Esperar(Function() formulario.Label17.Text <> "WD-12345")
        Assert.Equal("Número de serie no detectado", formulario.Label17.Text)

        ' The query for the selected drive fails and leaves the previous drive's file.
        EscribirPic("WD-12345")
        ' Selecting an item starts a query for that drive. This query fails without writing a
        ' file, so the stale file from the previous drive must not be shown, and the label goes
        ' from the searching text to not detected.
        PowerShellQueFalla()
        formulario.ListBox1.Items.Add("D")
        formulario.ListBox1.SelectedIndex = 0
        Esperar(Function() formulario.Label17.Text <> "Buscando Número de serie")
        Assert.Equal("Número de serie no detectado", formulario.Label17.Text)
    End Sub

    <Fact>
    Public Sub LeeLaConfiguracionGuardadaDeLaArquitecturaElegida()
        ' The two ini files hold different values, so the assertions show which one each radio
        ' button selects: RadioButton2 reads Serialsrv64.ini and RadioButton1 reads Serialsrv.ini.
        EscribirIni("Serialsrv64.ini", "192.168.1.20", "3050", "C")
        EscribirIni("Serialsrv.ini", "10.1.2.3", "2941", "C")
        formulario.RadioButton2.Checked = True
        Campo(formulario, "DiscoInstSenior", "C")
        ' When the saved drive matches DiscoInstSenior, no box opens. The ip is split over the
        ' first four boxes and the port goes in the fifth.
        Assert.Empty(Mensajes(DialogResult.OK, AddressOf formulario.Comprobarsiexisteini))
        Assert.Equal({"192", "168", "1", "20", "3050"},
                     {formulario.TextBox1.Text, formulario.TextBox2.Text, formulario.TextBox3.Text, formulario.TextBox4.Text, formulario.TextBox5.Text})

        ' A drive letter that differs from the one in the ini opens exactly one warning box.
        Campo(formulario, "DiscoInstSenior", "D")
        Assert.Equal({"Unidad de disco guardada en ini no es la misma en donde se está ejecutando Senior"},
                     Mensajes(DialogResult.OK, AddressOf formulario.Comprobarsiexisteini))

        formulario.RadioButton1.Checked = True
        Campo(formulario, "DiscoInstSenior", "C")
        Mensajes(DialogResult.OK, AddressOf formulario.Comprobarsiexisteini)
        Assert.Equal({"10", "1", "2", "3", "2941"},
                     {formulario.TextBox1.Text, formulario.TextBox2.Text, formulario.TextBox3.Text, formulario.TextBox4.Text, formulario.TextBox5.Text})
    End Sub

    <Fact>
    Public Sub CopiaElNumeroDeSerieSoloCuandoSeHaLeido()
        Clipboard.SetText("anterior")
        ' Before any serial has been read, a click opens no box and leaves the clipboard holding
        ' no text at all.
        Assert.Empty(Mensajes(DialogResult.OK, Sub() Clic(formulario.Label17)))
        Assert.False(Clipboard.ContainsText())

        LeerDisco("WD-12345")
        Esperar(Function() formulario.Label17.Text <> "")
        Assert.Equal({"Número de serie copiado al Portatpapeles"}, Mensajes(DialogResult.OK, Sub() Clic(formulario.Label17)))
        Assert.Equal("WD-12345", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub ExportaLosDatosDeLaInstalacionAlPortapapeles()
        EscribirIni("Serialsrv64.ini", "192.168.1.20", "3050", "C")
        formulario.RadioButton2.Checked = True
        Campo(formulario, "DiscoInstSenior", "C")
        Campo(formulario, "FechaInstalacion", "Martes 15 de Diciembre 2026")
        Campo(formulario, "Sistema", "Windows 10 Pro 64 bits")
        ' Button6 builds its text from the boxes and fields that these two calls fill, so both
        ' must run before the click.
        formulario.Comprobarsiexisteini()
        LeerDisco("WD-12345")

        Assert.Equal({"Datos exportados al Portatpapeles"}, Mensajes(DialogResult.OK, Sub() Clic(formulario.Button6)))
        ' The lines are joined with Environment.NewLine, the IP is rebuilt from the four boxes,
        ' and the machine name is read live.
        Assert.Equal(String.Join(Environment.NewLine, {
            "Equipo Servidor",
            "Fecha de instalación/activación Senior: Martes 15 de Diciembre 2026",
            "Nombre del Equipo: " & Environment.MachineName,
            "Sistema operativo: Windows 10 Pro 64 bits",
            "IP: 192.168.1.20",
            "Puerto: 3050",
            "Instalado en la unidad de disco: C",
            "Número de serie de la unidad de disco: WD-12345"}), Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub InstalarRevisaLaIpAntesDePedirConfirmacion()
        formulario.TextBox1.Text = "192"
        ' A partly filled IP is rejected before the confirmation question, so only the validation
        ' box opens.
        Assert.Equal({"IP no valida, por favor revisa la IP introducida"}, Mensajes(DialogResult.No, Sub() Clic(formulario.Button1)))

        formulario.TextBox1.Text = ""
        Campo(formulario, "mLocation", GetType(Form1).Assembly.Location)
        Assert.Equal({"¿Seguro que quieres instalar el servicio de Senior?"}, Mensajes(DialogResult.No, Sub() Clic(formulario.Button1)))
        ' An empty first box passes and IPLan falls back to loopback. Answering No leaves no
        ' Serialsrv folder behind.
        Assert.Equal("127.0.0.1", Leer(formulario, "IPLan"))
        Assert.False(Directory.Exists("Serialsrv"))
    End Sub

    <Fact>
    Public Sub LasCajasDeIpYPuertoSoloAdmitenDigitos()
        ' Each of the five boxes refuses letters but lets digits and backspace through, and
        ' backspace is what lets the user erase.
        For Each caja As TextBox In {formulario.TextBox1, formulario.TextBox2, formulario.TextBox3, formulario.TextBox4, formulario.TextBox5}
            Assert.True(Rechaza(caja, "a"c))
            Assert.False(Rechaza(caja, "7"c))
            Assert.False(Rechaza(caja, ChrW(Keys.Back)))
        Next
    End Sub

    <Fact>
    Public Sub GrabaLaInformacionDelDiscoConElUsuarioSinDominio()
        ' The principal and the culture belong to the thread, so they are saved here and restored
        ' in Finally for the tests that follow.
        Dim principal As IPrincipal = Thread.CurrentPrincipal
        Dim cultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            ' The identity has a domain prefix, to show that only the part after the backslash is
            ' written.
            Thread.CurrentPrincipal = New GenericPrincipal(New GenericIdentity("EMPRESA\pepe"), New String() {})
            Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
            ' A fresh Form1 is built inside the changed context instead of using the shared one,
            ' which was created before it.
            Using conUsuario As New Form1()
                EscribirPic("WD-12345")
                conUsuario.LeerArchivoPic()
                conUsuario.GrabarFicheroInfoHdd()
            End Using
            Dim lineas As String() = File.ReadAllLines("Serialsrvinfo.ini")
            Assert.Contains("Nombre usuario: pepe", lineas)
            Assert.Contains("Fabricante del disco: ACME", lineas)
            Assert.Contains("Modelo del disco: Disco 500", lineas)
            Assert.Contains("Nombre del disco: ACME Disco 500", lineas)
            Assert.Contains("Número de serie del disco: WD-12345", lineas)
            ' 500107862016 bytes divided by 1024 three times is about 465.76, and the file shows
            ' 465, so capacity is written in binary gigabytes with the fraction cut off.
            Assert.Contains("Capacidad real del disco: 465 GB", lineas)
        Finally
            Thread.CurrentPrincipal = principal
            Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

End Class
