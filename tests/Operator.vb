Imports System.Reflection
Imports System.Windows.Forms

<Assembly: OnTheProgramsThread>

' A person at the program, for the tests: the program started as Program.Main starts it (the tests' process has no
' command-line arguments, see Runner.vb), its message boxes answered and kept, its keypad typed, controllers added
' through Add Controller, users made through Security and logged in through Login, each by the program's own menus
' and buttons.
Public Class Person
    Implements IDisposable

    Public Shared ReadOnly SettingsFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
    ' What the keypad is to take, in order, and how the next message boxes are answered (OK when none is queued).
    Public ReadOnly Typed As New Queue(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ' The texts of the message boxes answered, in order.
    Public ReadOnly Said As New List(Of String)
    ' User name and password for the next Login window.
    Private ReadOnly Logins As New Queue(Of String())
    ' Seconds a message box is read before it is answered, and when each open one was first seen.
    Public ReadFor As Double
    Private ReadOnly Seen As New Dictionary(Of Form, Date)
    Private WithEvents Poll As New Timer With {.Interval = 50}

    Public Sub New()
        Poll.Start()
    End Sub

    Private Sub Poll_Tick(sender As Object, e As EventArgs) Handles Poll.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is Keyboard1 AndAlso f.Visible AndAlso Typed.Count > 0 Then
                C(Of TextBox)(f, "Display1").Text = Typed.Dequeue()
                f.DialogResult = DialogResult.OK
            ElseIf TypeOf f Is Login1 AndAlso f.Visible AndAlso Logins.Count > 0 Then
                Dim login = Logins.Dequeue()
                C(Of TextBox)(f, "UserNameTxBx").Text = login(0)
                C(Of TextBox)(f, "PasswordTxBx").Text = login(1)
                ' Pressed after this tick, so the message boxes it shows are answered by the next ones; a refused
                ' login leaves the window open, and it is then closed.
                f.BeginInvoke(Sub()
                                  C(Of Button)(f, "LoginBtn").PerformClick()
                                  If f.Visible Then f.DialogResult = DialogResult.Cancel
                              End Sub)
            ElseIf f.GetType().Name.Contains("MessageBox") AndAlso f.Visible Then
                If Not Seen.ContainsKey(f) Then Seen(f) = Date.Now
                If (Date.Now - Seen(f)).TotalSeconds < ReadFor Then Continue For
                Seen.Remove(f)
                Said.Add(String.Join(" ", f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Poll.Dispose()
    End Sub

    ' The program's own default instance of a form (Program.Main runs MainStartup's).
    Public Shared Function Forms(Of T)(name As String) As T
        Dim project = GetType(MainStartup).Assembly.GetType("Profile.Utility.My.MyProject")
        Dim all = project.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Return CType(all.GetType().GetProperty(name).GetValue(all), T)
    End Function

    ' A control or component of a form by its designer name (they are Friend).
    Public Shared Function C(Of T)(owner As Object, name As String) As T
        Dim p = owner.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If p IsNot Nothing Then Return CType(p.GetValue(owner), T)
        Return CType(CObj(CType(owner, Control).Controls.Find(name, True).First()), T)
    End Function

    ' An open form of the given type.
    Public Shared Function Open(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ' An item picked from a list by the user (code setting SelectedIndex raises no SelectionChangeCommitted).
    Public Shared Sub Pick(box As ComboBox, index As Integer)
        box.SelectedIndex = index
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {EventArgs.Empty})
    End Sub

    Public Shared Sub Pump(seconds As Double)
        Dim until = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' A menu item chosen as a user chooses it: only a shown, enabled item can be.
    Public Shared Sub Choose(owner As Object, item As String)
        Dim menuItem = C(Of ToolStripMenuItem)(owner, item)
        Assert.True(menuItem.Available AndAlso menuItem.Enabled, item & " is hidden or greyed")
        menuItem.PerformClick()
    End Sub

    ' Lets the program run until the condition holds or the time is up; says whether it holds.
    Public Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    ' The main window shown as Program.Main shows it (Application.Run shows its form); its Load is the whole start.
    Public Function Start() As MainStartup
        Dim main = Forms(Of MainStartup)("MainStartup")
        If Not main.Visible Then
            main.Show()
            WaitFor(Function() main.Isloaded, 30)
            ' A person looks at the new window a few seconds before choosing (an add chosen within about four seconds
            ' of the start saved no address, and the menus may still be greyed).
            Pump(6)
        End If
        Return main
    End Function

    ' A controller stand-in on the address, answering as a WELVIMEX of the part number does (one character a register
    ' from 16; the character at index 11 is the loop configuration).
    Public Shared Function StandIn(address As String, Optional partNumber As String = "F4T1D1AAAAA6AAA") As ControllerStandIn.ModbusController
        Dim controller As New ControllerStandIn.ModbusController(address)
        For i = 0 To partNumber.Length - 1
            controller.Register(1, 16 + i) = CUShort(AscW(partNumber(i)))
        Next
        controller.Start()
        Return controller
    End Function

    ' Add Controller > Add New WELVIMEX Online: the address typed on the keypad, the name given, what else the person
    ' sets on the form, Save And Exit.
    Public Sub AddWelvimex(address As String, name As String, Optional alsoSet As Action(Of Setup) = Nothing)
        Add(Of Setup)("AddWELVIMEXMenuItem", address, "NameTxtBx", name, alsoSet)
    End Sub

    ' Add Controller > Add New PM Controller or RUI Gateway Online, over Ethernet. A PM answers its units register
    ' 1838 with 30 (F) or 15 (C).
    Public Sub AddPM(address As String, name As String)
        Add(Of PM_Setup)("AddNewPMMenuItem", address, "NameTxtBx", name)
    End Sub

    ' Add Controller > Add New Legacy F4 Online, over Ethernet (the F4's serial server).
    Public Sub AddF4(address As String, name As String)
        Add(Of F4Setup)("AddNewF4MenuItem", address, "F4NameTxtBx", name)
    End Sub

    ' Add Controller > Add New MCT4 Online.
    Public Sub AddMCT4(address As String, name As String)
        Add(Of MCT4Setup)("AddNewMCT4OnlineMenuItem", address, "NameTxtBx", name)
    End Sub

    ' Add Controller > Add New D4T Online (a recorder: the form names it "D4T Name <n>" itself).
    Public Sub AddD4T(address As String)
        Add(Of D4TSetup)("AddNewD4TOnlineMenuItem", address, "NameTxtBx", Nothing)
    End Sub

    ' The add form opened from its menu item, switched to Ethernet where it has a serial box, the address typed on the
    ' keypad, the name given, what else the person sets, Save And Exit.
    Private Sub Add(Of T As Form)(item As String, address As String, nameBox As String, name As String, Optional alsoSet As Action(Of T) = Nothing)
        Dim main = Start()
        Choose(main, item)
        Dim setup = Forms(Of T)(GetType(T).Name)
        For Each serial As CheckBox In setup.Controls.Find("ModbusRTUCkBx", True)
            serial.Checked = False
        Next
        Typed.Enqueue(address)
        C(Of Button)(setup, "IPaddressBtn").PerformClick()
        If name IsNot Nothing Then C(Of TextBox)(setup, nameBox).Text = name
        alsoSet?.Invoke(setup)
        C(Of Button)(setup, "ExitButton").PerformClick()
        Pump(1)
    End Sub

    ' Security > Add User: a user of the role, made as the Security window makes one.
    Public Sub AddUser(fullName As String, userName As String, password As String, role As String)
        Dim main = Start()
        Choose(main, "SecurityMenuItem")
        Dim security = Forms(Of Security1)("Security1")
        C(Of TabControl)(security, "SecureTab").SelectedTab = C(Of TabPage)(security, "AddUser")
        C(Of TextBox)(security, "FullNameTxBx").Text = fullName
        C(Of TextBox)(security, "UserNameTxBx").Text = userName
        C(Of TextBox)(security, "PWTxBx").Text = password
        C(Of TextBox)(security, "ConfirmPWTxBx").Text = password
        C(Of ComboBox)(security, "RoleCmboBx").SelectedItem = role
        C(Of CheckBox)(security, "PinEnableCkBx").Checked = False
        C(Of Button)(security, "SubmitBtn").PerformClick()
        security.Close()
    End Sub

    ' Login: the Login window (modal) filled and its Login button pressed.
    Public Sub LogIn(userName As String, password As String)
        Logins.Enqueue({userName, password})
        Choose(Start(), "LoginMenuItem1")
    End Sub
End Class

' Under Program.Main the program's thread keeps the Windows Forms synchronization context its first form installed,
' which brings each Await in the program back to that thread. Each test starts with none, and xunit's own context then
' hands those continuations to its worker threads, where the program made its forms again (default instances are per
' thread) beside the real ones; this gives each test the program's context.
<AttributeUsage(AttributeTargets.Assembly)>
Public Class OnTheProgramsThread
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub Before(methodUnderTest As MethodInfo)
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub
End Class
