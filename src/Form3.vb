Imports System.IO.File
Imports System.Text
Imports System.Management

Public Class Form3

    ''' <summary>
    ''' Timer1_Tick counts these as a clock in which ten ticks make one "second".
    ''' </summary>
    Dim hora As Integer = 0 ' Variable entera para las horas
    Dim minuto As Integer = 0 ' Variable entera para los minutos
    Dim segundo As Integer = 0 ' Variable entera para los segundos
    Dim milisegundo As Integer = 0 ' Variable entera para los milisegundos

    ''' <summary>
    ''' Number of counted "seconds" to wait before mostrarTiempo runs the checks. With 1, the checks
    ''' run after the tenth tick of Timer1.
    ''' </summary>
    Dim TiempoMax As Integer = 1
    Dim Vtiempo As Integer = 0

    Private mLocation As String
    Private Msg, Style, Title, Response, Icon
    Private Direccion As String
    Private ipExterna As String
    Private ipObjetivo As String
    Private GrupoTObjetivo As String
    Private VerIp As String
    Private UrlE As String
    Private IpeE As String
    Private GrtE As String
    Private RutaFisica As String
    Private rutaEjecutable As String = Application.ExecutablePath
    ''' <summary>
    ''' Environment.UserName is used as the profile folder name under C:\Users.
    ''' </summary>
    Private RutaTemp As String = "C:\Users\" + Environment.UserName + "\AppData\Local\Temp\"
    ''' <summary>
    ''' Field initializers run in declaration order when the form is created, so both WMI queries
    ''' run before Form3_Load.
    ''' </summary>
    Private computerName As String = GetComputerName()
    Private workgroupName As String = GetWorkgroupName(computerName)


    ''' <summary>
    ''' Encriptar and Desencriptar share this provider and reset its key and mode on every call.
    ''' </summary>
    Private des As New System.Security.Cryptography.AesCryptoServiceProvider
    Private hashmd5 As New System.Security.Cryptography.MD5CryptoServiceProvider
    Private myKey As String = "CLAVE_PLACEHOLDER"


    ''' <summary>
    ''' Downloads the whole response body from strURL as one string. Network or HTTP errors from
    ''' OpenRead are not caught here, so they reach the caller.
    ''' </summary>
    Public Function OpenURL(strURL As String) As String

        Dim client As New System.Net.WebClient
        Dim stream As System.IO.Stream = client.OpenRead(strURL)
        Dim reader As New System.IO.StreamReader(stream)

        Dim Str_Version As String = reader.ReadToEnd()

        stream.Close()
        reader.Close()

        Return Str_Version
    End Function
    Private ReadOnly Property FileVersion() As String
        Get
            ' mLocation must be set first. Form3_Load assigns it before it reads this property.
            Return FileVersionInfo.GetVersionInfo(mLocation).FileVersion
        End Get
    End Property

    ''' <summary>
    ''' Blank or whitespace-only input returns "". Otherwise the key is the 16-byte MD5 of myKey, so
    ''' this is AES-128 in ECB mode, and the ciphertext is returned as Base64.
    ''' </summary>
    Private Function Encriptar(texto As String) As String
        If (Trim(texto) = "") Then
            Encriptar = ""
        Else

            des.Key = hashmd5.ComputeHash((New System.Text.UTF8Encoding).GetBytes(myKey))
            des.Mode = System.Security.Cryptography.CipherMode.ECB
            Dim encrypt As System.Security.Cryptography.ICryptoTransform = des.CreateEncryptor()
            Dim buff() As Byte = UTF8Encoding.UTF8.GetBytes(texto)

            Encriptar = Convert.ToBase64String(encrypt.TransformFinalBlock(buff, 0, buff.Length))
        End If
    End Function

    ''' <summary>
    ''' Reverses Encriptar with the same MD5-derived key and ECB mode. Input that is not valid
    ''' Base64 makes Convert.FromBase64String throw.
    ''' </summary>
    Private Function Desencriptar(texto As String) As String
        If (Trim(texto) = "") Then
            Desencriptar = ""
        Else

            des.Key = hashmd5.ComputeHash((New System.Text.UTF8Encoding).GetBytes(myKey))
            des.Mode = System.Security.Cryptography.CipherMode.ECB
            Dim desencrypta As System.Security.Cryptography.ICryptoTransform = des.CreateDecryptor()
            Dim buff() As Byte = Convert.FromBase64String(texto)
            Desencriptar = UTF8Encoding.UTF8.GetString(desencrypta.TransformFinalBlock(buff, 0, buff.Length))
        End If
    End Function

    Private Sub Encriptar()
        UrlE = Encriptar("".Trim)
        IpeE = Encriptar("".Trim)
        GrtE = Encriptar("".Trim)
    End Sub

    ''' <summary>
    ''' Fills Direccion, ipObjetivo and GrupoTObjetivo from the Base64 fields. It must run after
    ''' Form3_Load sets UrlE, IpeE and GrtE, and before ComprobarIpExterna reads Direccion.
    ''' </summary>
    Private Sub Desencriptar()
        Direccion = Desencriptar(UrlE.Trim)
        ipObjetivo = Desencriptar(IpeE.Trim)
        GrupoTObjetivo = Desencriptar(GrtE.Trim)
    End Sub

    Private Function GetComputerName() As String
        ' Returns the Name of the first Win32_ComputerSystem instance, or String.Empty if the
        ' query yields none.
        Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")
        Dim collection As ManagementObjectCollection = searcher.Get()

        For Each item As ManagementObject In collection
            Return item("Name").ToString()
        Next

        Return String.Empty
    End Function

    Private Function GetWorkgroupName(computerName As String) As String
        Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")
        Dim collection As ManagementObjectCollection = searcher.Get()

        For Each item As ManagementObject In collection
            ' Win32_ComputerSystem.Domain holds the workgroup name on a workgroup machine, or the
            ' domain name on a domain member. This is the value mostrarTiempo compares with
            ' GrupoTObjetivo.
            Return item("Domain").ToString()
        Next

        Return String.Empty
    End Function
    Public Sub New()
        InitializeComponent()


        ' One fade step runs every 20 ms. At 0.05 per step, a full fade from 0 to 1, or from 1 to
        ' 0, takes 20 ticks, which is about 400 ms.
        _timer = New Timer()
        AddHandler _timer.Tick, AddressOf TimerTick
        _timer.Interval = 20
    End Sub

    ''' <summary>
    ''' These fields are Shared, so every Form3 instance uses the same target and the same timer.
    ''' </summary>
    Private Shared _targetOpacity As Double
    Private Shared _opacityStep As Double = 0.05
    Private Shared _timer As Timer

    Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs)
        If Me.Opacity < _targetOpacity Then
            Me.Opacity += _opacityStep
            ' Opacity is clamped to the exact target and the timer stops, so repeated steps cannot
            ' overshoot the target.
            If Me.Opacity >= _targetOpacity Then
                _timer.Stop()
                Me.Opacity = _targetOpacity
            End If
        ElseIf Me.Opacity > _targetOpacity Then
            Me.Opacity -= _opacityStep
            If Me.Opacity <= _targetOpacity Then
                _timer.Stop()
                Me.Opacity = _targetOpacity
            End If
        End If
    End Sub

    Public Sub Desvanecer()
        _targetOpacity = 0
        _timer.Start()
    End Sub

    Public Sub Aparecer()
        _targetOpacity = 1
        _timer.Start()
    End Sub

    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", _
     SetLastError:=True, CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Private Shared Function SetWindowRgn(ByVal hWnd As System.IntPtr _
        , ByVal hRgn As System.IntPtr _
        , ByVal bRedraw As Boolean) As Integer
    End Function

    <System.Runtime.InteropServices.DllImportAttribute("gdi32.dll", _
    SetLastError:=True, CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Private Shared Function CreateRoundRectRgn(ByVal x1 As Integer _
        , ByVal y1 As Integer _
        , ByVal x2 As Integer _
        , ByVal y2 As Integer _
        , ByVal w As Integer _
        , ByVal h As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Builds a rounded rectangle the size of the form, with corner ellipses radio pixels wide and
    ''' high, and sets it as the window region. bRedraw True repaints the window at once.
    ''' </summary>
    Private Sub Redondear_Formulario(ByVal formulario As Form, ByVal radio As Integer)
        Dim hRgn As System.IntPtr = Me.CreateRoundRectRgn(0, 0 _
                            , formulario.Width, formulario.Height _
                            , radio, radio)
        Me.SetWindowRgn(formulario.Handle, hRgn, True)
    End Sub

#Region "MOVERFORMULARIO"
    Private Declare Function ReleaseCapture Lib "user32" () As Boolean
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Const WM_SYSCOMMAND As Integer = &H112
    ''' <summary>
    ''' &amp;HF012 is SC_MOVE plus 2. Sending it makes Windows start a drag move as if the title bar
    ''' had been grabbed.
    ''' </summary>
    Private Const SC_MOVE As Integer = &HF012
    Private Sub Form3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Mouse capture is released first so that the system move loop can take the mouse.
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, SC_MOVE, 0)
    End Sub
#End Region
    ''' <summary>
    ''' Rounds and fades in the form, sets the title from the file version, and loads the Base64
    ''' values. It then starts Timer1 unless the program runs from a network path.
    ''' </summary>
    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Redondear_Formulario(Me, 20)

        Me.Aparecer()

        mLocation = System.Reflection.Assembly.GetExecutingAssembly().Location
        Me.Text = "Serialsrv Install versión: " & FileVersion

        UrlE = "e2KBR9DrXlu3ZrxaDy/C81234XhGElPGUJRptXTJKtY="
        IpeE = "8rMkuIGdJXlHSUtQI6owIg=="
        GrtE = "R0H6q3+g0YbVKtpkI22OkA=="


        ' A path that starts with "\\" is a UNC network path, for example \\server\share\app.exe,
        ' rather than a drive path such as C:\.
        RutaFisica = rutaEjecutable.Substring(0, 2)

        If RutaFisica = "\\" Then

            Msg = "El programa no se puede ejecutar en ruta vnc"
            Style = MsgBoxStyle.Exclamation
            Icon = MsgBoxStyle.Exclamation
            Title = Me.Text
            Response = MsgBox(Msg, Style, Title)

            ' Timer1 is not started on this branch, so the checks never run.
            Application.Exit()


        Else

            Timer1.Enabled = True


        End If

    End Sub

    ''' <summary>
    ''' Without connectivity, control goes straight to Form2. With connectivity, the external IP
    ''' check decides between Form1 and Form2.
    ''' </summary>
    Public Sub ComprobarConexion()

        If HayConexionInternet() Then

            Me.ComprobarIpExterna()

        Else

            Me.Visible = False
            Me.PictureBox1.Visible = False
            Me.Desvanecer()
            Form2.Show()
            Form2.Focus()

        End If

    End Sub

    Public Sub ComprobarIpExterna()

        ' Direccion must already hold the decrypted address. The response is trimmed so that a
        ' trailing newline does not spoil the comparison.
        VerIp = OpenURL(Direccion)
        ipExterna = VerIp.Trim

        If ipExterna = ipObjetivo Then
            Me.Visible = False
            Me.PictureBox1.Visible = False
            Me.Label1.Visible = False
            Me.Desvanecer()
            Form1.Show()
            Form1.Focus()

        Else

            Me.Visible = False
            Me.PictureBox1.Visible = False
            Me.Label1.Visible = False
            Me.Desvanecer()
            Form2.Show()
            Form2.Focus()

        End If


    End Sub

    Private Function HayConexionInternet() As Boolean
        For Each iterador As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
            If iterador.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up Then
                Try
                    Dim entrada As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry("www.google.com")
                    If entrada IsNot Nothing Then
                        Return True
                    End If
                Catch ex As Exception
                End Try
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Closing this form ends the whole application. Hide, as used in mostrarTiempo, does not raise
    ''' FormClosing.
    ''' </summary>
    Private Sub Form3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Application.Exit()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        milisegundo += 1
        ' Ten ticks roll over into one "second" and one step of Vtiempo. Sixty seconds make a
        ' minute, and sixty minutes make an hour.
        If milisegundo = 10 Then
            milisegundo = 0
            segundo += 1
            Vtiempo += 1
            If segundo = 60 Then
                segundo = 0
                minuto += 1
                If minuto = 60 Then
                    minuto = 0
                    hora += 1
                End If
            End If
        End If
        mostrarTiempo()
    End Sub

    Private Sub mostrarTiempo()

        If Vtiempo = TiempoMax Then


            ' Timer1 is stopped before the checks, so the routing below runs only once per start
            ' of Timer1.
            Timer1.Enabled = False

            hora = 0 ' Inicializa las horas
            minuto = 0 ' Inicializa los minutos
            milisegundo = 0 ' Inicializa los milisegundos
            Vtiempo = 0

            Desencriptar()

            ' A workgroup match goes straight to Form1 without any network access. Any other
            ' workgroup falls through to the connectivity and IP checks.
            If workgroupName = GrupoTObjetivo Then

                Me.Visible = False
                Me.PictureBox1.Visible = False
                Me.Label1.Visible = False
                Me.Desvanecer()
                Me.Hide()
                Form1.Show()
                Form1.Focus()


            Else

                Me.ComprobarConexion()

            End If

        End If

    End Sub

End Class
