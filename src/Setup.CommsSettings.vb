Imports System.Data.OleDb
Imports System.Net.WebRequestMethods
Imports System.Security.Policy
Imports System.Text.Json.Serialization
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Devices

Partial Public Class Setup
    Inherits System.Windows.Forms.Form

    'Declarations

    ''' <summary>
    ''' Groups the serial and network link parameters in one object. ProtocolMode, Parity and
    ''' StopBits start at 0 and DataBits starts at 1. The remaining integers start at 0 and
    ''' IPAddress starts at Nothing.
    ''' </summary>
    Private Class ConnectionSettings
        Public Property BaudRate As Integer
        Public Property ProtocolMode As Integer = 0
        Public Property Parity As Integer = 0
        Public Property StopBits As Integer = 0
        Public Property DataBits As Integer = 1
        Public Property NetworkAddress As Integer
        Public Property ComPortNumber As Integer
        Public Property IPAddress As String
        Public Property DelayBetweenPoll As Integer
    End Class

    ' will check to see what labels contain and whether we need to add Units to the textboxes for the PV1 or Pv2 Text Boxes
    Private Sub CheckPV1PV2()

        ' Channel 1's units are copied to whichever PV box its SP label names. "F" or "C" is shown
        ' as the degree form, so "F" becomes degree sign plus "F", and anything else is copied
        ' unchanged. Because Contains is used, a label naming several SPs fills several boxes.
        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP1") Then
            ' The test is an exact match on the whole text, so a value with surrounding spaces is
            ' copied without a degree sign.
            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then
                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text
            Else
                PV1UnitsTxBx.Text = CntrlUnitLbl1.Text

            End If
        End If


        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP2") Then
            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then
                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text
            Else
                PV2UnitsTxBx.Text = CntrlUnitLbl1.Text

            End If
        End If

        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP3") Then
            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then
                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text
            Else
                PV3UnitsTxBx.Text = CntrlUnitLbl1.Text

            End If
        End If

        If SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP4") Then
            If CntrlUnitLbl1.Text = "F" Or CntrlUnitLbl1.Text = "C" Then
                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl1.Text
            Else
                PV4UnitsTxBx.Text = CntrlUnitLbl1.Text

            End If
        End If
        ' The channel's own box is rewritten only after the four PV checks, so those checks still
        ' see the bare letter. On a second run the text already carries the degree sign, fails
        ' both tests and is copied as it stands, so the result does not change.
        If CntrlUnitLbl1.Text = "F" Then
            CntrlUnitLbl1.Text = Chr(176) & "F"

        End If
        ' This runs as a separate test after the "F" test. A box just changed to the degree-F form
        ' no longer equals "C", so at most one rewrite happens per box.
        If CntrlUnitLbl1.Text = "C" Then
            CntrlUnitLbl1.Text = Chr(176) & "C"
        End If
        ' Channel 2 repeats the same steps. Since the channels run in order 1 to 4, when two
        ' channels name the same SP the later channel's units overwrite the earlier ones. For
        ' example, if channels 1 and 2 both name SP1, PV1 ends up with channel 2's units.
        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP1") Then
            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then
                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text
            Else
                PV1UnitsTxBx.Text = CntrlUnitLbl2.Text

            End If
        End If


        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP2") Then
            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then
                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text
            Else
                PV2UnitsTxBx.Text = CntrlUnitLbl2.Text

            End If
        End If

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP3") Then
            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then
                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text
            Else
                PV3UnitsTxBx.Text = CntrlUnitLbl2.Text

            End If
        End If

        If SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP4") Then
            If CntrlUnitLbl2.Text = "F" Or CntrlUnitLbl2.Text = "C" Then
                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl2.Text
            Else
                PV4UnitsTxBx.Text = CntrlUnitLbl2.Text

            End If
        End If
        If CntrlUnitLbl2.Text = "F" Then
            CntrlUnitLbl2.Text = Chr(176) & "F"

        End If
        If CntrlUnitLbl2.Text = "C" Then
            CntrlUnitLbl2.Text = Chr(176) & "C"
        End If
        ' Channel 3 follows the same order: PV boxes are filled first, then its own box is
        ' rewritten.
        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP1") Then
            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then
                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text
            Else
                PV1UnitsTxBx.Text = CntrlUnitLbl3.Text

            End If
        End If


        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP2") Then
            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then
                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text
            Else
                PV2UnitsTxBx.Text = CntrlUnitLbl3.Text

            End If
        End If

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP3") Then
            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then
                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text
            Else
                PV3UnitsTxBx.Text = CntrlUnitLbl3.Text

            End If
        End If

        If SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP4") Then
            If CntrlUnitLbl3.Text = "F" Or CntrlUnitLbl3.Text = "C" Then
                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl3.Text
            Else
                PV4UnitsTxBx.Text = CntrlUnitLbl3.Text

            End If
        End If
        If CntrlUnitLbl3.Text = "F" Then
            CntrlUnitLbl3.Text = Chr(176) & "F"

        End If
        If CntrlUnitLbl3.Text = "C" Then
            CntrlUnitLbl3.Text = Chr(176) & "C"
        End If
        ' Channel 4 runs last, so its units win any clash on a shared SP.
        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP1") Then
            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then
                PV1UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text
            Else
                PV1UnitsTxBx.Text = CntrlUnitLbl4.Text

            End If
        End If


        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP2") Then
            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then
                PV2UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text
            Else
                PV2UnitsTxBx.Text = CntrlUnitLbl4.Text

            End If
        End If
        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP3") Then
            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then
                PV3UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text
            Else
                PV3UnitsTxBx.Text = CntrlUnitLbl4.Text

            End If
        End If
        If SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP4") Then
            If CntrlUnitLbl4.Text = "F" Or CntrlUnitLbl4.Text = "C" Then
                PV4UnitsTxBx.Text = Chr(176) & CntrlUnitLbl4.Text
            Else
                PV4UnitsTxBx.Text = CntrlUnitLbl4.Text

            End If
        End If
        If CntrlUnitLbl4.Text = "F" Then
            CntrlUnitLbl4.Text = Chr(176) & "F"

        End If
        If CntrlUnitLbl4.Text = "C" Then
            CntrlUnitLbl4.Text = Chr(176) & "C"
        End If
    End Sub

    ' Used for Serial Comm
    Private Sub SerialBtn_Click(sender As Object, e As EventArgs) Handles SerialBtn.Click
        ' Only emptiness is checked here. Text that is not a whole number in the Int16 range makes
        ' Convert.ToInt16 below raise an exception.
        If NetworkAddr.Text <> "" Then

            Dim MynewPort As String = ""
            Dim Dup As Integer = 0
            ' The new unit number is one more than the main grid's row count; for example, 3 rows
            ' give unit 4. The same number is used for the default name, the "Slave #" label,
            ' WelvimexNumber and the key passed to SaveValues.
            Dim NextSlave As Short = My.Forms.MainStartup.DataGridView1.RowCount + 1
            ' Called before any SetupInfoTemp field is assigned in this handler. It receives the
            ' record, the new unit number and this form.
            AddComm.ToArray(SetupInfoTemp, NextSlave, Me)

            ' Only the untouched default name is changed; for example, unit 4 becomes "WELVIMEX Name
            ' 4".
            If NameTxtBx.Text = "WELVIMEX Name" Then NameTxtBx.Text = "WELVIMEX Name " & NextSlave.ToString  ' NextSlave returns short so it was easier to custom format a string then use the .ToString function from a non string variable

            SetupInfoTemp.NetworkAddr = Convert.ToInt16(NetworkAddr.Text)
            ' On this serial path IPAddress does not hold an address. It holds a label such as
            ' "Slave #: 4".
            SetupInfoTemp.IPAddress = "Slave #: " & NextSlave.ToString
            ' If no port is selected, SelectedItem is Nothing and the ToString call raises a
            ' NullReferenceException before anything is saved.
            MynewPort = PortCmboBx.SelectedItem.ToString.Replace("COM", "")
            SetupInfoTemp.ComType = True
            Dup = Duplicate.PortCheck(CInt(MynewPort))

            ' A non-zero result from Duplicate.PortCheck is stored as ComPortNumber. A zero result
            ' takes the other branch, which writes ComPort.
            If Dup <> 0 Then
                SetupInfoTemp.ComPortNumber = Dup
            Else
                SetupInfoTemp.ComPort = NextSlave '(if the DataGridView only has one row 0 &the row count is short 1 will be returned not 0)
            End If
            ' The channel number starts at 0 for a newly added unit.
            SetupInfoTemp.F4ChannelNumber = 0
            SetupInfoTemp.WelvimexNumber = NextSlave
            ' ComPort receives the digits left after "COM" is removed, for example "3".
            SetupInfoTemp.ComPort = MynewPort
            ' The record is handed to SaveValues before SelectForm.Used and the connection check
            ' run, keyed by the unit number as it stands at this point.
            StoreSetupInfo.SaveValues(SetupInfoTemp, SetupInfoTemp.WelvimexNumber)

            ' The unit number goes in as text. It is followed by every form and settings field of
            ' this class, with the ComPort field in third place.
            SelectForm.Used(SetupInfoTemp.WelvimexNumber.ToString, ControlMain, ComPort, SetupInfoTemp, Control,
                           Alarm1, Alarm2, FileName, Tune, DataLogSetup, Limit, ViewData,
                          SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph,
                         PMSetupEdit, DataLogSettingsTemp, Variables, Analog,
                       Database, ReportSettingsTemp, Tolerance, PidSets)
            ' The connection check runs last. It uses the ComPort field and the address as raw
            ' label text rather than the converted Int16.
            CheckWELVIMEXConnection(ComPort, NetworkAddr.Text, SetupInfoTemp)
        Else

            ' Nothing is saved or numbered when the address is empty.
            MessageBox.Show("Please enter a valid Modbus address for the networked Controller")
        End If
    End Sub

    Private Sub InputScaleCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles InputScaleCmBx.SelectedIndexChanged
        If SetupInfoTemp Is Nothing Then ' stops error when the this event is raised during initialization
            Return
        End If

        ' The index is stored unchanged: 0 for the first entry, and -1 if the selection is
        ' cleared.
        SetupInfoTemp.InputScale = InputScaleCmBx.SelectedIndex  ' stores the selection to SetupInfoTemp.

        Select Case InputScaleCmBx.SelectedIndex
            Case 0
            Case 1
            Case 2
            Case 3
        End Select

    End Sub

    ' getting the comport that is linked to this profile
    Private Sub SetCommsMainSetupInfo(ByRef ComPort As AxMBAXPLib.AxMbaxp,
                                      ByRef SetupInfoTemp As SetupInfo,
                                      ByRef ControlMain As Main1)


        ' The main grid's row count picks which numbered Modbus control, settings record and
        ' ControlMain to hand back. For example, 3 rows give AxMbaxp3, SetupInfo3 and
        ' ControlMain3. All three parameters are ByRef, so the caller's variables are replaced.
        ' Unlike SerialBtn_Click, this uses the row count itself and not the count plus one.
        Select Case CShort(My.Forms.MainStartup.DataGridView1.RowCount)
            Case 1
                ComPort = My.Forms.MainStartup.AxMbaxp1
                SetupInfoTemp = MainStartup.SetupInfo1
                ControlMain = MainStartup.ControlMain1
            Case 2
                ComPort = My.Forms.MainStartup.AxMbaxp2
                SetupInfoTemp = MainStartup.SetupInfo2
                ControlMain = MainStartup.ControlMain2
            Case 3
                ComPort = My.Forms.MainStartup.AxMbaxp3
                SetupInfoTemp = MainStartup.SetupInfo3
                ControlMain = MainStartup.ControlMain3
            Case 4
                ComPort = My.Forms.MainStartup.AxMbaxp4
                SetupInfoTemp = MainStartup.SetupInfo4
                ControlMain = MainStartup.ControlMain4
            Case 5
                ComPort = My.Forms.MainStartup.AxMbaxp5
                SetupInfoTemp = MainStartup.SetupInfo5
                ControlMain = MainStartup.ControlMain5
            Case 6
                ComPort = My.Forms.MainStartup.AxMbaxp6
                SetupInfoTemp = MainStartup.SetupInfo6
                ControlMain = MainStartup.ControlMain6
            Case 7
                ComPort = My.Forms.MainStartup.AxMbaxp7
                SetupInfoTemp = MainStartup.SetupInfo7
                ControlMain = MainStartup.ControlMain7
            Case 8
                ComPort = My.Forms.MainStartup.AxMbaxp8
                SetupInfoTemp = MainStartup.SetupInfo8
                ControlMain = MainStartup.ControlMain8
            Case 9
                ComPort = My.Forms.MainStartup.AxMbaxp9
                SetupInfoTemp = MainStartup.SetupInfo9
                ControlMain = MainStartup.ControlMain9
            Case 10
                ComPort = My.Forms.MainStartup.AxMbaxp10
                SetupInfoTemp = MainStartup.SetupInfo10
                ControlMain = MainStartup.ControlMain10
            Case 11
                ComPort = My.Forms.MainStartup.AxMbaxp11
                SetupInfoTemp = MainStartup.SetupInfo11
                ControlMain = MainStartup.ControlMain11
            Case 12
                ComPort = My.Forms.MainStartup.AxMbaxp12
                SetupInfoTemp = MainStartup.SetupInfo12
                ControlMain = MainStartup.ControlMain12
            Case 13
                ComPort = My.Forms.MainStartup.AxMbaxp13
                SetupInfoTemp = MainStartup.SetupInfo13
                ControlMain = MainStartup.ControlMain13
            Case 14
                ComPort = My.Forms.MainStartup.AxMbaxp14
                SetupInfoTemp = MainStartup.SetupInfo14
                ControlMain = MainStartup.ControlMain14
            Case 15
                ComPort = My.Forms.MainStartup.AxMbaxp15
                SetupInfoTemp = MainStartup.SetupInfo15
                ControlMain = MainStartup.ControlMain15
            Case 16
                ComPort = My.Forms.MainStartup.AxMbaxp16
                SetupInfoTemp = MainStartup.SetupInfo16
                ControlMain = MainStartup.ControlMain16
            Case 17
                ComPort = My.Forms.MainStartup.AxMbaxp17
                SetupInfoTemp = MainStartup.SetupInfo17
                ControlMain = MainStartup.ControlMain17
            Case 18
                ComPort = My.Forms.MainStartup.AxMbaxp18
                SetupInfoTemp = MainStartup.SetupInfo18
                ControlMain = MainStartup.ControlMain18
            Case 19
                ComPort = My.Forms.MainStartup.AxMbaxp19
                SetupInfoTemp = MainStartup.SetupInfo19
                ControlMain = MainStartup.ControlMain19
            Case 20
                ComPort = My.Forms.MainStartup.AxMbaxp20
                SetupInfoTemp = MainStartup.SetupInfo20
                ControlMain = MainStartup.ControlMain20
            Case 21
                ComPort = My.Forms.MainStartup.AxMbaxp21
                SetupInfoTemp = MainStartup.SetupInfo21
                ControlMain = MainStartup.ControlMain21
            Case 22
                ComPort = My.Forms.MainStartup.AxMbaxp22
                SetupInfoTemp = MainStartup.SetupInfo22
                ControlMain = MainStartup.ControlMain22
            Case 23
                ComPort = My.Forms.MainStartup.AxMbaxp23
                SetupInfoTemp = MainStartup.SetupInfo23
                ControlMain = MainStartup.ControlMain23
            Case 24
                ComPort = My.Forms.MainStartup.AxMbaxp24
                SetupInfoTemp = MainStartup.SetupInfo24
                ControlMain = MainStartup.ControlMain24
            Case 25
                ComPort = My.Forms.MainStartup.AxMbaxp25
                SetupInfoTemp = MainStartup.SetupInfo25
                ControlMain = MainStartup.ControlMain25
            Case 26
                ComPort = My.Forms.MainStartup.AxMbaxp26
                SetupInfoTemp = MainStartup.SetupInfo26
                ControlMain = MainStartup.ControlMain26
            Case 27
                ComPort = My.Forms.MainStartup.AxMbaxp27
                SetupInfoTemp = MainStartup.SetupInfo27
                ControlMain = MainStartup.ControlMain27
            Case 28
                ComPort = My.Forms.MainStartup.AxMbaxp28
                SetupInfoTemp = MainStartup.SetupInfo28
                ControlMain = MainStartup.ControlMain28
            Case 29
                ComPort = My.Forms.MainStartup.AxMbaxp29
                SetupInfoTemp = MainStartup.SetupInfo29
                ControlMain = MainStartup.ControlMain29
            Case 30
                ComPort = My.Forms.MainStartup.AxMbaxp30
                SetupInfoTemp = MainStartup.SetupInfo30
                ControlMain = MainStartup.ControlMain30
            Case 31
                ComPort = My.Forms.MainStartup.AxMbaxp31
                SetupInfoTemp = MainStartup.SetupInfo31
                ControlMain = MainStartup.ControlMain31
            Case 32
                ComPort = My.Forms.MainStartup.AxMbaxp32
                SetupInfoTemp = MainStartup.SetupInfo32
                ControlMain = MainStartup.ControlMain32
            Case 33
                ComPort = My.Forms.MainStartup.AxMbaxp33
                SetupInfoTemp = MainStartup.SetupInfo33
                ControlMain = MainStartup.ControlMain33
            Case 34
                ComPort = My.Forms.MainStartup.AxMbaxp34
                SetupInfoTemp = MainStartup.SetupInfo34
                ControlMain = MainStartup.ControlMain34
            Case 35
                ComPort = My.Forms.MainStartup.AxMbaxp35
                SetupInfoTemp = MainStartup.SetupInfo35
                ControlMain = MainStartup.ControlMain35
            Case 36
                ComPort = My.Forms.MainStartup.AxMbaxp36
                SetupInfoTemp = MainStartup.SetupInfo36
                ControlMain = MainStartup.ControlMain36
            Case 37
                ComPort = My.Forms.MainStartup.AxMbaxp37
                SetupInfoTemp = MainStartup.SetupInfo37
                ControlMain = MainStartup.ControlMain37
            Case 38
                ComPort = My.Forms.MainStartup.AxMbaxp38
                SetupInfoTemp = MainStartup.SetupInfo38
                ControlMain = MainStartup.ControlMain38
            Case 39
                ComPort = My.Forms.MainStartup.AxMbaxp39
                SetupInfoTemp = MainStartup.SetupInfo39
                ControlMain = MainStartup.ControlMain39
            Case 40
                ComPort = My.Forms.MainStartup.AxMbaxp40
                SetupInfoTemp = MainStartup.SetupInfo40
                ControlMain = MainStartup.ControlMain40
            Case 41
                ComPort = My.Forms.MainStartup.AxMbaxp41
                SetupInfoTemp = MainStartup.SetupInfo41
                ControlMain = MainStartup.ControlMain41
            Case 42
                ComPort = My.Forms.MainStartup.AxMbaxp42
                SetupInfoTemp = MainStartup.SetupInfo42
                ControlMain = MainStartup.ControlMain42
            Case 43
                ComPort = My.Forms.MainStartup.AxMbaxp43
                SetupInfoTemp = MainStartup.SetupInfo43
                ControlMain = MainStartup.ControlMain43
            Case 44
                ComPort = My.Forms.MainStartup.AxMbaxp44
                SetupInfoTemp = MainStartup.SetupInfo44
                ControlMain = MainStartup.ControlMain44
            Case 45
                ComPort = My.Forms.MainStartup.AxMbaxp45
                SetupInfoTemp = MainStartup.SetupInfo45
                ControlMain = MainStartup.ControlMain45
            Case 46
                ComPort = My.Forms.MainStartup.AxMbaxp46
                SetupInfoTemp = MainStartup.SetupInfo46
                ControlMain = MainStartup.ControlMain46
            Case 47
                ComPort = My.Forms.MainStartup.AxMbaxp47
                SetupInfoTemp = MainStartup.SetupInfo47
                ControlMain = MainStartup.ControlMain47
            Case 48
                ComPort = My.Forms.MainStartup.AxMbaxp48
                SetupInfoTemp = MainStartup.SetupInfo48
                ControlMain = MainStartup.ControlMain48
            Case 49
                ComPort = My.Forms.MainStartup.AxMbaxp49
                SetupInfoTemp = MainStartup.SetupInfo49
                ControlMain = MainStartup.ControlMain49
            Case 50
                ' With 0 rows, or more than 50, no case matches and none of the three ByRef
                ' arguments is changed.
                ComPort = My.Forms.MainStartup.AxMbaxp50
                SetupInfoTemp = MainStartup.SetupInfo50
                ControlMain = MainStartup.ControlMain50
        End Select
    End Sub

    Private Sub ReadOnlyCkBx1_CheckedChanged(sender As Object, e As EventArgs) Handles ReadOnlyCkBx1.CheckedChanged
    End Sub

End Class
