Imports System.ServiceProcess
Imports System.IO
Imports System.Linq.Enumerable
Imports System.Reflection
Imports System.Threading
Imports System.Collections.Generic
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Text
Imports System.Management


''' <summary>
''' Single form that installs, updates, starts, stops and uninstalls the Windows service
''' "Senior_Serial_Service" through Serialsrv.exe or Serialsrv64.exe. Handlers share state through
''' the fields below rather than reading the controls again. A value set by a TextChanged or
''' CheckedChanged handler is the one later commands use.
''' </summary>
Public Class Form1
    'Crear un objeto servicio que indique el nombre del servicio que
    'interesa utilizar, en este caso "Senior_Serial_Service"
    Dim servicio As ServiceController
    Dim servicio2 As ServiceController
#Region "Variables Timers"
    ''' <summary>
    ''' Each timer has its own set of counters. milisegundo counts ticks up to 10, and Vtiempo
    ''' counts the resulting seconds. The end test uses only Vtiempo.
    ''' </summary>
    Dim hora As Integer = 0
    Dim minuto As Integer = 0
    Dim segundo As Integer = 0
    Dim milisegundo As Integer = 0
    ''' <summary>
    ''' TiempoMax is in seconds as counted by Vtiempo. Timer1 has no Interval set in the designer,
    ''' so it keeps the WinForms default of 100 ms, and 10 ticks make one second. The serial number
    ''' therefore appears about 1 s after the disk lookup ends.
    ''' </summary>
    Dim TiempoMax As Integer = 1
    Dim Vtiempo As Integer = 0

    Dim hora2 As Integer = 0
    Dim minuto2 As Integer = 0
    Dim segundo2 As Integer = 0
    Dim milisegundo2 As Integer = 0
    Dim TiempoMax2 As Integer = 15
    Dim Vtiempo2 As Integer = 0

    Dim hora3 As Integer = 0
    Dim minuto3 As Integer = 0
    Dim segundo3 As Integer = 0
    Dim milisegundo3 As Integer = 0
    ''' <summary>
    ''' Timer3 waits 5 s (50 ticks of 100 ms) after an install that also starts the service. Only
    ''' then does it read the status and write the ini and info files.
    ''' </summary>
    Dim TiempoMax3 As Integer = 5
    Dim Vtiempo3 As Integer = 0

    Dim hora4 As Integer = 0
    Dim minuto4 As Integer = 0
    Dim segundo4 As Integer = 0
    Dim milisegundo4 As Integer = 0
    ''' <summary>
    ''' Timer4 waits 3 s (30 ticks of 100 ms) after an install that leaves the service stopped.
    ''' </summary>
    Dim TiempoMax4 As Integer = 3
    Dim Vtiempo4 As Integer = 0
#End Region
    ''' <summary>
    ''' Path of the running assembly. It must be set before FileVersion is read, which is why
    ''' Form1_Load assigns it first.
    ''' </summary>
    Dim mLocation As String
    ''' <summary>
    ''' Version of this executable, used in window and dialog titles. Reading it while mLocation is
    ''' still Nothing throws, because GetVersionInfo does not accept a null path.
    ''' </summary>
    Private ReadOnly Property FileVersion() As String
        Get
            Return FileVersionInfo.GetVersionInfo(mLocation).FileVersion
        End Get
    End Property
#Region "Variables"
    'Variables configuración de red
    Dim Contador As Integer 'Para sacar el disco duro
    Dim IPC As Integer 'Para sacar la IP de la red
    Dim IPL As String 'Variable IP 
    Dim nombre_Host As String = Dns.GetHostName()
    Dim este_Host As System.Net.IPHostEntry = Dns.GetHostByName(nombre_Host)
    Dim PosRed As Integer
    Dim InterfazRed As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces
    'Variables Instalar Servicio
    Dim IPLan As String 'Variable para montar la IP para instalar servicio
    Dim IPLan1 As String 'Variable para montar la IP para instalar servicio
    Dim IPLan2 As String 'Variable para montar la IP para instalar servicio
    Dim IPLan3 As String 'Variable para montar la IP para instalar servicio
    Dim IPLan4 As String 'Variable para montar la IP para instalar servicio
    Dim IpServidor As String 'Variable IP Servidor
    Dim Puerto As String 'Variable Puerto
    Dim UDisco As String 'Variable unidad de disco 
    Dim DiscoInstSenior As String 'Variable disco en donde esta instalado Senior
    Dim OS As String 'Variable sistema operativo 32/64
    Dim IServicio As String
    Dim AEFirewall As String
    Dim InstalarServicio As String
    Dim InstalarInicio As String
    Dim CargarServicioServer As String 'Variable guardar entrada servicio en inicio del serividor
    Dim CrearTarea As String 'Variable crear tarea programada en el servidor
    Dim IniciarServicio As String
    'Variables configuración de red
    Dim ActualizarRedEquipo As String 'Variable cambiar IP Red
    Dim ActualizarDNS1RedEquipo As String 'Cambiar DNS 1 Red
    Dim ActualizarDNS2RedEquipo As String 'Cambiar DNS 2 Red
    Dim NombreTRed As String 'Almacema si el adaptador de red es ethernet o wifi
    Dim PosRedT As String 'Variable 
    Dim NombreRed As String 'Variable nombre de la red
    'Variables informaciones equipo
    Dim IpRed As String 'la IP de la red de Win32_NetworkAdapterConfiguration/IPAddress
    Dim MascRed As String 'la IP de la red de Win32_NetworkAdapterConfiguration/IPSubnet
    Dim PuertaERed As String
    Dim Dns1Red As String 'DNS1 de la red
    Dim Dns2Red As String 'DNS2 de la red
    Dim MACRed As String 'MAC de la red
    'Variable hora actual
    Dim Fecha As String
    Dim Reloj As String
    Dim FechaInstalacion As String
    Dim DiaSemana As String
    Dim Mes As String
    Dim dia As String
    Dim año As String
    Dim DiaHoy As String
    Dim VersionSerialsrv As String
    Dim ProgramaSenior As String
    'Variable poner en formulario información
    Dim IP_Equipo As String
    Dim DHCP_Equipo As String
    Dim IP1 As String
    Dim IP2 As String
    Dim IP3 As String
    Dim IP4 As String
    'Variables subredes
    Dim Masc1 As String
    Dim Masc2 As String
    Dim Masc3 As String
    Dim Masc4 As String
    Dim PuertaERed1 As String
    Dim PuertaERed2 As String
    Dim PuertaERed3 As String
    Dim PuertaERed4 As String
    Dim Dns1Red1 As String
    Dim Dns1Red2 As String
    Dim Dns1Red3 As String
    Dim Dns1Red4 As String
    Dim Dns2Red1 As String
    Dim Dns2Red2 As String
    Dim Dns2Red3 As String
    Dim Dns2Red4 As String

    Dim Linea1 As String
    Dim Linea2 As String
    Dim Linea3 As String
    Dim Linea4 As String
    Dim ExtraerNumerodeSerie As String
    Dim NumeroSerieDisco As String
    Dim LIPLan As String
    Dim LPuerto As String
    Dim LUDisco As String
    Dim Sistema As String 'Almacena el sistema operativo del equipo
    'Variables para el MsgBox en sus respectivos textos.
    Dim Msg, Style, Title, Response, Icon
    'Variables para la ruta al directorio temporal y Usuario
    Dim RutaUsuario As String = "C:\Users\" + Environment.UserName
    Dim RutaTemp As String = "C:\Users\" + Environment.UserName + "\AppData\Local\Temp\"
    Dim RutaInicio As String = "C:\Users\" + Environment.UserName + "\AppData\Roaming\Microsoft\Windows\Start Menu\Programs\Startup\"
    Dim RutaApp As String = AppDomain.CurrentDomain.BaseDirectory.ToString()
    ''' <summary>
    ''' Relative to the process working directory, not to the folder of the executable. The trailing
    ''' backslash is needed because callers append a file name with +, e.g. ".\Serialsrv\" +
    ''' "Serialsrv64.exe".
    ''' </summary>
    Dim RutaSerialsrv As String = ".\Serialsrv\"
    Dim Ruta As String = ".\"
    'Variables nombre del equipo y usuario
    Dim NEquipo As String = My.Computer.Name
    Dim NUsuario As String = My.User.Name
    Dim fechaActual As DateTime
    'Variables lectura del fichero con la información del disco duro
    Dim Valor1 As String
    Dim Valor2 As String
    Dim Valor3 As String
    Dim Valor4 As String
    Dim Valor5 As String
    Dim Valor6 As String
    Dim Valor7 As String
    Dim Valor8 As String
    Dim Valor9 As String
    Dim Valor10 As String
    Dim textoModificado As String
    Dim textoOriginal As String
    Dim cadenaLimpia1 As String
    Dim cadenaLimpia2 As String
    Dim cadenaLimpia3 As String
    Dim cadenaLimpia4 As String
    Dim cadenaLimpia5 As String
    Dim niAdapters As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
#End Region

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must come before the next line, because the title reads FileVersion, which needs
        ' mLocation.
        mLocation = System.Reflection.Assembly.GetExecutingAssembly.Location
        Me.Text = "Serialsrv Install Mini versión: " & FileVersion
        'Poner variable para cuando se inicie el formulario poner label39 invisible
        Label39.Visible = False
        'Eliminar fichero hdlinki.pic si es que existe
        If File.Exists(".\hdlinki.pic") = True Then
            ' hdlinki.pic is the PowerShell output written by HddInfo2. Deleting it at start and
            ' on exit means a lookup that fails to write it cannot pick up the file left by an
            ' earlier run.
            My.Computer.FileSystem.DeleteFile(".\hdlinki.pic")
        End If
        'Comprobar que existe el fichero Serialsrv64.exe
        If File.Exists(".\Serialsrv64.exe") = True Then

        Else
            ' Both builds must be next to this program, because the user can switch between 32 and
            ' 64 bits before installing and each choice copies its own file.
            Msg = "No existe el fichero Serialsrv64.exe"
            'muestra un Msgbox con un mensaje de error
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Application.Exit()
        End If
        'Comprobar que existe el fichero Serialsrv.exe
        If File.Exists(".\Serialsrv.exe") = True Then

        Else
            Msg = "No existe el fichero Serialsrv.exe"
            'muestra un Msgbox con un mensaje de error
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Application.Exit()
        End If
        'Sacar el día de la semana, el mes y el año y ponerlos en castellano
        DiaSemana = System.DateTime.Today.DayOfWeek.ToString
        ' DayOfWeek.ToString returns the enum member name, which is English whatever the culture.
        ' These comparisons therefore do not depend on regional settings.
        If DiaSemana = "Monday" Then DiaSemana = "Lunes"
        If DiaSemana = "Tuesday" Then DiaSemana = "Martes"
        If DiaSemana = "Wednesday" Then DiaSemana = "Miercoles"
        If DiaSemana = "Thursday" Then DiaSemana = "Jueves"
        If DiaSemana = "Friday" Then DiaSemana = "Viernes"
        If DiaSemana = "Saturday" Then DiaSemana = "Sabado"
        If DiaSemana = "Sunday" Then DiaSemana = "Domingo"

        año = System.DateTime.Today.Year.ToString
        dia = System.DateTime.Today.Day.ToString
        ' Month.ToString gives "1" to "12" without a leading zero. The comparisons are exact, so
        ' "1" never matches "10". Once Mes holds a month name, no later test matches it.
        Mes = System.DateTime.Today.Month.ToString
        If Mes = "01" Or Mes = "1" Then Mes = "Enero"
        If Mes = "02" Or Mes = "2" Then Mes = "Febrero"
        If Mes = "03" Or Mes = "3" Then Mes = "Marzo"
        If Mes = "04" Or Mes = "4" Then Mes = "Abril"
        If Mes = "05" Or Mes = "5" Then Mes = "Mayo"
        If Mes = "06" Or Mes = "6" Then Mes = "Junio"
        If Mes = "07" Or Mes = "7" Then Mes = "Julio"
        If Mes = "08" Or Mes = "8" Then Mes = "Agosto"
        If Mes = "09" Or Mes = "9" Then Mes = "Septiembre"
        If Mes = "10" Then Mes = "Octubre"
        If Mes = "11" Then Mes = "Noviembre"
        If Mes = "12" Then Mes = "Diciembre"

        'Guardar la hora actual en las variables
        Fecha = System.DateTime.Now.ToShortDateString
        Reloj = System.DateTime.Now.ToString("HH:mm:ss")
        'Guardar la hora actual en la variable
        FechaInstalacion = DiaSemana & " " & dia & " de " & Mes & " " & año
        'Comprobar el estado del servicio
        comprobarEstadoServicio1()
        'Crear carpeta y copiar archivos si no lo esta ya
        CrearCarpetayCopiarArchivossn()
        'Llamar al procedimiento para obtener el sistema operativo
        InformacionSistemaOperativo()
        'Llamar al procedimiento para sacar el listado de los discos duros 
        ListadoDiscosDuros()
        'Poner el nombre del equipo en el label39
        Label39.Visible = True
        Label39.Text = NEquipo
        'Variables IP y puerto por defecto
        IPLan = "127.0.0.1"
        ' Defaults used when no ini is found. Comprobarsiexisteini may replace them further down.
        Puerto = "2941"
        'Llamar al procedimiento buscar disco en donde esta instalado Senior
        BuscarDiscoInstalacionSenior()
        'Variable regla servicio y firewall por defecto
        IServicio = "Si"
        AEFirewall = "Si"

        'Mostrar radio button64 o 86 dependiendo del S.O.              
        If OS = "64" Then
            ' OS was already set by InformacionSistemaOperativo above. Setting Checked raises
            ' CheckedChanged only when the value changes, and the handler that fires sets OS again
            ' to the value chosen here.
            RadioButton1.Checked = False
            RadioButton2.Checked = True
        Else
            RadioButton1.Checked = True
            RadioButton2.Checked = False
        End If

        'Habilitar o deshabilitar regla servicio y firewall por defecto
        If IServicio = "Si" Then
            RadioButton3.Checked = True
            RadioButton4.Checked = False
        Else
            RadioButton3.Checked = False
            RadioButton4.Checked = True
        End If

        If AEFirewall = "Si" Then
            RadioButton5.Checked = True
            RadioButton6.Checked = False
        Else
            RadioButton5.Checked = False
            RadioButton6.Checked = True
        End If
        'Comprobar si existe el fichero ini
        Comprobarsiexisteini()
        'tooltip mostrar siempre
        ToolTip1.ShowAlways = True
        ToolTip1.SetToolTip(GroupBox1, "Si la instalación es en un servidor, poner IP y Puerto abierto del Servidor, sino no poner nada")
        ToolTip1.SetToolTip(GroupBox2, "Versión de la arquitectura del sistema operativo")
        ToolTip1.SetToolTip(GroupBox3, "Selecciona la unidad de disco en la que se ha instalado Senior")
        ToolTip1.SetToolTip(GroupBox4, "Selecciona si quieres que al instalar el servicio se inicialize o no")
        ToolTip1.SetToolTip(GroupBox5, "Selecciona si quieres que al instalar el servicio se cree una regla de entrada en el Firewall de Windows")
        ToolTip1.SetToolTip(ListBox1, "Unidad de disco donde se ha instalado Senior")
        ToolTip1.SetToolTip(RadioButton3, "Marcar si se quiere iniciar el servicio")
        ToolTip1.SetToolTip(RadioButton4, "Marcar si no se quiere iniciar el servicio")
        ToolTip1.SetToolTip(RadioButton5, "Marcar si se quiere crear una excepción en el Firewall de Windows")
        ToolTip1.SetToolTip(RadioButton6, "Marcar si no se quiere crear una excepción en el Firewall de Windows")
        ToolTip1.SetToolTip(Button1, "Instalar servicio Senior")
        ToolTip1.SetToolTip(Button2, "Desinstalar servicio Senior")
        ToolTip1.SetToolTip(Button3, "Salir")
        ToolTip1.SetToolTip(Button4, "Iniciar servicio Senior")
        ToolTip1.SetToolTip(Button5, "Parar servicio Senior")
        ToolTip1.SetToolTip(Button6, "Exportar datos al portapapeles")
        ToolTip1.SetToolTip(Label17, "Pulsar para copiar número de serie al Portapapeles")
        ToolTip1.SetToolTip(Label39, "Nombre del equipo")
        ToolTip1.SetToolTip(TextBox5, "Puerto")
    End Sub


#Region "Configurar Servicio"

    ''' <summary>
    ''' TextChanged keeps IPLan1 to IPLan4 and Puerto in step with the boxes, including when code
    ''' assigns Text, as Comprobarsiexisteini does. The install command is built from these fields,
    ''' not from the boxes.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        IPLan1 = TextBox1.Text
    End Sub
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        IPLan2 = TextBox2.Text
    End Sub
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        IPLan3 = TextBox3.Text
    End Sub
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        IPLan4 = TextBox4.Text
    End Sub
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Puerto = TextBox5.Text
    End Sub
    ''' <summary>
    ''' CheckedChanged fires on uncheck as well as on check. OS therefore takes the value of
    ''' whichever of the two buttons raised the event last.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        OS = "32"
    End Sub
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        OS = "64"
    End Sub
    ''' <summary>
    ''' Disables the drive group while the serial number is read. mostrarTiempo enables it again
    ''' once Timer1 has elapsed. An empty selection clears the label without starting a lookup.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        UDisco = ListBox1.Text
        If UDisco = "" Then
            Label17.Text = ""
        Else
            Label17.Text = "Buscando Número de serie"
            GroupBox3.Enabled = False
            BuscarNumerodeSerieDiscoDuro()
        End If
    End Sub
    ''' <summary>
    ''' Same rule as for OS: IServicio follows the button that raised CheckedChanged last.
    ''' RadioButton5 and RadioButton6 work the same way for AEFirewall.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        'Habilitar iniciar servicio
        IServicio = "Si"

    End Sub
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        'Deshabilitar iniciar servicio
        IServicio = "No"
    End Sub
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged
        'Habilitar regla firewall
        AEFirewall = "Si"
    End Sub
    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged
        'Deshabilitar regla firewall
        AEFirewall = "No"
    End Sub
    ''' <summary>
    ''' IsNumeric on the typed character lets only digits through. Char.IsControl still lets
    ''' Backspace and other control keys through. Each octet box has MaxLength 3.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox3_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox4_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' TextBox5 has MaxLength 4, so the port can have at most four digits, as in 2941.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox6_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox7_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox8_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox9_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox10_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox11_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox12_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox13_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox14_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox15_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox16_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox17_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox18_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox19_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox20_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox21_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox22_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox23_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox24_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox25_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        'se comprueba que sean números
        If Not IsNumeric(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Llamar procedimiento revisarIP
        RevisarIP()
    End Sub

    Public Sub RevisarIP()
        IPLan = IPLan1 & "." & IPLan2 & "." & IPLan3 & "." & IPLan4
        If IPLan = "" Then
            IPLan = "127.0.0.1"
            IPLan1 = "127"
            IPLan2 = "0"
            IPLan3 = "0"
            IPLan4 = "1"
        End If
        If IPLan = "..." Then
            IPLan = "127.0.0.1"
            IPLan1 = "127"
            IPLan2 = "0"
            IPLan3 = "0"
            IPLan4 = "1"
        End If
        If IPLan1 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan2 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan3 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan4 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        'Llamar al procedimiento instalar servicio
        InstalarServicioSenior()
    End Sub
    ''' <summary>
    ''' Same defaulting and checks as RevisarIP, but it ends in Actualizarini instead of a new
    ''' install.
    ''' </summary>
    Public Sub RevisarIP2()
        IPLan = IPLan1 & "." & IPLan2 & "." & IPLan3 & "." & IPLan4
        If IPLan = "" Then
            IPLan = "127.0.0.1"
            IPLan1 = "127"
            IPLan2 = "0"
            IPLan3 = "0"
            IPLan4 = "1"
        End If
        If IPLan = "..." Then
            IPLan = "127.0.0.1"
            IPLan1 = "127"
            IPLan2 = "0"
            IPLan3 = "0"
            IPLan4 = "1"
        End If
        If IPLan1 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan2 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan3 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan4 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        'Llamar al procedimiento iniciar servicio
        Actualizarini()
    End Sub
    Public Sub RevisarIP3()
        IPLan = IPLan1 & "." & IPLan2 & "." & IPLan3 & "." & IPLan4
        MascRed = Masc1 & "." & Masc2 & "." & Masc3 & "." & Masc4
        PuertaERed = PuertaERed1 & "." & PuertaERed2 & "." & PuertaERed3 & "." & PuertaERed4
        Dns1Red = Dns1Red1 & "." & Dns1Red2 & "." & Dns1Red3 & "." & Dns1Red4
        Dns2Red = Dns2Red1 & "." & Dns2Red2 & "." & Dns2Red3 & "." & Dns2Red4
        If MascRed = "" Then MascRed = "255.255.255.0"
        If PuertaERed = "" Then PuertaERed = "192.168.1.1"
        If Dns1Red = "" Then Dns1Red = "8.8.8.8"
        If Dns2Red = "" Then Dns2Red = "8.8.4.4"
        If MascRed = "..." Then MascRed = "255.255.255.0"
        If PuertaERed = "..." Then PuertaERed = "192.168.1.1"
        If Dns1Red = "..." Then Dns1Red = "8.8.8.8"
        If Dns2Red = "..." Then Dns2Red = "8.8.4.4"
        If IPLan = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan = "..." Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan1 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan2 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan3 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        If IPLan4 = "" Then
            Msg = "IP no valida, por favor revisa la IP introducida"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            Exit Sub
        End If
        'Llamar al procedimiento cambiar IP
        CambiarIP()

    End Sub
    ''' <summary>
    ''' Installs the service with the current IP, port and drive after confirmation. Each external
    ''' command waits for the one before it, so the service exists before it is configured and
    ''' started. The status is read only after Timer3 or Timer4 has elapsed.
    ''' </summary>
    Sub InstalarServicioSenior()
        Msg = "¿Seguro que quieres instalar el servicio de Senior?"
        Style = vbQuestion + vbYesNo
        Icon = vbQuestion
        'Se pone aquí pq se actualiza al carga la variable en el formulario sino sale Serialsrv Install: version
        'si ponemos el textbox3.text en el Load no sale la versión de Serialsrv Install
        Title = "Serialsrv Install: " & FileVersion
        Response = MsgBox(Msg, Style, Title)
        ' Only vbYes proceeds. Answering No or closing the dialog changes nothing.
        If Response = vbYes Then
            IPLan = IPLan1 & "." & IPLan2 & "." & IPLan3 & "." & IPLan4
            If IPLan = "" Then
                IPLan = "127.0.0.1"
                IPLan1 = "127"
                IPLan2 = "0"
                IPLan3 = "0"
                IPLan4 = "1"
            End If
            If IPLan = "..." Then
                IPLan = "127.0.0.1"
                IPLan1 = "127"
                IPLan2 = "0"
                IPLan3 = "0"
                IPLan4 = "1"
            End If
            ' An empty port falls back to 2941, so neither the command nor the firewall rule gets
            ' an empty port.
            If Puerto = "" Then
                Puerto = "2941"
            End If
            ' The executables are run from .\Serialsrv\, so this copy has to happen before the
            ' Shell calls below.
            CrearCarpetayCopiarArchivos()

            'Comprobar la versión del sistema operativo para instalar versión de 32bit o 64bit
            If OS = "64" Then
                InstalarServicio = ".\Serialsrv\Serialsrv64.exe -ip=" & IPLan & " -port=" & Puerto & " -drive=" & UDisco
                Shell(InstalarServicio, vbHide, True)
                ' The same settings are passed again with -i added.
                InstalarServicio = ".\Serialsrv\Serialsrv64.exe -i -ip=" & IPLan & " -port=" & Puerto & " -drive=" & UDisco
                Shell(InstalarServicio, vbHide, True)
            Else
                InstalarServicio = ".\Serialsrv\Serialsrv.exe -ip=" & IPLan & " -port=" & Puerto & " -drive=" & UDisco
                Shell(InstalarServicio, vbHide, True)
                InstalarServicio = ".\Serialsrv\Serialsrv.exe -i -ip=" & IPLan & " -port=" & Puerto & " -drive=" & UDisco
                Shell(InstalarServicio, vbHide, True)
            End If
            ' With IServicio "Si" the service is also started and Timer3 (5 s) follows. Otherwise
            ' Timer4 (3 s) follows. Both branches send the same failure and start-type settings.
            If IServicio = "Si" Then
                'Reiniciar servicio caido 
                IniciarServicio = "C:\Windows\System32\sc.exe failure Senior_Serial_Service reset=0 actions=restart/60000"
                Shell(IniciarServicio, vbHide, True)
                'Iniciar de forma automática 
                IniciarServicio = "C:\Windows\System32\sc.exe config Senior_Serial_Service start=delayed-auto"
                Shell(IniciarServicio, vbHide, True)
                'Iniciar el servicio
                IniciarServicio = "C:\Windows\System32\Net.exe start Senior_Serial_Service"
                Shell(IniciarServicio, vbHide, True)

                ' The controls stay locked until the timer fires and comprobarEstadoServicio1 sets
                ' them from the real service state. Button3 stays enabled so the program can still
                ' be closed.
                PictureBox2.BackgroundImage = My.Resources.gear_add
                Label15.Text = "Instalando Servicio..."
                Label15.ForeColor = Color.MediumBlue
                Button1.Enabled = False
                Button2.Enabled = False
                Button3.Enabled = True
                Button4.Enabled = False
                Button5.Enabled = False
                Button1.BackColor = Color.Gray
                Button2.BackColor = Color.Gray
                Button3.BackColor = Color.White
                Button4.BackColor = Color.Gray
                Button5.BackColor = Color.Gray
                ListBox1.Enabled = False
                TextBox1.Enabled = False
                TextBox2.Enabled = False
                TextBox3.Enabled = False
                TextBox4.Enabled = False
                TextBox5.Enabled = False
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                Timer3.Enabled = True
            Else
                'Reiniciar servicio caido 
                IniciarServicio = "C:\Windows\System32\sc.exe failure Senior_Serial_Service reset=0 actions=restart/60000"
                Shell(IniciarServicio, vbHide, True)
                'Iniciar de forma automática 
                IniciarServicio = "C:\Windows\System32\sc.exe config Senior_Serial_Service start=delayed-auto"
                Shell(IniciarServicio, vbHide, True)
                PictureBox2.BackgroundImage = My.Resources.gear_add
                Label15.Text = "Instalando Servicio..."
                Label15.ForeColor = Color.MediumBlue
                Button1.Enabled = False
                Button2.Enabled = False
                Button3.Enabled = True
                Button4.Enabled = False
                Button5.Enabled = False
                Button1.BackColor = Color.Gray
                Button2.BackColor = Color.Gray
                Button3.BackColor = Color.White
                Button4.BackColor = Color.Gray
                Button5.BackColor = Color.Gray
                ListBox1.Enabled = False
                TextBox1.Enabled = False
                TextBox2.Enabled = False
                TextBox3.Enabled = False
                TextBox4.Enabled = False
                TextBox5.Enabled = False
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                Timer4.Enabled = True
            End If
            ' Timer ticks are dispatched by the message loop. Neither timer can fire before this
            ' method returns, so the firewall commands below have been started before the status
            ' is read.
            If AEFirewall = "Si" Then
                'Borrar la regla en el firewall en Windows "Senior Serial Service"
                IniciarServicio = "C:\Windows\System32\netsh.exe advfirewall firewall delete rule name=" & Chr(34) & "Senior Serial Service" & Chr(34)
                ' The rule is deleted by name before it is added. netsh adds a new rule each time,
                ' even when one with the same name exists, so reinstalling would otherwise leave
                ' duplicates.
                Shell(IniciarServicio, vbHide, True)
                'entrada al firewall de Windows
                IniciarServicio = "C:\Windows\System32\netsh.exe advfirewall firewall add rule name=" & Chr(34) & "Senior Serial Service" & Chr(34) & " protocol=TCP dir=in localport=" & Puerto & " action=allow"
                ' Opens inbound TCP on Puerto only. A later port change through Button4 does not
                ' touch this rule; only a new install rewrites it.
                Shell(IniciarServicio, vbHide)
            End If
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Msg = "¿Seguro que quieres desinstalar el servicio de Senior?"
        ' vbDefaultButton2 makes No the default, so pressing Enter does not uninstall.
        Style = vbQuestion + vbYesNo + vbDefaultButton2
        Icon = vbQuestion

        'Se pone aquí pq se actualiza al carga la variable en el formulario sino sale Serialsrv Install: version
        'si ponemos el textbox3.text en el Load no sale la versión
        'de Serialsrv Install
        Title = "Serialsrv Install: " & FileVersion

        Response = MsgBox(Msg, Style, Title)
        If Response = vbYes Then
            'Llamar a procedimiento desinstalar servicio
            DesInstalarServicioSenior()
        End If
    End Sub

    ''' <summary>
    ''' Stops the service first, then runs the uninstall and removes the ini copies that
    ''' GrabarFicheroSerialsrv and GrabarFicheroInfoHdd wrote to the working directory.
    ''' </summary>
    Sub DesInstalarServicioSenior()
        PararServicioSenior2()
        If AEFirewall = "Si" Then
            'Borrar la regla en el firewall en Windows "Senior Serial Service"
            IniciarServicio = "C:\Windows\System32\netsh.exe advfirewall firewall delete rule name=" & Chr(34) & "Senior Serial Service" & Chr(34)
            Shell(IniciarServicio, vbHide)
        End If
        If OS = "64" Then
            'Desinstalar el servicio y borrar los ficheros ini
            InstalarServicio = ".\Serialsrv64.exe -u"
            Shell(InstalarServicio, vbHide, True)
            If File.Exists(".\Serialsrv64.ini") = True Then
                My.Computer.FileSystem.DeleteFile(".\Serialsrv64.ini")
            End If
            If File.Exists(".\Serialsrvinfo.ini") = True Then
                ' Ruta & ".\Serialsrvinfo.ini" gives ".\.\Serialsrvinfo.ini", which names the same
                ' file tested on the line above.
                My.Computer.FileSystem.DeleteFile(Ruta & ".\Serialsrvinfo.ini")
            End If
            ComprobarEstadoServicio3()
            Msg = "Servicio desinstalado"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
        Else
            'Desinstalar el servicio y borrar los ficheros ini
            InstalarServicio = ".\Serialsrv.exe -u"
            Shell(InstalarServicio, vbHide, True)
            If File.Exists(".\Serialsrv.ini") = True Then
                My.Computer.FileSystem.DeleteFile(".\Serialsrv.ini")
            End If
            If File.Exists(".\Serialsrvinfo.ini") = True Then
                My.Computer.FileSystem.DeleteFile(Ruta & ".\Serialsrvinfo.ini")
            End If
            ComprobarEstadoServicio3()
            Msg = "Servicio desinstalado"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)

        End If
    End Sub

    ''' <summary>
    ''' Starts the service when it is not already running. Callers reach this only when the service
    ''' exists: through Button4, which is enabled only for an installed, stopped service, or from
    ''' the update path after the service was found by name.
    ''' </summary>
    Sub IniciarServicioSenior()
        Dim miServicio As ServiceController
        miServicio = New ServiceController("Senior_Serial_Service")
        Dim serviceAvailable As Boolean
        Try
            Dim s As String
            s = miServicio.DisplayName
            serviceAvailable = True
        Catch
            serviceAvailable = False
        End Try
        If miServicio.Status <> ServiceControllerStatus.Running Then
            ' Start returns once the request is sent, so the status is read once the service runs,
            ' or after 30 s if it does not.
            miServicio.Start()
            Try
                miServicio.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromSeconds(30))
            Catch
            End Try
            comprobarEstadoServicio1()
            Msg = "Servicio iniciado"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
        End If
    End Sub

    ''' <summary>
    ''' Asks for no confirmation itself, because Button5_Click does that first.
    ''' </summary>
    Sub PararServicioSenior()
        Dim miServicio As ServiceController
        miServicio = New ServiceController("Senior_Serial_Service")
        Dim serviceAvailable As Boolean
        Try
            Dim s As String
            s = miServicio.DisplayName
            serviceAvailable = True
        Catch
            serviceAvailable = False
        End Try
        ' Stop likewise returns at once, so the status is read once the service has stopped.
        If miServicio.Status <> ServiceControllerStatus.Stopped Then
            miServicio.Stop()
            Try
                miServicio.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
            Catch
            End Try
            comprobarEstadoServicio1()
            Msg = "Servicio parado"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
        End If

    End Sub

    ''' <summary>
    ''' Same as PararServicioSenior but without the message. It is used by the uninstall and update
    ''' paths, which show their own messages.
    ''' </summary>
    Sub PararServicioSenior2()
        Dim miServicio As ServiceController
        miServicio = New ServiceController("Senior_Serial_Service")
        Dim serviceAvailable As Boolean
        Try
            Dim s As String
            s = miServicio.DisplayName
            serviceAvailable = True
        Catch
            serviceAvailable = False
        End Try
        If miServicio.Status <> ServiceControllerStatus.Stopped Then
            miServicio.Stop()
            Try
                miServicio.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
            Catch
            End Try
            comprobarEstadoServicio1()
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Removes hdlinki.pic for the same reason as at startup.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        'Eliminar fichero hdlinki.pic si es que existe
        If File.Exists(".\hdlinki.pic") = True Then
            My.Computer.FileSystem.DeleteFile(".\hdlinki.pic")
        End If
        Application.Exit()
    End Sub

#Region "Close/Timers"
    ''' <summary>
    ''' Closing the window removes hdlinki.pic as well, so it is cleaned up whichever way the
    ''' program ends.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'Eliminar fichero hdlinki.pic si es que existe
        If File.Exists(".\hdlinki.pic") = True Then
            My.Computer.FileSystem.DeleteFile(".\hdlinki.pic")
        End If
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Runs on every tick. milisegundo wraps at 10, and each wrap adds one second to Vtiempo.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        milisegundo = milisegundo + 1

        If milisegundo = 10 Then
            milisegundo = 0
            segundo = segundo + 1
            Vtiempo = Vtiempo + 1
            If segundo = 60 Then
                segundo = 0
                minuto = minuto + 1
                If minuto = 60 Then
                    minuto = 0
                    hora = hora + 1

                End If
            End If
        End If
        'El mostrar tiempo se llama aquí, para poder mostrar milésimas de segundo
        mostrarTiempo()
    End Sub
    ''' <summary>
    ''' Acts only when Vtiempo reaches TiempoMax. Vtiempo is cleared so that the next lookup waits
    ''' the full time again.
    ''' </summary>
    Private Sub mostrarTiempo()
        If Vtiempo = TiempoMax Then
            Timer1.Enabled = False ' Desactiva el control
            hora = 0
            minuto = 0
            milisegundo = 0
            Vtiempo = 0
            If NumeroSerieDisco = "" Then
                Label17.Text = "Número de serie no detectado"
            Else
                Label17.Text = NumeroSerieDisco
            End If
            GroupBox3.Enabled = True
        End If
    End Sub
#End Region
    Private Function GetDhcp(ByVal iSelectedAdapter As Integer) As Boolean
        Return niAdapters(iSelectedAdapter).GetIPProperties.GetIPv4Properties IsNot Nothing AndAlso niAdapters(iSelectedAdapter).GetIPProperties.GetIPv4Properties.IsDhcpEnabled
    End Function

#Region "Borrar datos configuración"
    Sub BorrarDatosConfiguracionRed()
        NombreRed = ""
        'Variables para comprobar la configuración d ela red
        IpRed = ""
        MascRed = ""
        PuertaERed = ""
        Dns1Red = ""
        Dns2Red = ""
        MACRed = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
    End Sub

    ''' <summary>
    ''' Sets the status icon, the label and which controls are enabled from the service state.
    ''' Reading DisplayName throws InvalidOperationException when no service has that name, so the
    ''' Try is the existence test.
    ''' </summary>
    Sub comprobarEstadoServicio1()
        'Crear un objeto servicio que indique el nombre del servicio que
        'interesa utilizar, en este caso "Senior_Serial_Service"
        Dim miServicio As ServiceController = New ServiceController("Senior_Serial_Service")
        miServicio.Refresh()
        Dim serviceAvailable As Boolean
        Try
            Dim s As String
            s = miServicio.DisplayName
            serviceAvailable = True
        Catch
            serviceAvailable = False
        End Try

        If (serviceAvailable) Then
            ' the service name was found!
            'Se comprueba el estado del servicio en lugar de comprobar que existe
            'lo que se controla diferente si el servicio existe, existe y está de alta, existe y está de baja
            PictureBox2.BackgroundImage = My.Resources.gear_ok
            Label15.Text = "Servicio instalado"
            Label15.ForeColor = Color.Green
            Button1.Enabled = False
            Button2.Enabled = True
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = False
            Button1.BackColor = Color.Gray
            Button2.BackColor = Color.White
            Button3.BackColor = Color.White
            Button4.BackColor = Color.White
            Button5.BackColor = Color.Gray
            ListBox1.Enabled = True
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            TextBox5.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
            GroupBox5.Enabled = True
            servicio = New ServiceController("Senior_Serial_Service")
            Dim elEstado As ServiceControllerStatus
            servicio.Refresh()
            elEstado = servicio.Status
            ' CanStop is taken to mean "running". A stopped service reports False, and a service
            ' that is still starting may too, in which case it is shown as not started.
            If servicio.CanStop Then
                ' el servicio está arrancado
                PictureBox2.BackgroundImage = My.Resources.gear_run
                Label15.Text = "Servicio iniciado"
                Label15.ForeColor = Color.Green
                Button1.Enabled = False
                Button2.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = False
                Button5.Enabled = True
                Button1.BackColor = Color.Gray
                Button2.BackColor = Color.White
                Button3.BackColor = Color.White
                Button4.BackColor = Color.Gray
                Button5.BackColor = Color.White
                ' While the service runs, its settings cannot be changed. Only stop (Button5),
                ' uninstall (Button2) and exit remain.
                ListBox1.Enabled = False
                TextBox1.Enabled = False
                TextBox2.Enabled = False
                TextBox3.Enabled = False
                TextBox4.Enabled = False
                TextBox5.Enabled = False
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
            Else
                ' el servicio está parado
                PictureBox2.BackgroundImage = My.Resources.gear_stop
                Label15.Text = "Servicio no iniciado"
                Label15.ForeColor = Color.Orange
                Button1.Enabled = False
                Button2.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = True
                Button5.Enabled = False
                Button1.BackColor = Color.Gray
                Button2.BackColor = Color.White
                Button3.BackColor = Color.White
                Button4.BackColor = Color.White
                Button5.BackColor = Color.Gray
                ListBox1.Enabled = True
                TextBox1.Enabled = True
                TextBox2.Enabled = True
                TextBox3.Enabled = True
                TextBox4.Enabled = True
                TextBox5.Enabled = True
                GroupBox1.Enabled = True
                ' The architecture, start and firewall options apply only to a new install, and
                ' installing is disabled while the service exists.
                GroupBox2.Enabled = False
                GroupBox3.Enabled = True
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
            End If
        Else
            PictureBox2.BackgroundImage = My.Resources.gear_delete
            Label15.Text = "Servicio no instalado"
            Label15.ForeColor = Color.Red
            Button1.Enabled = True
            Button2.Enabled = False
            Button3.Enabled = True
            Button4.Enabled = False
            Button5.Enabled = False
            Button1.BackColor = Color.White
            Button2.BackColor = Color.Gray
            Button3.BackColor = Color.White
            Button4.BackColor = Color.Gray
            Button5.BackColor = Color.Gray
            ListBox1.Enabled = True
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            TextBox5.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
            GroupBox5.Enabled = True
        End If

    End Sub
    Sub comprobarEstadoServicio2()
        'Crear un objeto servicio que indique el nombre del servicio que
        'interesa utilizar, en este caso "Senior_Serial_Service"
        Dim servicio As ServiceController = New ServiceController("Senior_Serial_Service")
        servicio.Refresh()
        Dim serviceAvailable As Boolean
        Try
            Dim s As String
            s = servicio.DisplayName
            serviceAvailable = True
        Catch
            serviceAvailable = False
        End Try

        If Not (serviceAvailable) Then
            'Se comprueba el estado del servicio en lugar de comprobar que existe
            'lo que se controla diferente si el servicio existe, existe y está de alta, existe y está de baja
            PictureBox2.BackgroundImage = My.Resources.gear_stop
            Label15.Text = "Servicio no iniciado"
            Label15.ForeColor = Color.Orange
            Button1.Enabled = False
            Button2.Enabled = True
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = False
            Button1.BackColor = Color.Gray
            Button2.BackColor = Color.White
            Button3.BackColor = Color.White
            Button4.BackColor = Color.White
            Button5.BackColor = Color.Gray
            ListBox1.Enabled = True
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            TextBox5.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = False
            GroupBox3.Enabled = True
            GroupBox4.Enabled = False
            GroupBox5.Enabled = False


        Else
            PictureBox2.BackgroundImage = My.Resources.gear_delete
            Label15.Text = "Servicio no instalado"
            Label15.ForeColor = Color.Red
            Button1.Enabled = True
            Button2.Enabled = False
            Button3.Enabled = True
            Button4.Enabled = False
            Button5.Enabled = False
            Button1.BackColor = Color.White
            Button2.BackColor = Color.Gray
            Button3.BackColor = Color.White
            Button4.BackColor = Color.Gray
            Button5.BackColor = Color.Gray
            ListBox1.Enabled = True
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            TextBox5.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
            GroupBox5.Enabled = True
        End If
    End Sub

    Sub ComprobarEstadoServicio3()
        'Crear un objeto servicio que indique el nombre del servicio que
        'interesa utilizar, en este caso "Senior_Serial_Service"
        Dim servicio As ServiceController = New ServiceController("Senior_Serial_Service")
        servicio.Refresh()
        Dim serviceAvailable As Boolean
        Try
            Dim s As String
            s = servicio.DisplayName
            serviceAvailable = True
        Catch
            serviceAvailable = False
        End Try


        If serviceAvailable Then
            'Se comprueba el estado del servicio en lugar de comprobar que existe
            'lo que se controla diferente si el servicio existe, existe y está de alta, existe y está de baja
            PictureBox2.BackgroundImage = My.Resources.gear_ok
            Label15.Text = "Servicio instalado"
            Label15.ForeColor = Color.Green
            Button1.Enabled = False
            Button2.Enabled = True
            Button3.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = False
            Button1.BackColor = Color.Gray
            Button2.BackColor = Color.White
            Button3.BackColor = Color.White
            Button4.BackColor = Color.White
            Button5.BackColor = Color.Gray
            ListBox1.Enabled = True
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            TextBox5.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
            GroupBox5.Enabled = True


        Else
            PictureBox2.BackgroundImage = My.Resources.gear_delete
            Label15.Text = "Servicio no instalado"
            Label15.ForeColor = Color.Red
            Button1.Enabled = True
            Button2.Enabled = False
            Button3.Enabled = True
            Button4.Enabled = False
            Button5.Enabled = False
            Button1.BackColor = Color.White
            Button2.BackColor = Color.Gray
            Button3.BackColor = Color.White
            Button4.BackColor = Color.Gray
            Button5.BackColor = Color.Gray
            ListBox1.Enabled = True
            TextBox1.Enabled = True
            TextBox2.Enabled = True
            TextBox3.Enabled = True
            TextBox4.Enabled = True
            TextBox5.Enabled = True
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
            GroupBox5.Enabled = True
        End If
    End Sub
#End Region

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'Llamar procedimiento revisarIP
        RevisarIP2()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Msg = "¿Seguro que quieres parar el servicio de Senior?"
        ' vbDefaultButton2 makes No the default, so pressing Enter does not stop the service.
        Style = vbQuestion + vbYesNo + vbDefaultButton2
        Icon = vbQuestion

        'Se pone aquí pq se actualiza al carga la variable en el formulario sino sale Serialsrv Install: version
        'si ponemos el textbox3.text en el Load no sale la versión
        'de Serialsrv Install
        Title = "Serialsrv Install: " & FileVersion

        Response = MsgBox(Msg, Style, Title)
        If Response = vbYes Then
            'Llamar a procedimiento parar servicio
            PararServicioSenior()
        End If
    End Sub

#Region "Buscar significado unidades de disco y numero de serie"
    ''' <summary>
    ''' Lists fixed drives by bare letter. DriveInfo.Name "C:\" has length 3, and Substring(0, 3 -
    ''' 2) gives "C". HddInfo2 passes this letter to -DriveLetter.
    ''' </summary>
    Sub ListadoDiscosDuros()
        'Limpiar Listbox
        ListBox1.Items.Clear()
        'Recorrer todas las unidades del pc
        For Each disco As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
            If disco.DriveType = IO.DriveType.Fixed Then
                disco.VolumeLabel.ToString()
                disco.DriveType.ToString()
                disco.DriveFormat.ToString()
                Contador = disco.Name.Length
                UDisco = disco.Name.Substring(0, Contador - 2)
                ListBox1.Items.Add(UDisco)
            End If
        Next
        ' Para ver qué elemento está seleccionado en el ListBox
        UDisco = ListBox1.TopIndex
        ' Nothing is selected right after the list is filled, so UDisco stays empty here until a
        ' drive is selected.
        UDisco = ListBox1.Text
    End Sub
    ''' <summary>
    ''' DiscoInstSenior is the drive letter of the running executable, e.g. "C" from the root "C:\".
    ''' Comprobarsiexisteini compares the saved drive against it, and uses it when no ini exists.
    ''' </summary>
    Sub BuscarDiscoInstalacionSenior()
        'Buscar la ruta donde esta ejecutandose la aplicación y montar unidades de disco duro
        Dim rutaDirectorio As String = Application.ExecutablePath
        Dim unidadDisco As String = System.IO.Directory.GetDirectoryRoot(rutaDirectorio)
        Contador = unidadDisco.Length
        DiscoInstSenior = unidadDisco.Substring(0, Contador - 2)
        UDisco = DiscoInstSenior
        UDisco = ListBox1.Text
        If UDisco = "" Then
            Label17.Text = ""
        Else
            Label17.Text = "Buscando Número de serie"
            GroupBox3.Enabled = False
            BuscarNumerodeSerieDiscoDuro()
        End If

    End Sub

    Sub BuscarNumerodeSerieDisco()
        'Buscar número de serie
        Dim drives() As DriveInfo = DriveInfo.GetDrives()
        Dim drive As DriveInfo
        Dim moDisk As ManagementObject
        For Each drive In drives
            If drive.Name = UDisco & ":\" Then
                moDisk = New ManagementObject("Win32_PhysicalMedia='\\.\PHYSICALDRIVE0'")
                Label17.Text = moDisk.Properties("SerialNumber").Value.ToString
            End If
        Next

    End Sub

    Sub BuscarNumerodeSerieDiscoDuro()
        'Buscar número de serie
        HddInfo2()
    End Sub

    ''' <summary>
    ''' Starts Timer1. mostrarTiempo shows the result about one second later.
    ''' </summary>
    Sub CargarNumerodeSerie()
        'Abrirlo acceso al Timer para mostrar el número de serie del disco)
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs PowerShell to write the disk details of drive UDisco to .\hdlinki.pic, then parses that
    ''' file when PowerShell succeeded. This runs on the UI thread, so the form does not respond
    ''' until PowerShell exits.
    ''' </summary>
    Sub HddInfo2()
        Label17.Text = "Buscando Número de serie"
        ' Example for drive C: "get-partition -DriveLetter C | get-disk | Format-List ...".
        ' LeerArchivoPic depends on these five properties, in this order, and on the Format-List
        ' layout. Changing the list changes both the line positions and the padding.
        Dim ps1 As String = "get-partition -DriveLetter " & UDisco & " | get-disk | Format-List Manufacturer, Model, FriendlyName, SerialNumber, Size | Out-File -FilePath .\hdlinki.pic"
        Dim psCommand As New StringBuilder()
        ' -NoProfile keeps profile scripts from adding output or changing formatting before the
        ' file is written.
        psCommand.Append("-NoProfile ")
        psCommand.Append("-ExecutionPolicy Bypass ")
        psCommand.Append("-Command """)

        ' A quote inside the script would end the -Command argument early. Escaping quotes as \"
        ' keeps the script a single argument. The current script contains none, so nothing is
        ' replaced now.
        ps1 = ps1.Replace("""", "\""")
        psCommand.Append(ps1)

        psCommand.Append("""")
        Dim commandLine As String = psCommand.ToString()
        Using psProcess As New Process()
            psProcess.StartInfo.FileName = "powershell.exe"
            psProcess.StartInfo.Arguments = commandLine
            psProcess.StartInfo.RedirectStandardOutput = True
            psProcess.StartInfo.CreateNoWindow = True
            psProcess.StartInfo.UseShellExecute = False
            psProcess.StartInfo.RedirectStandardError = True
            psProcess.Start()
            ''GET OUTPUT FROM EXECUTED PROCESS#
            Dim Output_HDD As String = psProcess.StandardOutput.ReadToEnd()
            psProcess.WaitForExit()
            ' PowerShell exits with 1 when the drive has no partition or disk. hdlinki.pic then holds
            ' nothing of this drive, so its serial and details are cleared and shown as not detected.
            If psProcess.ExitCode <> 0 Then
                NumeroSerieDisco = ""
                cadenaLimpia1 = ""
                cadenaLimpia2 = ""
                cadenaLimpia3 = ""
                cadenaLimpia4 = ""
                textoModificado = ""
                CargarNumerodeSerie()
                Exit Sub
            End If
        End Using
        'Leer el fichero hdlinki.pic que se a creado con la información del disco duro
        LeerArchivoPic()
    End Sub

    ''' <summary>
    ''' Expects the Format-List layout: two leading lines, then Manufacturer, Model, FriendlyName,
    ''' SerialNumber and Size, one per line.
    ''' </summary>
    Sub LeerArchivoPic()
        Dim Lector As StreamReader = My.Computer.FileSystem.OpenTextFileReader(".\hdlinki.pic")
        Valor1 = Lector.ReadLine
        Valor2 = Lector.ReadLine
        Valor3 = Lector.ReadLine
        Valor4 = Lector.ReadLine
        Valor5 = Lector.ReadLine
        Valor6 = Lector.ReadLine
        Valor7 = Lector.ReadLine
        Lector.Close()

        ' The longest property names listed have 12 characters, so every label is padded to 12
        ' characters plus " : ", which is 15 in all. The value starts at position 16. Example:
        ' "SerialNumber : ABC123" gives "ABC123". LTrim below removes any spaces left before the
        ' value.
        cadenaLimpia1 = Mid(Valor3, 16)
        cadenaLimpia2 = Mid(Valor4, 16)
        cadenaLimpia3 = Mid(Valor5, 16)
        cadenaLimpia4 = Mid(Valor6, 16)
        cadenaLimpia5 = Mid(Valor7, 16)

        cadenaLimpia1 = LTrim(cadenaLimpia1)
        cadenaLimpia2 = LTrim(cadenaLimpia2)
        cadenaLimpia3 = Trim(cadenaLimpia3)
        cadenaLimpia4 = LTrim(cadenaLimpia4)
        cadenaLimpia5 = LTrim(cadenaLimpia5)

        Dim capacidad_real As Double
        ' Size is in bytes, and dividing by 1024^3 gives GiB. Example: 500107862016 / 1073741824 ≈
        ' 465.76.
        capacidad_real = Convert.ToDouble(cadenaLimpia5) / (1024 * 1024 * 1024)
        textoOriginal = capacidad_real.ToString
        ' The decimal separator follows the current culture. With a comma culture, "465,76..." is
        ' cut to "465". With a point culture no comma is found, and the full "465.76..." is kept.
        Dim index As Integer = textoOriginal.IndexOf(",")
        If index <> -1 Then
            ' Eliminar los caracteres después de la coma
            textoModificado = textoOriginal.Substring(0, index)
        Else
            ' No se encontró ningún carácter "," en la cadena
            textoModificado = textoOriginal
        End If


        ' The serial that is shown and copied comes from SerialNumber. It is empty when the disk
        ' reports none, and mostrarTiempo then shows it as not detected.
        NumeroSerieDisco = cadenaLimpia4
        CargarNumerodeSerie()
    End Sub

    ''' <summary>
    ''' The clipboard is cleared before the check, so clicking while no serial is known leaves it
    ''' empty.
    ''' </summary>
    Private Sub Label17_Click(sender As Object, e As EventArgs) Handles Label17.Click
        'Eliminar el contenido del portapapeles
        Clipboard.Clear()
        If NumeroSerieDisco = "" Then

        Else
            'Copiar al portapapeles
            Clipboard.SetText(Label17.Text)
            'Michar mensajes en el Message Box
            Msg = "Número de serie copiado al Portatpapeles"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
        End If
    End Sub

#End Region

#Region "Pasar información ip/puerto servidor, fecha, disco, numero de serie y subredes"
    Sub PasarIpInfo()
        If IP_Equipo = "" Then

        Else
            'Buscar cada punto para partir la cadena en varias 
            ' Dividir la cadena por cada ocurrencia del punto "."
            Dim ips() As String = IP_Equipo.Split(".")

            If DHCP_Equipo = "Si" Then
                TextBox1.Text = ""
                TextBox2.Text = ""
                TextBox3.Text = ""
                TextBox4.Text = ""
            Else
                IP1 = ips(0)
                TextBox1.Text = IP1
                IP2 = ips(1)
                TextBox2.Text = IP2
                IP3 = ips(2)
                TextBox3.Text = IP3
                IP4 = ips(3)
                TextBox4.Text = IP4
            End If
            'Comprobar si esta vacio el puerto y si esta meter el 2941
            If Puerto = "" Then
                Puerto = "2941"
                TextBox5.Text = Puerto
            Else
                TextBox5.Text = Puerto
            End If
        End If
    End Sub
    Sub PasarInfoRed()
        If IP_Equipo = "" Then

        Else
            'Buscar cada punto para partir la cadena en varias 
            ' Dividir la cadena por cada ocurrencia del punto "."
            Dim ips() As String = IP_Equipo.Split(".")

            IP1 = ips(0)
            IP2 = ips(1)
            IP3 = ips(2)
            IP4 = ips(3)
        End If
        If MascRed = "" Then

        Else
            'Buscar cada punto para partir la cadena en varias 
            ' Dividir la cadena por cada ocurrencia del punto "."
            Dim mascaras() As String = MascRed.Split(".")

            Masc1 = mascaras(0)
            Masc2 = mascaras(1)
            Masc3 = mascaras(2)
            Masc4 = mascaras(3)
        End If
        If PuertaERed = "" Then

        Else
            'Buscar cada punto para partir la cadena en varias 
            ' Dividir la cadena por cada ocurrencia del punto "."
            Dim PuertaE() As String = PuertaERed.Split(".")

            PuertaERed1 = PuertaE(0)
            PuertaERed2 = PuertaE(1)
            PuertaERed3 = PuertaE(2)
            PuertaERed4 = PuertaE(3)
        End If
        If Dns1Red = "" Then

        Else
            Dim coincidencia As String
            coincidencia = Microsoft.VisualBasic.Left(Dns1Red, 3)
            If coincidencia = "fec" Then
                Dns1Red1 = ""
                Dns1Red2 = ""
                Dns1Red3 = ""
                Dns1Red4 = ""
            Else
                'Buscar cada punto para partir la cadena en varias 
                ' Dividir la cadena por cada ocurrencia del punto "."
                Dim ds1() As String = Dns1Red.Split(".")

                Dns1Red1 = ds1(0)
                Dns1Red2 = ds1(1)
                Dns1Red3 = ds1(2)
                Dns1Red4 = ds1(3)
            End If
        End If
        If Dns2Red = "" Then

        Else
            Dim coincidencia As String
            coincidencia = Microsoft.VisualBasic.Left(Dns2Red, 3)
            If coincidencia = "fec" Then
                Dns2Red1 = ""
                Dns2Red2 = ""
                Dns2Red3 = ""
                Dns2Red4 = ""
            Else
                'Buscar cada punto para partir la cadena en varias 
                ' Dividir la cadena por cada ocurrencia del punto "."
                Dim ds2() As String = Dns2Red.Split(".")

                Dns2Red1 = ds2(0)
                Dns2Red2 = ds2(1)
                Dns2Red3 = ds2(2)
                Dns2Red4 = ds2(3)
            End If
        End If
    End Sub
#End Region

#Region "Copiar archivos"
    ''' <summary>
    ''' Copies the executable for the selected architecture into .\Serialsrv\. When the folder
    ''' already exists, the copy goes through comprobarEstadoServicioActualizar, which stops a
    ''' running service first.
    ''' </summary>
    Sub CrearCarpetayCopiarArchivos() 'Crear directorio y copiar archivos
        'Comprobamos si ya existe la carpeta
        If Directory.Exists(RutaSerialsrv) Then
            ActualizarFicherosSerialsrv()
        Else
            'Copiamos los archivos del directorio origen al nuevo directorio
            If OS = "64" Then
                My.Computer.FileSystem.CopyFile(".\Serialsrv64.exe", RutaSerialsrv + "Serialsrv64.exe", True)
            Else
                My.Computer.FileSystem.CopyFile(".\Serialsrv.exe", RutaSerialsrv + "Serialsrv.exe", True)
            End If
        End If
    End Sub

    Sub ActualizarFicherosSerialsrv()
        'Actualizar archivos y ponerlos con los archivos más nuevos
        'Comprobamos si ya existe la carpeta
        If Directory.Exists(RutaSerialsrv) Then
            comprobarEstadoServicioActualizar()
        End If
    End Sub

    ''' <summary>
    ''' GetServices is scanned by name, so a missing service is detected without catching an
    ''' exception. A running service is stopped before the copy overwrites its executable and is
    ''' started again afterwards. Exit Sub keeps the copy after the loop for the case where no
    ''' service matched.
    ''' </summary>
    Sub comprobarEstadoServicioActualizar()
        'Crear un objeto servicio que indique el nombre del servicio que
        'interesa utilizar, en este caso "Senior_Serial_Service"

        For Each sn As ServiceController In ServiceController.GetServices()
            If sn.ServiceName = "Senior_Serial_Service" Then
                'si existe el servicio se para y actualizan los archivos y se inicia el servicio
                servicio = New ServiceController("Senior_Serial_Service")
                Dim elEstado As ServiceControllerStatus
                servicio.Refresh()
                elEstado = servicio.Status
                If servicio.CanStop Then
                    PararServicioSenior2()
                    If OS = "64" Then
                        My.Computer.FileSystem.CopyFile(".\Serialsrv64.exe", RutaSerialsrv + "Serialsrv64.exe", True)
                    Else
                        My.Computer.FileSystem.CopyFile(".\Serialsrv.exe", RutaSerialsrv + "Serialsrv.exe", True)
                    End If
                    IniciarServicioSenior()
                    Exit Sub
                Else
                    If OS = "64" Then
                        My.Computer.FileSystem.CopyFile(".\Serialsrv64.exe", RutaSerialsrv + "Serialsrv64.exe", True)
                    Else
                        My.Computer.FileSystem.CopyFile(".\Serialsrv.exe", RutaSerialsrv + "Serialsrv.exe", True)
                    End If
                    Exit Sub
                End If
            End If
        Next
        'si no existe el servicio solo se actualizan los archivos
        If OS = "64" Then
            My.Computer.FileSystem.CopyFile(".\Serialsrv64.exe", RutaSerialsrv + "Serialsrv64.exe", True)
        Else
            My.Computer.FileSystem.CopyFile(".\Serialsrv.exe", RutaSerialsrv + "Serialsrv.exe", True)
        End If


    End Sub

    Sub CrearCarpetayCopiarArchivossn() 'Crear directorio y copiar archivos
        'Comprobamos si ya existe la carpeta
        If Directory.Exists(Ruta) Then
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Copies the ini from .\Serialsrv\ to the working directory. CopyFile throws
    ''' FileNotFoundException when the source ini does not exist.
    ''' </summary>
    Sub GrabarFicheroSerialsrv()
        'Copiar fichero serialsrv.ini
        If OS = "64" Then
            My.Computer.FileSystem.CopyFile(".\Serialsrv\Serialsrv64.ini", ".\Serialsrv64.ini", True)
        Else
            My.Computer.FileSystem.CopyFile(".\Serialsrv\Serialsrv.ini", ".\Serialsrv.ini", True)
        End If
    End Sub

    ''' <summary>
    ''' Writes .\Serialsrvinfo.ini with machine, user and disk details from the last disk lookup.
    ''' Fields not yet filled are Nothing, and &amp; turns them into empty text.
    ''' </summary>
    Sub GrabarFicheroInfoHdd()
        'Recoger hora local
        fechaActual = Now
        'Coger nombre usuario sin el nombre del dominio
        Dim indice As Integer
        indice = NUsuario.IndexOf("\")
        NUsuario = NUsuario.Substring(indice + 1)
        Using sw As New StreamWriter(".\Serialsrvinfo.ini")
            sw.WriteLine("Nombre del equipo: " & NEquipo)
            sw.WriteLine("Nombre usuario: " & NUsuario)
            sw.WriteLine("Sistema operativo instalado en equipo: " & Sistema)
            sw.WriteLine("")
            ' Written with the current culture's date and time format.
            sw.WriteLine("Fecha activación Senior: " & fechaActual)
            sw.WriteLine("Unidad de disco donde está instalado Senior: " & UDisco)
            sw.WriteLine("Fabricante del disco: " & cadenaLimpia1)
            sw.WriteLine("Modelo del disco: " & cadenaLimpia2)
            sw.WriteLine("Nombre del disco: " & cadenaLimpia3)
            sw.WriteLine("Número de serie del disco: " & cadenaLimpia4)
            sw.WriteLine("Capacidad real del disco: " & textoModificado & " GB")
            sw.Close()
        End Using

    End Sub
    ''' <summary>
    ''' Loads the IP, port and drive saved for the selected architecture. When there is no ini, it
    ''' falls back to the drive of the running executable.
    ''' </summary>
    Sub Comprobarsiexisteini()
        'Si Selecciono OS 64 o no
        If OS = "64" Then
            'Comprobar si existe el fichero ini, leer datos sino poner datos por defecto
            If File.Exists(RutaSerialsrv & "Serialsrv64.ini") = True Then
                Dim Lector As StreamReader = My.Computer.FileSystem.OpenTextFileReader(RutaSerialsrv & "Serialsrv64.ini")
                ' The three lines are read in fixed order: IP, port, drive. Any other line order
                ' in the ini puts the values into the wrong fields.
                LIPLan = Lector.ReadLine '-ip=127.0.0.1
                LPuerto = Lector.ReadLine '-port=2941
                LUDisco = Lector.ReadLine '-drive=C:\
                Lector.Close()
                'Extrer Ip Llector = "-ip=127.0.0.1"
                IPLan = Mid(LIPLan, 4)
                Puerto = Mid(LPuerto, 6)
                UDisco = Mid(LUDisco, 7)
                ' A different drive only produces a warning, and the value from the ini is kept.
                If UDisco = DiscoInstSenior Then
                Else
                    Msg = "Unidad de disco guardada en ini no es la misma en donde se está ejecutando Senior"
                    'muestra un Msgbox con un mensaje de error
                    Style = vbExclamation
                    Icon = vbExclamation
                    Title = Me.Text
                    Response = MsgBox(Msg, Style, Title)
                End If
                Dim PR2 As String ' Valor del 1r carácter
                PR2 = IPLan.Substring(0, 1)
                ' The IP is split only when it starts with a digit. Otherwise the boxes keep their
                ' current values.
                If PR2 <> "0" And PR2 <> "1" And PR2 <> "2" And PR2 <> "3" And PR2 <> "4" And PR2 <> "5" And PR2 <> "6" And PR2 <> "7" And PR2 <> "8" And PR2 <> "9" Then
                    'La IP no empieza por un número
                Else
                    GroupBox1.Text = "IP y Puerto del Servidor"
                    'Buscar cada punto para partir la cadena en varias 
                    ' Dividir la cadena por cada ocurrencia del punto "."
                    ' ips(3) needs at least three dots in IPLan. A value with fewer raises
                    ' IndexOutOfRangeException.
                    Dim ips() As String = IPLan.Split(".")

                    IP1 = ips(0)
                    TextBox1.Text = IP1
                    IP2 = ips(1)
                    TextBox2.Text = IP2
                    IP3 = ips(2)
                    TextBox3.Text = IP3
                    IP4 = ips(3)
                    TextBox4.Text = IP4
                End If
                'Comprobar si esta vacio el puerto y si esta meter el 2941
                If Puerto = "" Then
                    Puerto = "2941"
                    TextBox5.Text = Puerto
                Else
                    TextBox5.Text = Puerto
                End If
                ' Assigning Text selects the matching drive entry, which raises
                ' SelectedIndexChanged and starts the serial lookup. When no entry matches, the
                ' selection stays unchanged.
                ListBox1.Text = UDisco
            Else
                UDisco = DiscoInstSenior
                ListBox1.Text = UDisco
            End If
        Else
            'Sino Selecciono OS 64 o no
            'Comprobar si existe el fichero ini, leer datos sino poner datos por defecto
            If File.Exists(RutaSerialsrv & "Serialsrv.ini") = True Then
                Dim Lector As StreamReader = My.Computer.FileSystem.OpenTextFileReader(RutaSerialsrv & "Serialsrv.ini")
                LIPLan = Lector.ReadLine '-ip=127.0.0.1
                LPuerto = Lector.ReadLine '-port=2941
                LUDisco = Lector.ReadLine '-drive=C:\
                Lector.Close()
                'Extrer Ip Llector = "-ip=127.0.0.1"
                IPLan = Mid(LIPLan, 4)
                Puerto = Mid(LPuerto, 6)
                UDisco = Mid(LUDisco, 7)
                If UDisco = DiscoInstSenior Then
                Else
                    Msg = "Unidad de disco guardada en ini no es la misma en donde se está ejecutando Senior"
                    'muestra un Msgbox con un mensaje de error
                    Style = vbExclamation
                    Icon = vbExclamation
                    Title = Me.Text
                    Response = MsgBox(Msg, Style, Title)
                End If

                'Buscar cada punto para partir la cadena en varias 
                ' Dividir la cadena por cada ocurrencia del punto "."
                ' There is no first-character check in this branch, so the value is split directly
                ' and needs at least three dots.
                Dim ips() As String = IPLan.Split(".")

                IP1 = ips(0)
                TextBox1.Text = IP1
                IP2 = ips(1)
                TextBox2.Text = IP2
                IP3 = ips(2)
                TextBox3.Text = IP3
                IP4 = ips(3)
                TextBox4.Text = IP4
                'Comprobar si esta vacio el puerto y si esta meter el 2941
                If Puerto = "" Then
                    Puerto = "2941"
                    TextBox5.Text = Puerto
                Else
                    TextBox5.Text = Puerto
                End If
                ListBox1.Text = UDisco
            Else
                UDisco = DiscoInstSenior
                ListBox1.Text = UDisco
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies new settings to an installed service. It refreshes the executable, reruns it with
    ''' the settings, starts the service and copies its ini. It is reached from Button4, which
    ''' comprobarEstadoServicio1 enables only when the service exists and is stopped, so the service
    ''' is stopped when its executable is overwritten.
    ''' </summary>
    Sub Actualizarini()
        Msg = "¿Seguro que quieres iniciar el servicio de Senior?"
        Style = vbQuestion + vbYesNo
        Icon = vbQuestion
        Title = "Serialsrv Install: " & FileVersion
        Response = MsgBox(Msg, Style, Title)
        If Response = vbYes Then
            'Crear carpeta y copiar archivos al actualizar serialsrv.exe y Serialsrv64.exe si es necesario
            ActualizarSerialsrv()
            ' Only IPLan falls back here. IPLan1 to IPLan4 keep their values, unlike in RevisarIP.
            IPLan = IPLan1 & "." & IPLan2 & "." & IPLan3 & "." & IPLan4
            If IPLan = "" Then
                IPLan = "127.0.0.1"
            End If
            If IPLan = "..." Then
                IPLan = "127.0.0.1"
            End If
            If Puerto = "" Then
                Puerto = "2941"
            End If
            If OS = "64" Then
                InstalarServicio = ".\Serialsrv\Serialsrv64.exe -ip=" & IPLan & " -port=" & Puerto & " -drive=" & UDisco
                Shell(InstalarServicio, vbHide, True)
            Else
                InstalarServicio = ".\Serialsrv\Serialsrv.exe -ip=" & IPLan & " -port=" & Puerto & " -drive=" & UDisco
                Shell(InstalarServicio, vbHide, True)
            End If
            'Llamar a procedimiento iniciar servicio 
            IniciarServicioSenior()
            'Grabar archivo serialsrv.ini con la nueva IP
            GrabarFicheroSerialsrv()
        End If

    End Sub
    Sub ActualizarSerialsrv()
        'Crear carpeta y copiar archivos al actualizar serialsrv.exe y Serialsrv64.exe si es necesario
        If OS = "64" Then
            My.Computer.FileSystem.CopyFile(".\Serialsrv64.exe", RutaSerialsrv + "Serialsrv64.exe", True)
        Else
            My.Computer.FileSystem.CopyFile(".\Serialsrv.exe", RutaSerialsrv + "Serialsrv.exe", True)
        End If

    End Sub
    Sub CambiarIP()
        'Desabilitar botones para que no se pueda hacer nada
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Button1.BackColor = Color.Gray
        Button2.BackColor = Color.Gray
        Button3.BackColor = Color.Gray
        Button4.BackColor = Color.Gray
        Button5.BackColor = Color.Gray
        'Desabilitar textbox y groupbox para que no se pueda textbox
        ListBox1.Enabled = False
        TextBox1.Enabled = False
        TextBox2.Enabled = False
        TextBox3.Enabled = False
        TextBox4.Enabled = False
        TextBox5.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False

        ActualizarRedEquipo = "netsh interface ip set address " & Chr(34) & NombreRed & Chr(34) & " static " & IPLan & " " & MascRed & " " & PuertaERed
        ActualizarDNS1RedEquipo = "netsh interface ipv4 set dns name=" & Chr(34) & NombreRed & Chr(34) & " static " & Dns1Red
        ActualizarDNS2RedEquipo = "netsh interface ipv4 add dns name=" & Chr(34) & NombreRed & Chr(34) & " address=" & Dns2Red

        Linea1 = "@echo off"
        Linea2 = ActualizarRedEquipo
        Linea3 = ActualizarDNS1RedEquipo
        Linea4 = ActualizarDNS2RedEquipo
        Using sw As New System.IO.StreamWriter(Ruta & "CRE.cmd")
            'escribimos el archivo
            sw.WriteLine(Linea1)
            sw.WriteLine(Linea2)
            sw.WriteLine(Linea3)
            sw.WriteLine(Linea4)
            sw.Close()
        End Using
        Shell(Ruta & "CRE.cmd", vbHide, True)

        'Cargar Timer2 con el contador
        Vtiempo2 = 0
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets OS, Sistema and whether the user can choose the architecture.
    ''' </summary>
    Sub InformacionSistemaOperativo()
        'Leer la versión del sistema operativo
        Dim NomSO As String = My.Computer.Info.OSFullName
        Dim Vers As String = My.Computer.Info.OSVersion

        'defino variables de win32: 
        Dim k1 As String
        Dim k2 As String
        Dim OSArq As String

        k1 = "SOFTWARE\Wow6432Node\Microsoft\Windows NT\CurrentVersion"
        ' PROCESSOR_ARCHITECTURE is read from the machine environment in the registry rather than
        ' from the process. A 32-bit process on 64-bit Windows sees "x86" in its own environment.
        ' This key is not redirected for 32-bit processes, so it reports "AMD64" on x64.
        k2 = "SYSTEM\CurrentControlSet\Control\Session Manager\Environment"

        'RUTINA QUE RECUPERA LAS VARIABLES DE REGISTRO
        Dim LM As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim rk1 As Microsoft.Win32.RegistryKey = LM.OpenSubKey(k1)
        Dim rk2 As Microsoft.Win32.RegistryKey = LM.OpenSubKey(k2)
        OSArq = rk2.GetValue("PROCESSOR_ARCHITECTURE").ToString

        ' Only on 64-bit Windows can the user choose between the builds. For any other value both
        ' buttons are disabled and OS stays "32".
        If OSArq = "AMD64" Then
            OSArq = "64 bits"
            OS = "64"
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
        Else
            OSArq = "32 bits"
            OS = "32"
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False
        End If

        Sistema = NomSO & " " & OSArq
    End Sub

#Region "Timer actualizar IP"
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        milisegundo2 = milisegundo2 + 1
        If milisegundo2 = 10 Then
            milisegundo2 = 0
            segundo2 = segundo2 + 1
            Vtiempo2 = Vtiempo2 + 1
            If segundo2 = 60 Then
                segundo2 = 0
                minuto2 = minuto2 + 1
                If minuto2 = 60 Then
                    minuto2 = 0
                    hora2 = hora2 + 1

                End If
            End If
        End If
        'El mostrar tiempo se llama aquí, para poder mostrar milésimas de segundo
        mostrarTiempo2()
    End Sub

    Sub mostrarTiempo2()
        If Vtiempo2 = TiempoMax2 Then
            Timer2.Enabled = False ' Desactiva el control
            'Comprobar el estado del servicio
            comprobarEstadoServicio1()
            'Habilitar botones para que se puedan utilizar de nuevo
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
            GroupBox4.Enabled = True
            GroupBox5.Enabled = True
            Msg = "Configuración de Red Actualizada"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
        End If
    End Sub
#End Region

    Private Sub Label18_Click(sender As Object, e As EventArgs)
        'Cambiar Ip
        'Seleccionando que si cambiar la IP
        Msg = "¿Seguro que cambiar la configuración de red del equipo?"
        Style = vbQuestion + vbYesNo
        Icon = vbQuestion
        Title = "Serialsrv Install: " & FileVersion
        Response = MsgBox(Msg, Style, Title)
        If Response = vbYes Then
            RevisarIP3()
        End If

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs)
        'Salir del programa
        'Eliminar fichero hdlinki.pic si es que existe
        If File.Exists(".\hdlinki.pic") = True Then
            My.Computer.FileSystem.DeleteFile(".\hdlinki.pic")
        End If
        Application.Exit()
    End Sub


    Private Sub Button6_Click(sender As Object, e As EventArgs)
        'Cambiar Ip
        'Seleccionando que si cambiar la IP
        Msg = "¿Seguro que cambiar la configuración de red del equipo?"
        Style = vbQuestion + vbYesNo
        Icon = vbQuestion
        Title = "Serialsrv Install: " & FileVersion
        Response = MsgBox(Msg, Style, Title)
        If Response = vbYes Then
            RevisarIP3()
        End If
    End Sub
#Region "Timer Instalando Servicio"
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        milisegundo3 = milisegundo3 + 1
        If milisegundo3 = 10 Then
            milisegundo3 = 0
            segundo3 = segundo3 + 1
            Vtiempo3 = Vtiempo3 + 1
            If segundo3 = 60 Then
                segundo3 = 0
                minuto3 = minuto3 + 1
                If minuto3 = 60 Then
                    minuto3 = 0
                    hora3 = hora3 + 1
                End If
            End If
        End If
        'El mostrar tiempo se llama aquí, para poder mostrar milésimas de segundo
        mostrarTiempo3()
    End Sub

    ''' <summary>
    ''' Runs the post-install steps once Timer3 has counted TiempoMax3 seconds.
    ''' </summary>
    Sub mostrarTiempo3()
        If Vtiempo3 = TiempoMax3 Then
            ' The timer must be disabled first. MsgBox below runs its own message loop, and an
            ' enabled timer would keep ticking and enter this method again while the dialog is
            ' open. Vtiempo3 is reset for the next install.
            Timer3.Enabled = False ' Desactiva el control
            hora3 = 0
            minuto3 = 0
            milisegundo3 = 0
            Vtiempo3 = 0
            'Comprobar el estado del servicio
            comprobarEstadoServicio1()
            ' The files are written only after the user closes this dialog.
            Msg = "Servicio instalado y iniciado"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            'Llamar al procedimiento serialsrv.ini al directorio con el programa
            GrabarFicheroSerialsrv()
            'Grabar fichero serialsrvinfo.ini
            GrabarFicheroInfoHdd()
        End If
    End Sub
    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        milisegundo4 = milisegundo4 + 1
        If milisegundo4 = 10 Then
            milisegundo4 = 0
            segundo4 = segundo4 + 1
            Vtiempo4 = Vtiempo4 + 1
            If segundo4 = 60 Then
                segundo4 = 0
                minuto4 = minuto4 + 1
                If minuto4 = 60 Then
                    minuto4 = 0
                    hora4 = hora4 + 1
                End If
            End If
        End If
        'El mostrar tiempo se llama aquí, para poder mostrar milésimas de segundo
        MostrarTiempo4()
    End Sub

    ''' <summary>
    ''' Same order as mostrarTiempo3. No info file is written for an install that leaves the service
    ''' stopped.
    ''' </summary>
    Sub MostrarTiempo4()
        If Vtiempo4 = TiempoMax4 Then
            Timer4.Enabled = False ' Desactiva el control
            hora4 = 0
            minuto4 = 0
            milisegundo4 = 0
            Vtiempo4 = 0
            'Comprobar el estado del servicio
            comprobarEstadoServicio1()
            'Enviar mensaje que se ha instalado el servicio
            Msg = "Servicio instalado"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
            'Llamar al procedimiento serialsrv.ini al directorio con el programa
            GrabarFicheroSerialsrv()
        End If
    End Sub
#End Region

    'Para copiar información al portapapeles
    Public Sub RellenarListBox3()
        'Limpiar la lista
        ListBox3.Items.Clear()
        IpRed = IPLan
        ' ListBox3 is hidden. It only collects the lines that are joined below.
        ListBox3.Items.Add("Equipo Servidor")
        ListBox3.Items.Add("Fecha de instalación/activación Senior: " & FechaInstalacion)
        ListBox3.Items.Add("Nombre del Equipo: " & NEquipo)
        ListBox3.Items.Add("Sistema operativo: " & Sistema)
        ' Optional lines are added only when their value is not empty.
        If NombreRed <> "" Then
            ListBox3.Items.Add("Tipo conexión red: " & NombreRed)
        Else
        End If
        ListBox3.Items.Add("IP: " & IpRed)
        ListBox3.Items.Add("Puerto: " & Puerto)
        If PuertaERed <> "" Then
            ListBox3.Items.Add("Puerta de Enlace: " & PuertaERed)
        Else
        End If

        ListBox3.Items.Add("Instalado en la unidad de disco: " & UDisco)
        ListBox3.Items.Add("Número de serie de la unidad de disco: " & NumeroSerieDisco)
        If ListBox3.Items.Count > 0 Then
            ' The lines are joined with Environment.NewLine, i.e. CR LF on Windows.
            Dim datos As String = String.Join(Environment.NewLine, ListBox3.Items.Cast(Of Object)().[Select](Function(x) x.ToString()))
            Clipboard.SetText(datos)
            Msg = "Datos exportados al Portatpapeles"
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
        Else
            Msg = "No hay datos para exportar al Portatpapeles"
            'muestra un Msgbox con un mensaje de error
            Style = vbExclamation
            Icon = vbExclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)
        End If

    End Sub

    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        'Llamar procedimiento para llenar el listbox3 con la configuración de serialsrv y el equipo
        RellenarListBox3()
    End Sub

End Class
