Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms

' The program's forms and settings are shared, so the tests of a class run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The integration jobs from the program's own start: an oven added through Add Controller against the controller
' stand-in, a supervisor made in Security and logged in (once for the class), then each job through the program's
' menus and buttons.
Public Class IntegrationsTests
    Private Shared ReadOnly User As New Person()
    Private Shared Oven As ControllerStandIn.ModbusController
    Private Shared Main As MainStartup
    Private Const Address As String = "127.0.0.85"

    ' The network view with the oven's panel loaded and the supervisor logged in.
    Private Shared Function Started() As MainStartup
        If Main Is Nothing Then
            ' The start from an empty data folder.
            Dim data = Path.GetDirectoryName(Person.SettingsFolder)
            If Directory.Exists(data) Then
                For Each folder In Directory.GetDirectories(data)
                    Directory.Delete(folder, True)
                Next
            End If
            Oven = Person.StandIn(Address)
            Main = User.Start()
            ' Add New WELVIMEX Online, the address typed once the form has looked for this PC's addresses.
            Person.Choose(Main, "AddWELVIMEXMenuItem")
            Person.Pump(8)
            Dim add = Person.Forms(Of Setup)("Setup")
            User.Typed.Enqueue(Address)
            Person.C(Of Button)(add, "IPaddressBtn").PerformClick()
            Person.C(Of TextBox)(add, "NameTxtBx").Text = "Oven A"
            Person.C(Of Button)(add, "ExitButton").PerformClick()
            Person.Pump(3)
            User.AddUser("Sue Visor", "sue", "Oven#2026", "Supervisor")
            ' Edit Communications with the same address puts the slot on Ethernet.
            Person.Choose(Main, "CommsMenuItem")
            User.Typed.Enqueue(Address)
            Person.C(Of Button)(Person.Forms(Of Comms)("Comms"), "IPaddressBtn").PerformClick()
            Person.C(Of Button)(Person.Forms(Of Comms)("Comms"), "ExitButton").PerformClick()
            Person.Pump(2)
            Dim tabs = Person.C(Of TabControl)(Main, "MainTab")
            tabs.SelectedIndex = 1
            Person.Pump(3)
            tabs.SelectedIndex = 0
            User.LogIn("sue", "Oven#2026")
            Person.Pump(1)
        End If
        Return Main
    End Function

    ' A small SMTP server on this machine: each message's data is kept.
    Private Class MailServer
        Implements IDisposable
        Public ReadOnly Mails As New ConcurrentQueue(Of String)
        Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 0)

        Public Sub New()
            Listener.Start()
            Task.Run(Sub()
                         Try
                             Do
                                 Using client = Listener.AcceptTcpClient(), stream = client.GetStream(),
                                       reader As New StreamReader(stream), writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                                     writer.WriteLine("220 localhost")
                                     Dim mail As String = Nothing
                                     Do
                                         Dim line = reader.ReadLine()
                                         If line Is Nothing Then Exit Do
                                         If mail IsNot Nothing Then
                                             If line = "." Then Mails.Enqueue(mail) : mail = Nothing : writer.WriteLine("250 OK") Else mail &= line & vbLf
                                         ElseIf line.StartsWith("DATA") Then
                                             mail = "" : writer.WriteLine("354 Go on")
                                         ElseIf line.StartsWith("QUIT") Then
                                             writer.WriteLine("221 Bye") : Exit Do
                                         Else
                                             writer.WriteLine(If(line.StartsWith("EHLO"), "250 localhost", "250 OK"))
                                         End If
                                     Loop
                                 End Using
                             Loop
                         Catch ex As Exception
                         End Try
                     End Sub)
        End Sub

        Public ReadOnly Property Port As Integer
            Get
                Return CType(Listener.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Listener.Stop()
        End Sub
    End Class

    ' Job 1: Email/SMS Notifications turns alarm and end-of-profile e-mail on (kept in the settings file); an alarm
    ' raised on the controller and the end of its profile each send their text to the SMTP server set there.
    <Fact>
    Public Sub AlarmAndProfileEndNoticesAreMailed()
        Dim main = Started()
        Using smtp As New MailServer()
            Person.Choose(main, "EmailMenuItem")
            Dim settings = Person.Forms(Of Email1)("Email1")
            Person.C(Of TextBox)(settings, "ServerSmtpTxtBx").Text = "127.0.0.1"
            Person.C(Of TextBox)(settings, "PortTxBx").Text = smtp.Port.ToString()
            Person.C(Of TextBox)(settings, "ServerEmailAddrTxtBx").Text = "oven@localhost"
            Person.C(Of TextBox)(settings, "ToAddrTxtBx").Text = "shift@localhost"
            Person.C(Of CheckBox)(settings, "EmailAlarmCkBx").Checked = True
            Person.C(Of CheckBox)(settings, "EmailProfileCkBx").Checked = True
            Person.C(Of Button)(settings, "ReturnBtn").PerformClick()
            Dim saved = File.ReadAllText(Path.Combine(Person.SettingsFolder, "SettingsF4TM.XML"))
            Assert.Contains("<EmailAlarm>true</EmailAlarm>", saved)
            Assert.Contains("<EmailProfile>true</EmailProfile>", saved)
            Assert.Contains("<SMSAlarm>false</SMSAlarm>", saved)

            Oven.Register(1, 1556) = 7 ' alarm 3: high process
            Assert.True(Person.WaitFor(Function() smtp.Mails.Any(Function(m) m.Contains("Alarm Status:")), 30), String.Join("|", User.Said))
            Assert.Contains("= High Process", smtp.Mails.First(Function(m) m.Contains("Alarm Status:")))

            Oven.Register(1, 16568) = 149 ' running
            Assert.True(Person.WaitFor(Function() CStr(Person.C(Of DataGridView)(main, "DataGridView1").Rows(0).Cells("ProfileStatus").Value) = "Running", 20))
            Oven.Register(1, 16568) = 252 ' completed
            Assert.True(Person.WaitFor(Function() smtp.Mails.Any(Function(m) m.Contains("Has Completed")), 30), String.Join("|", User.Said))
            Assert.Contains("Oven A Profile:", smtp.Mails.First(Function(m) m.Contains("Has Completed")))
            Assert.Contains(User.Said, Function(m) m.Contains("Email for End of Profile Event Sent Successfully"))
        End Using
    End Sub

    ' Settings > Servers... keeps mail server profiles: a saved profile comes back with its sender and password, and
    ' choosing one shows its own values.
    <Fact>
    Public Sub MailServerProfilesComeBackAsSaved()
        Dim main = Started()
        Person.Choose(main, "EmailMenuItem")
        Dim settings = Person.Forms(Of Email1)("Email1")
        Dim servers As Emailaddr = Nothing
        For Each server In {"Plant", "Office"}
            settings.BeginInvoke(Sub()
                                     servers = Application.OpenForms.OfType(Of Emailaddr)().First()
                                     Person.C(Of Button)(servers, "CreateServerBtn").PerformClick()
                                     Person.C(Of ComboBox)(servers, "cbocontacts").Text = server
                                     Person.C(Of TextBox)(servers, "Smtp").Text = "127.0.0." & If(server = "Plant", "2", "3")
                                     Person.C(Of TextBox)(servers, "email").Text = server & "@localhost"
                                     Person.C(Of TextBox)(servers, "PasswordTxBx").Text = server & "#pw"
                                     Person.C(Of TextBox)(servers, "PortTxBx").Text = "25"
                                     Person.C(Of Button)(servers, "btn_save").PerformClick()
                                     Person.C(Of Button)(servers, "Btn_load").PerformClick()
                                 End Sub)
            Person.C(Of Button)(settings, "ServersBtn").PerformClick()
        Next
        Assert.Equal("Office@localhost", Person.C(Of TextBox)(settings, "ServerEmailAddrTxtBx").Text)
        settings.BeginInvoke(Sub()
                                 servers = Application.OpenForms.OfType(Of Emailaddr)().First()
                                 Dim list = Person.C(Of ComboBox)(servers, "cbocontacts")
                                 list.SelectedItem = "Office"
                                 list.SelectedItem = "Plant"
                                 Person.C(Of Button)(servers, "Btn_load").PerformClick()
                             End Sub)
        Person.C(Of Button)(settings, "ServersBtn").PerformClick()
        Assert.Equal("127.0.0.2", Person.C(Of TextBox)(settings, "ServerSmtpTxtBx").Text)
        Assert.Equal("Plant@localhost", Person.C(Of TextBox)(settings, "ServerEmailAddrTxtBx").Text)
        Assert.Equal("Plant#pw", Person.C(Of TextBox)(settings, "ServerPWTxtBx").Text)
        Person.C(Of Button)(settings, "ReturnBtn").PerformClick()
    End Sub

    Private Shared Function Fetch(url As String) As String
        Using client As New WebClient()
            Dim page = client.DownloadStringTaskAsync(url)
            Person.WaitFor(Function() page.IsCompleted, 30)
            Return page.Result
        End Using
    End Function

    ' Job 2: the Web Server dialog moves the pages to the port typed there; / lists the controllers and /data their
    ' process values.
    <Fact>
    Public Sub WebPagesListTheControllersAndTheirValuesOnThePortSet()
        Dim main = Started()
        Person.Choose(main, "WebServerMenuItem")
        Dim dialog = Person.Forms(Of WebServer)("WebServer")
        Person.C(Of TextBox)(dialog, "PortTxBx").Text = "50123"
        Person.C(Of Button)(dialog, "ExitButton").PerformClick()
        Dim controllers = Fetch("http://localhost:50123/")
        Assert.Contains("<td>Oven A</td>", controllers)
        Assert.Contains("<td>" & Address & "</td>", controllers)
        Dim values = Fetch("http://localhost:50123/data")
        Assert.Matches("<tr><td>Oven A</td>(<td>[^<]*</td>)*<td>[^<]+=[^<]*</td>", values)
    End Sub

    ' Job 3: Remote PC connects to the broker on this machine; the names are published, a loop mode set in the Static
    ' Setpoint window is published and written, and a remote start reaches the oven's panel.
    <Fact>
    Public Sub RemotePcPublishesNamesAndModesAndTakesCommands()
        Dim main = Started()
        Person.Choose(main, "RemotePCMenuItem")
        Dim setup = Person.Forms(Of MqttSetup)("MqttSetup")
        Person.C(Of TextBox)(setup, "ServerTxBx").Text = "127.0.0.1"
        Person.C(Of TextBox)(setup, "PortTxBx").Text = "1883"
        Person.C(Of Button)(setup, "ReturnBtn").PerformClick()
        Person.Choose(main, "RemotePCMenuItem")
        setup = Person.Forms(Of MqttSetup)("MqttSetup")
        Person.C(Of Button)(setup, "TestBtn").PerformClick()
        Assert.Contains(User.Said, Function(m) m.Contains("Client is connected to server!"))

        ' A remote PC on the same broker.
        Dim remote = New MQTTnet.MqttFactory().CreateMqttClient()
        Dim heard As New ConcurrentQueue(Of String)
        remote.UseApplicationMessageReceivedHandler(Sub(e) heard.Enqueue(e.ApplicationMessage.Topic & "=" & Text.Encoding.UTF8.GetString(e.ApplicationMessage.Payload)))
        remote.ConnectAsync(New MQTTnet.Client.Options.MqttClientOptionsBuilder().WithTcpServer("127.0.0.1", 1883).WithClientId("remote" & Guid.NewGuid().ToString("N")).Build()).Wait()
        remote.SubscribeAsync("WELVIMEX/#").Wait()
        Assert.True(Person.WaitFor(Function() heard.Contains("WELVIMEX/C1/NM=Oven A")), String.Join("|", heard))

        Dim panel = MainStartup.ControlMain1
        Person.Choose(panel, "ControlMenuItem")
        Dim control = Application.OpenForms.OfType(Of Control1)().First()
        Person.C(Of Button)(control, "Auto1Btn").PerformClick()
        Assert.True(Person.WaitFor(Function() heard.Contains("WELVIMEX/C1/CMode1=Auto")), String.Join("|", heard))
        Assert.Equal(10US, Oven.Register(1, 2730))
        control.Close()

        remote.PublishAsync(New MQTTnet.MqttApplicationMessageBuilder().WithTopic("WELVIMEX/C1/Start").WithPayload("True").WithAtLeastOnceQoS().Build()).Wait()
        Assert.True(Person.WaitFor(Function() panel.RunState = 1))
        remote.DisconnectAsync().Wait()
    End Sub

    ' Job 4: Setup Data Logging's "FTP data file after profile completes" opens FTP Login, whose site, user, password
    ' and port are kept in the settings file for the upload at the profile's end.
    <Fact>
    Public Sub FtpBoxOpensFtpLoginAndItsSettingsAreKept()
        Dim main = Started()
        Dim panel = MainStartup.ControlMain1
        panel.BeginInvoke(Sub()
                              Dim dialog = Application.OpenForms.OfType(Of DataLoggingConfigurationDialog)().First()
                              Dim box = Person.C(Of CheckBox)(dialog, "chkFTPAfterProfile")
                              box.Checked = Not box.Checked
                              If Not box.Checked Then box.Checked = True
                              Dim login = Application.OpenForms.OfType(Of FTPLogin)().First()
                              Person.C(Of TextBox)(login, "FTPSiteTxBx").Text = "ftp://127.0.0.1"
                              Person.C(Of TextBox)(login, "FTPUserNameTxBx").Text = "oven"
                              Person.C(Of TextBox)(login, "FTPPasswordTxBx").Text = "kiln"
                              Person.C(Of TextBox)(login, "PortTxBx").Text = "2121"
                              Person.C(Of Button)(login, "ReturnBtn").PerformClick()
                              dialog.DialogResult = DialogResult.OK
                          End Sub)
        Person.Choose(panel, "SetupDataLoggingMenuItem")
        Dim saved = File.ReadAllText(Path.Combine(Person.SettingsFolder, "SettingsF4TM.XML"))
        Assert.Contains("<FTPSite>ftp://127.0.0.1</FTPSite>", saved)
        Assert.Contains("<FTPPort>2121</FTPPort>", saved)
        Assert.True(panel.DataLogSettingsTemp.FTPChkBx)
    End Sub

    ' Job 5: Dark Mode recolours the open windows and turns back; System Information shows this PC's memory.
    <Fact>
    Public Sub DarkModeAndSystemInformation()
        Dim main = Started()
        Dim theme = Person.C(Of Button)(main, "btnToggleTheme")
        Dim wasDark = ThemeManager.IsDarkMode, colour = main.BackColor
        theme.PerformClick()
        Assert.NotEqual(wasDark, ThemeManager.IsDarkMode)
        Assert.Equal(If(wasDark, "🌙 Dark Mode", "☀️ Light Mode"), theme.Text)
        Assert.NotEqual(colour, main.BackColor)
        theme.PerformClick()
        Assert.Equal(wasDark, ThemeManager.IsDarkMode)
        Assert.Equal(colour, main.BackColor)

        Person.Choose(main, "SystemInformationMenuItem")
        Dim info = Application.OpenForms.OfType(Of PCDiagnostics)().First()
        Dim memory = Person.C(Of Label)(info, "TotalPhLbl")
        Assert.True(Person.WaitFor(Function() memory.Text <> "XXX"))
        Assert.Matches("^[0-9.,]+ (MB|GB)$", memory.Text)
        info.Close()
    End Sub
End Class
