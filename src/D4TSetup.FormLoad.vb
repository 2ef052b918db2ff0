Imports System.Net
Imports System.Net.Sockets
Partial Public Class D4TSetup
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs all setup when the form loads; the outer Catch reports every error, and a failure in an
    ''' unguarded step ends loading with IsLoaded still False.
    ''' </summary>
    Private Sub D4TSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim osv As System.Version = System.Environment.OSVersion.Version
            ' Scales the form and keeps it on top unless the OS version is 6.1 or display scaling
            ' is already handled by MainStartup.Menus. VB's And/Or evaluate both sides.
            If Not ((osv.Major = 6 And osv.Minor = 1) Or MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
                Me.TopMost = True
            End If

            ' The form stays hidden during setup and is shown only near the end, once the lists
            ' and labels are filled.
            Me.Hide()
            ScanProgressBar.Value = 75

            'Initiate Scans Here
            D4TScanTimer.Enabled = True
            D4TScanTimer.Start()

            ' Calls the tick handler once directly so the first scan step runs now rather than
            ' after the timer's first interval.
            D4TScanTimer_Tick(D4TScanTimer, System.EventArgs.Empty)


            ' With scanning disabled, every IP-related control is hidden and ScanErrorFlag is set,
            ' so code reading the flag sees no usable scan.
            If MainStartup.ScanEnabled = False Then
                IPNoteLbl.Visible = False
                IPLabelGrpBx.Visible = False
                IpInfoLbl.Visible = False
                OrLbl.Visible = False
                ScanLbl1.Visible = False
                IPAddressLstBx.Visible = False
                ScanErrorFlag = True
            Else
                ScanErrorFlag = False
            End If

            'Remove IP addresses with weird numbers

            Dim k As Integer = 0

            For i As Integer = 0 To IParray.Length - 1
                Dim n As Integer = IParray(i).IndexOf(":")

                If n <> -1 Then
                    IParray(i) = ""
                Else
                    ReDim Preserve ScannedArray(k)
                    ScannedArray(k) = IParray(i)
                    k += 1

                End If
            Next


            'Get Pc Host Name and IP Address
            Try
                Dim strHostName As String
                ' Resolves this machine's host name through DNS and walks the returned addresses,
                ' keeping only IPv4 (InterNetwork) ones.
                strHostName = System.Net.Dns.GetHostName()

                ' Get Pc Local IP Address
                Dim ipEntry As IPHostEntry = System.Net.Dns.GetHostEntry(strHostName)
                Dim arrIP As IPAddress() = ipEntry.AddressList

                For Each ip As IPAddress In arrIP
                    If ip.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                        Dim strLocalIP As String = ip.ToString()
                    End If
                Next
            Catch ex As Exception
                ' A failure here is reported in two message boxes and loading continues.
                MessageBox.Show("Exception 2: " & ex.Message)
                MessageBox.Show("Stack Trace 2: " + vbNewLine + ex.StackTrace)
            End Try

            Try
                'Find the name of the Computer System and list its IP addresses
                Dim ComputerName As String = My.Computer.Name
                PopulateIPAddresses()
                ' The note label names the computer whose adapters are listed, using the machine
                ' name read just above.
                IPNoteLbl.Text = "List of Network" + vbNewLine + "IP Addresses" + vbNewLine + "From Network Adapters" + vbNewLine + " Installed on: " + ComputerName
            Catch ex As Exception
                MessageBox.Show("Exception 3: " & ex.Message)
                MessageBox.Show("Stack Trace 3: " + vbNewLine + ex.StackTrace)
            End Try

            ' Selects the first scaling option; an empty combo box would throw here and fall to
            ' the outer Catch.
            InputScaleCmBx.SelectedIndex = 0

            Try

                Dim CommonSettingsPath As String

                CommonSettingsPath = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

                ' These are hidden whether or not scanning is enabled.
                ConnectLbl.Visible = False
                IPAddressLstBx.Visible = False


            Catch ex As Exception
                MessageBox.Show("Exception 5: " & ex.Message)
                MessageBox.Show("Stack Trace 5: " + vbNewLine + ex.StackTrace)
            End Try

            Try
                Me.Show()

            Catch
                MessageBox.Show("Last exception 6!")
            End Try
            ' Reached only if no step above escaped to the outer Catch.
            IsLoaded = True

        Catch ex As Exception
            MessageBox.Show("Exception: " & ex.Message)
            MessageBox.Show("Stack Trace: " + vbNewLine + ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Queries WMI through a late-bound GetObject moniker for every IP-enabled adapter
    ''' configuration and collects each adapter's addresses into one comma-joined string, which is
    ''' then split into an array.
    ''' </summary>
    Function LocalIPs() As String()
        Dim computer As Object
        computer = GetObject("winmgmts:{impersonationLevel=impersonate}!\\.\root\cimv2")

        Dim ns As Object
        ns = computer.ExecQuery("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True")

        Dim ip As Object
        Dim retval As String = ""
        Dim ipadd As String = ""
        For Each obj In ns
            ' Each adapter's IPAddress value holds all its addresses, IPv4 and IPv6 alike, as
            ' strings.
            For Each ip In obj.IPAddress
                ipadd = ip
                ' An address is appended only when it is not already one of the
                ' accumulated addresses.
                If ("," & retval & ",").IndexOf("," & ipadd & ",") < 0 Then
                    If retval <> "" Then
                        retval = retval & ","
                    End If
                    retval = retval & ipadd
                End If
            Next
        Next

        ' With no IP-enabled adapters, retval stays "" and Split returns a one-element array
        ' holding "".
        Return retval.Split(",")
    End Function

    Private Function IPEqual1(IP1 As String, IP2 As String) As Object
        Dim retval As Boolean = False
        Dim ip1arr(), ip2arr() As Object
        ip1arr = IP1.Split(".")
        ip2arr = IP2.Split(".")
        If ip1arr(0) = ip2arr(0) And ip1arr(1) = ip2arr(1) And ip1arr(2) = ip2arr(2) Then
            retval = True
        End If
        Return retval
    End Function


End Class
