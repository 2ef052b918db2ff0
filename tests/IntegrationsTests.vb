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
            ' Profile 1 is named "Cure", the profile is idle and loop 1 reports Auto (the stand-in holds what is set).
            For i = 0 To 3
                Oven.Register(1, 16886 + i) = CUShort(AscW("Cure"(i)))
            Next
            Oven.Register(1, 16568) = 251
            For i = 0 To 3 ' profile 4, "Bake"
                Oven.Register(1, 17006 + i) = CUShort(AscW("Bake"(i)))
            Next
            Oven.Register(1, 4010) = 10
            Oven.Register(1, 4012) = 10
            Main = User.Start()
            User.AddWelvimex(Address, "Oven A")
            User.AddUser("Sue Visor", "sue", "Oven#2026", "Supervisor")
            ' The oven's tab chosen, so its panel polls, then the network view again.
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

            For n = 0 To 7
                Oven.Register(1, 1356 + 100 * n) = 61 ' alarms 1-8: safe
            Next
            Oven.Register(1, 1556) = 7 ' alarm 3: high process
            Assert.True(Person.WaitFor(Function() smtp.Mails.Any(Function(m) m.Contains("Alarm Status:")), 30), String.Join("|", User.Said))
            Assert.Contains("= High Process", smtp.Mails.First(Function(m) m.Contains("Alarm Status:")))
            ' Safe again, the oven's alarm mark clears, so the next alarm is mailed too.
            Oven.Register(1, 1556) = 61
            Assert.True(Person.WaitFor(Function() CStr(Person.C(Of DataGridView)(main, "DataGridView1").Rows(0).Cells("AlarmState").Value) = "Safe", 20))
            Oven.Register(1, 1556) = 7
            Assert.True(Person.WaitFor(Function() smtp.Mails.Where(Function(m) m.Contains("= High Process")).Count() > 1, 30), String.Join("|", User.Said))

            Oven.Register(1, 16568) = 149 ' running
            Assert.True(Person.WaitFor(Function() CStr(Person.C(Of DataGridView)(main, "DataGridView1").Rows(0).Cells("ProfileStatus").Value) = "Running", 20))
            Oven.Register(1, 16568) = 252 ' completed
            Assert.True(Person.WaitFor(Function() smtp.Mails.Any(Function(m) m.Contains("Has Completed")), 30), String.Join("|", User.Said))
            Assert.Contains("Oven A Profile:", smtp.Mails.First(Function(m) m.Contains("Has Completed")))
            Assert.Contains(User.Said, Function(m) m.Contains("Email for End of Profile Event Sent Successfully"))
        End Using
    End Sub

    ' Settings > Servers... keeps mail server profiles: each saved profile, chosen again in the list and loaded, brings
    ' its own server, sender and password into the notice settings.
    <Fact>
    Public Sub MailServerProfilesComeBackAsSaved()
        Dim main = Started()
        Person.Choose(main, "EmailMenuItem")
        Dim settings = Person.Forms(Of Email1)("Email1")
        settings.BeginInvoke(Sub()
                                 Dim servers = Application.OpenForms.OfType(Of Emailaddr)().First()
                                 For Each server In {"Plant", "Office"}
                                     Person.C(Of Button)(servers, "CreateServerBtn").PerformClick()
                                     Person.C(Of TextBox)(servers, "ServerNameTxBx").Text = server
                                     Person.C(Of TextBox)(servers, "Smtp").Text = "127.0.0." & If(server = "Plant", "2", "3")
                                     Person.C(Of TextBox)(servers, "email").Text = server & "@localhost"
                                     Person.C(Of TextBox)(servers, "PasswordTxBx").Text = server & "#pw"
                                     Person.C(Of TextBox)(servers, "PortTxBx").Text = "25"
                                     Person.C(Of Button)(servers, "btn_save").PerformClick()
                                 Next
                                 servers.Close()
                             End Sub)
        Person.C(Of Button)(settings, "ServersBtn").PerformClick()
        ' Opened again: each server chosen in the list and loaded.
        For Each server In {"Plant", "Office", "Plant"}
            settings.BeginInvoke(Sub()
                                     Dim servers = Application.OpenForms.OfType(Of Emailaddr)().First()
                                     Person.C(Of ComboBox)(servers, "cbocontacts").SelectedItem = server
                                     Person.C(Of Button)(servers, "Btn_load").PerformClick()
                                     If Not servers.IsDisposed Then servers.Close()
                                 End Sub)
            Person.C(Of Button)(settings, "ServersBtn").PerformClick()
            Assert.Equal("127.0.0." & If(server = "Plant", "2", "3"), Person.C(Of TextBox)(settings, "ServerSmtpTxtBx").Text)
            Assert.Equal(server & "@localhost", Person.C(Of TextBox)(settings, "ServerEmailAddrTxtBx").Text)
            Assert.Equal(server & "#pw", Person.C(Of TextBox)(settings, "ServerPWTxtBx").Text)
        Next
        ' Deleted: it leaves the list at once.
        Dim left As String() = Nothing
        User.Answers.Enqueue(DialogResult.Yes)
        settings.BeginInvoke(Sub()
                                 Dim servers = Application.OpenForms.OfType(Of Emailaddr)().First()
                                 Dim list = Person.C(Of ComboBox)(servers, "cbocontacts")
                                 list.SelectedItem = "Plant"
                                 Person.C(Of Button)(servers, "Btn_del").PerformClick()
                                 left = list.Items.Cast(Of Object).Select(Function(x) CStr(x)).ToArray()
                                 servers.Close()
                             End Sub)
        Person.C(Of Button)(settings, "ServersBtn").PerformClick()
        Assert.DoesNotContain("Plant", left)
        Assert.Contains("Office", left)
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
    ' process values and setpoints, as the controller reads them.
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
        ' Loop 1 reads 151.5 (a float, low word first).
        Dim words = BitConverter.GetBytes(151.5F)
        Oven.Register(1, 4180) = BitConverter.ToUInt16(words, 0)
        Oven.Register(1, 4181) = BitConverter.ToUInt16(words, 2)
        Dim values As String = ""
        Assert.True(Person.WaitFor(Function()
                                       values = Fetch("http://localhost:50123/data")
                                       Return values.Contains("=151.5")
                                   End Function, 30), values)
        Assert.Matches("<tr><td>Oven A</td><td>[^<]+ SP=[^<]+</td><td>[^<]*</td><td>[^<]+=151\.5[^<]*</td>", values)
    End Sub

    ' A new user's web port (the Web Server dialog's 50001, never changed) is kept across a mail server profile saved
    ' in Settings > Servers... and a restart: the next start reads the settings saved (My.Settings read again).
    <Fact>
    Public Sub WebPortIsKeptAcrossAMailProfileSaveAndARestart()
        Dim main = Started()
        ' No settings saved yet, as for a new user (Mono keeps them in the local data folder under the tests' name).
        Dim saved = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ProfileUtility.Tests")
        If Directory.Exists(saved) Then Directory.Delete(saved, True)
        Dim settings = CType(GetType(MainStartup).Assembly.GetType("Profile.Utility.My.MySettings").GetProperty("Default").GetValue(Nothing), System.Configuration.ApplicationSettingsBase)
        settings.Reload()
        ' The Web Server dialog looked at (it reads the port, as the start does) and closed.
        Person.Choose(main, "WebServerMenuItem")
        Person.Forms(Of WebServer)("WebServer").Close()
        Person.Choose(main, "EmailMenuItem")
        Dim notices = Person.Forms(Of Email1)("Email1")
        notices.BeginInvoke(Sub()
                                Dim servers = Application.OpenForms.OfType(Of Emailaddr)().First()
                                Person.C(Of Button)(servers, "CreateServerBtn").PerformClick()
                                Person.C(Of TextBox)(servers, "ServerNameTxBx").Text = "Shift"
                                Person.C(Of TextBox)(servers, "Smtp").Text = "127.0.0.4"
                                Person.C(Of TextBox)(servers, "email").Text = "shift@localhost"
                                Person.C(Of TextBox)(servers, "PasswordTxBx").Text = "Shift#pw"
                                Person.C(Of TextBox)(servers, "PortTxBx").Text = "25"
                                Person.C(Of Button)(servers, "btn_save").PerformClick()
                                servers.Close()
                            End Sub)
        Person.C(Of Button)(notices, "ServersBtn").PerformClick()
        Person.C(Of Button)(notices, "ReturnBtn").PerformClick()
        settings.Reload() ' the restart
        Person.Choose(main, "WebServerMenuItem")
        Dim dialog = Person.Forms(Of WebServer)("WebServer")
        Assert.Equal("50001", Person.C(Of TextBox)(dialog, "PortTxBx").Text)
        Person.C(Of Button)(dialog, "ExitButton").PerformClick()
        Assert.Contains("<td>Oven A</td>", Fetch("http://localhost:50001/"))
    End Sub

    ' Job 3: Remote PC connects to the broker on this machine; the names and a loop's mode set in the Control window
    ' are published, and a remote mode, active profile, start, pause and stop reach the oven's panel and the controller.
    <Fact>
    Public Sub RemotePcPublishesNamesAndModesAndTakesStartAndStop()
        Dim main = Started()
        ' A remote PC on the same broker; a mode kept there from an earlier run is cleared first.
        Dim remote = New MQTTnet.MqttFactory().CreateMqttClient()
        Dim heard As New ConcurrentQueue(Of String)
        remote.UseApplicationMessageReceivedHandler(Sub(e) heard.Enqueue(e.ApplicationMessage.Topic & "=" & Text.Encoding.UTF8.GetString(e.ApplicationMessage.Payload)))
        remote.ConnectAsync(New MQTTnet.Client.Options.MqttClientOptionsBuilder().WithTcpServer("127.0.0.1", 1883).WithClientId("remote" & Guid.NewGuid().ToString("N")).Build()).Wait()
        remote.PublishAsync(New MQTTnet.MqttApplicationMessageBuilder().WithTopic("WELVIMEX/C1/CMode1").WithRetainFlag().Build()).Wait()
        Person.Choose(main, "RemotePCMenuItem")
        Dim setup = Person.Forms(Of MqttSetup)("MqttSetup")
        Person.C(Of TextBox)(setup, "ServerTxBx").Text = "127.0.0.1"
        Person.C(Of TextBox)(setup, "PortTxBx").Text = "1883"
        Person.C(Of Button)(setup, "ReturnBtn").PerformClick()
        Person.Choose(main, "RemotePCMenuItem")
        setup = Person.Forms(Of MqttSetup)("MqttSetup")
        Person.C(Of Button)(setup, "TestBtn").PerformClick()
        Assert.Contains(User.Said, Function(m) m.Contains("Client is connected to server!"))
        setup.Close()
        remote.SubscribeAsync("WELVIMEX/#").Wait()
        Assert.True(Person.WaitFor(Function() heard.Contains("WELVIMEX/C1/NM=Oven A")), String.Join("|", heard))

        ' Loop 1 set to Auto in the oven's Control window.
        Dim panel = MainStartup.ControlMain1
        Person.C(Of TabControl)(main, "MainTab").SelectedIndex = 1
        Person.Choose(panel, "ControlMenuItem")
        Dim control = Application.OpenForms.OfType(Of Control1)().First()
        Person.C(Of Button)(control, "Auto1Btn").PerformClick()
        Assert.Equal(10US, Oven.Register(1, 2730))
        Assert.True(Person.WaitFor(Function() heard.Contains("WELVIMEX/C1/CMode1=Auto")), String.Join("|", heard))
        Person.C(Of Button)(control, "ReturnBtn").PerformClick()

        ' From the remote PC: loop 1 to Off through the same window, profile 4 made active, then started, paused and
        ' stopped (the stop once the controller reports the run: the panel's own start shows Running before that).
        Dim send = Sub(topic As String, payload As String) remote.PublishAsync(New MQTTnet.MqttApplicationMessageBuilder().WithTopic("WELVIMEX/C1/" & topic).WithPayload(payload).WithAtLeastOnceQoS().Build()).Wait()
        send("CMode1", "Off")
        Assert.True(Person.WaitFor(Function() Oven.Register(1, 2730) = 62US, 20), "the remote mode reached no register")
        ' The operator's own choice passes over the next remote one (MainStartup.LocalProfileFlag): sent twice.
        Person.Pick(Person.C(Of ComboBox)(panel, "ProfileCmBx"), 0)
        send("PAct", "4#Bake")
        send("PAct", "4#Bake")
        Assert.True(Person.WaitFor(Function() Oven.Register(1, 16558) = 4US, 20), "the remote profile reached no register")
        Assert.Equal("4:Bake", Person.C(Of ComboBox)(panel, "ProfileCmBx").SelectedItem)
        send("Start", "True")
        Assert.True(Person.WaitFor(Function() Oven.Register(1, 16562) = 1782US, 20), "the remote start reached no register")
        Oven.Register(1, 16568) = 149 ' the controller runs it
        Assert.True(Person.WaitFor(Function() CStr(Person.C(Of DataGridView)(main, "DataGridView1").Rows(0).Cells("ProfileStatus").Value) = "Running", 60))
        send("Pause", "True") ' a question would be answered OK, not Yes, and nothing written
        Assert.True(Person.WaitFor(Function() Oven.Register(1, 16566) = 146US, 20), "the remote pause reached no register")
        send("Stop", "True")
        Assert.True(Person.WaitFor(Function() Oven.Register(1, 16566) = 148US, 20), "the remote stop reached no register")
        remote.DisconnectAsync().Wait()
        Person.C(Of TabControl)(main, "MainTab").SelectedIndex = 0
    End Sub

    ' A small active-mode FTP server on this machine: each stored file's name and bytes are kept.
    Private Class FtpServer
        Implements IDisposable
        Public ReadOnly Files As New ConcurrentQueue(Of KeyValuePair(Of String, String))
        Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 0)

        Public Sub New()
            Listener.Start()
            Task.Run(Sub()
                         Try
                             Do
                                 Using client = Listener.AcceptTcpClient(), stream = client.GetStream(),
                                       reader As New StreamReader(stream), writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                                     writer.WriteLine("220 localhost")
                                     Dim dataPort As IPEndPoint = Nothing
                                     Do
                                         Dim line = reader.ReadLine()
                                         If line Is Nothing Then Exit Do
                                         Dim verb = line.Split(" "c)(0).ToUpperInvariant()
                                         Select Case verb
                                             Case "USER" : writer.WriteLine("331 Password")
                                             Case "PASS" : writer.WriteLine("230 In")
                                             Case "PWD" : writer.WriteLine("257 ""/""")
                                             Case "CWD" : writer.WriteLine("250 OK")
                                             Case "PORT"
                                                 Dim n = line.Substring(5).Split(","c).Select(Function(x) CInt(x)).ToArray()
                                                 dataPort = New IPEndPoint(IPAddress.Parse(String.Join(".", n.Take(4))), n(4) * 256 + n(5))
                                                 writer.WriteLine("200 OK")
                                             Case "STOR"
                                                 writer.WriteLine("150 Go on")
                                                 Using data As New TcpClient()
                                                     data.Connect(dataPort)
                                                     Using received As New StreamReader(data.GetStream())
                                                         Files.Enqueue(New KeyValuePair(Of String, String)(line.Substring(5), received.ReadToEnd()))
                                                     End Using
                                                 End Using
                                                 writer.WriteLine("226 Stored")
                                             Case "QUIT" : writer.WriteLine("221 Bye") : Exit Do
                                             Case Else : writer.WriteLine("200 OK")
                                         End Select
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

    ' Job 4: Setup Data Logging's "FTP data file after profile completes" opens FTP Login, whose site, user, password
    ' and port are kept in the settings file; with the data logged during the profile, the profile's end uploads the
    ' finished log to that FTP server.
    <Fact>
    Public Sub ProfileEndUploadsItsLogToTheFtpSiteSet()
        Dim main = Started()
        Dim panel = MainStartup.ControlMain1
        Using ftp As New FtpServer()
            ' The profile left by an earlier test ends first (idle), before any upload is asked for.
            Person.C(Of TabControl)(main, "MainTab").SelectedIndex = 1
            Dim status = Person.C(Of Label)(panel, "ProfileStatusValue1")
            Oven.Register(1, 16568) = 251 ' idle
            Assert.True(Person.WaitFor(Function() status.Text = "Idle", 20), status.Text)
            panel.BeginInvoke(Sub()
                                  Dim dialog = Application.OpenForms.OfType(Of DataLoggingConfigurationDialog)().First()
                                  Person.C(Of Button)(dialog, "btnSelectAll").PerformClick()
                                  Person.C(Of CheckBox)(dialog, "chkLogOnPowerOn").Checked = True
                                  Person.C(Of CheckBox)(dialog, "chkLogDuringProfile").Checked = True
                                  Dim box = Person.C(Of CheckBox)(dialog, "chkFTPAfterProfile")
                                  box.Checked = Not box.Checked
                                  If Not box.Checked Then box.Checked = True
                                  Dim login = Application.OpenForms.OfType(Of FTPLogin)().First()
                                  Person.C(Of TextBox)(login, "FTPSiteTxBx").Text = "ftp://127.0.0.1"
                                  Person.C(Of TextBox)(login, "FTPUserNameTxBx").Text = "oven"
                                  Person.C(Of TextBox)(login, "FTPPasswordTxBx").Text = "kiln"
                                  Person.C(Of TextBox)(login, "PortTxBx").Text = ftp.Port.ToString()
                                  Person.C(Of Button)(login, "ReturnBtn").PerformClick()
                                  Person.C(Of Button)(dialog, "btnOK").PerformClick()
                              End Sub)
            Person.Choose(panel, "SetupDataLoggingMenuItem")
            Dim saved = File.ReadAllText(Path.Combine(Person.SettingsFolder, "SettingsF4TM.XML"))
            Assert.Contains("<FTPSite>ftp://127.0.0.1</FTPSite>", saved)
            Assert.Contains("<FTPPort>" & ftp.Port & "</FTPPort>", saved)

            ' Profile 1 started on the panel and run by the controller; its log starts at step 2.
            Person.Pick(Person.C(Of ComboBox)(panel, "ProfileCmBx"), 0)
            Person.C(Of Button)(panel, "ButtonStartProfile").PerformClick()
            Oven.Register(1, 16592) = 87 ' step type Soak
            Oven.Register(1, 16590) = 1
            Oven.Register(1, 16568) = 149 ' running
            Assert.True(Person.WaitFor(Function() status.Text = "Running", 20), status.Text)
            Oven.Register(1, 16590) = 2
            Assert.True(Person.WaitFor(Function() Person.C(Of Label)(panel, "EnableLbl").Text.Contains("ON"), 30), Person.C(Of Label)(panel, "EnableLbl").Text)
            ' The panel says "Running" at the click; a poll already under way may still read the oven idle and end
            ' that start at once, before the controller runs it. What the end of the run itself says is counted.
            Dim heard = User.Said.Count
            Person.Pump(12) ' a data tick (10 s) writes a row
            Oven.Register(1, 16568) = 252 ' completed
            Assert.True(Person.WaitFor(Function() ftp.Files.Count > 0, 40), String.Join("|", User.Said))
            Assert.Contains("Date,Time,", ftp.Files.First().Value)
            Assert.Contains("End of Datalog File", ftp.Files.First().Value)
            Assert.DoesNotContain(User.Said.Skip(heard), Function(m) m.Contains("FTP Upload"))
            Oven.Register(1, 16568) = 251
            Assert.True(Person.WaitFor(Function() status.Text = "Idle", 20), status.Text)
            Person.C(Of TabControl)(main, "MainTab").SelectedIndex = 0
        End Using
    End Sub

    ' Job 5: Dark Mode recolours the open windows and turns back; System Information shows this PC's memory.
    <Fact>
    Public Sub DarkModeAndSystemInformation()
        Dim main = Started()
        ' The theme button shows on the network view.
        Person.C(Of TabControl)(main, "MainTab").SelectedIndex = 0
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
