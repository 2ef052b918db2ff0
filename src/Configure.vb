Imports Microsoft.VisualBasic.Devices
Imports AxMBAXPLib

''' <summary>
''' Configuration for new F4 programmable series
''' </summary>
Public Class Configure

#Region "Constants"

    ' Module type constants
    Private Const MIXED_IO_MODULE As Integer = 4864
    ''' <summary>
    ''' Module ID that ConfigureSlotByType tests after the mixed IO list. A slot reporting exactly
    ''' this value gets all MAX_INPUTS_PER_SLOT input rows shown, highlighted when they feed a PV,
    ''' and given units read from the controller.
    ''' </summary>
    Private Const HIGH_DENSITY_INPUT_MODULE As Integer = 5632

    ' Slot configuration constants
    Private Const SLOT_OFFSET As Integer = 120
    ''' <summary>
    ''' Six slots appear on the form, numbered 1 to 6 in the control names. ScanAndConfigureSlots
    ''' walks them with zero-based indexes 0 To 5 and adds 1 whenever it addresses a form control or
    ''' builds a caption.
    ''' </summary>
    Private Const MAX_SLOTS As Integer = 6
    ''' <summary>
    ''' Each slot owns four input rows on the form: SlotCkBx, SlotTxBx and Units controls whose
    ''' names end in the slot digit followed by the input digit, so SlotTxBx23 is slot 2, input 3.
    ''' High density modules fill all four rows; mixed IO and limit modules use only the first.
    ''' </summary>
    Private Const MAX_INPUTS_PER_SLOT As Integer = 4

    ' Device ID constants
    Private Shared ReadOnly MIXED_IO_DEVICE_IDS() As Integer = {
        4864, 4912, 4913, 4896, 4865, 4929, 4881, 4913, 4897, 4867, 4899, 4869, 4885, 4931, 4883, 4915, 4898
    }

    ''' <summary>
    ''' Module IDs that ConfigureSlotByType treats as limit controllers. A match shows input row 1
    ''' of the slot with a "Slot n Limit 1" caption and the main screen units, and records the slot
    ''' in the LimitUsed and LimitSlotNum fields of the form.
    ''' </summary>
    Private Shared ReadOnly LIMIT_CONTROLLER_IDS() As Integer = {
        13105, 13107, 13104, 13617, 13619, 13616, 15443
    }

#End Region

#Region "WELVIMEX Setup"

    ''' <summary>
    ''' Main entry point for WELVIMEXValues
    ''' </summary>
    Public Shared Sub WELVIMEXValues(ByRef SetupInfoTemp As SetupInfo,
                                ByRef ControlMain As Main1,
                                ByRef SetupEdit As SetupEdit,
                                ByRef ComPort As AxMBAXPLib.AxMbaxp)
        ' Fifteen entries, indexes 0 to 14, one per part number register filled by
        ' ReadWELVIMEXPartNumber. Index 11, the twelfth character, is the layout code that
        ' ConfigureUIForWELVIMEXType switches on.
        Dim F4ModelLoad(14) As String
        Dim F4TPV(19) As String
        Dim F4Slots(5) As Integer
        Dim F4ControlCode(7) As Integer
        Dim F4Sensing(3) As Integer
        ' Receives the loop count that ConfigureUIForWELVIMEXType assigns for the layout code. It stays
        ' 0 for codes "5", "6" and "A" and for any code that matches no Case there.
        Dim NumberOfLoops As Integer = 0
        Dim NetworkAddr As Integer = CInt(SetupInfoTemp.NetworkAddr)
        ' Collects one CRLF-terminated line per unrecognized slot module from
        ' ScanAndConfigureSlots. It starts empty, so an empty result means every scanned slot ID
        ' was either configured or in the ignore list.
        Dim Message As String = ""

        ' The steps below must run in this order because later steps read form state that earlier
        ' ones write. Slot highlighting compares against the PV source labels, the connection
        ' steps write into set point labels that SetCheckboxStates has just blanked, and
        ' FinalizeLoopStates reads the final captions and visibility. An exception in any step
        ' stops the remaining steps. The Catch block reports the error, and the form is left
        ' exactly as far as it got.
        Try
            ' Read WELVIMEX part number
            If Not ReadWELVIMEXPartNumber(ComPort, CInt(SetupInfoTemp.NetworkAddr), F4ModelLoad) Then
                ' A failed part number read returns before any form control is changed, so the
                ' screen keeps whatever it showed before the call.
                Return
            End If

            ' Display part number on information screen
            DisplayPartNumber(SetupEdit, F4ModelLoad)

            ' Save WELVIMEX configuration
            SetupEdit.WELVIMEXConfig = F4ModelLoad(11)
            ' Copies the layout character already placed on the form into the setup record, so
            ' both hold the same code.
            SetupInfoTemp.WELVIMEXConfig = SetupEdit.WELVIMEXConfig

            ' Configure controls based on WELVIMEX type
            ConfigureUIForWELVIMEXType(SetupEdit, ControlMain, SetupInfoTemp, F4ModelLoad(11), NumberOfLoops)

            ' Configure limit controller
            ConfigureLimitControls(SetupEdit, SetupInfoTemp)

            ' Set loop check box text based on PAC configuration
            SetLoopButtonStates(SetupEdit, SetupInfoTemp)

            ' Hide all analog input configuration controls
            HideAllAnalogInputs(SetupEdit)

            ' Configure PV input types and sources
            ConfigurePVInputs(ComPort, SetupEdit, SetupInfoTemp, ControlMain)

            ' Get PV units values
            ConfigurePVUnits(ComPort, SetupEdit, ControlMain, CInt(SetupInfoTemp.NetworkAddr))

            ' Scan all slots and configure installed devices
            ScanAndConfigureSlots(ComPort, SetupEdit, ControlMain, CInt(SetupInfoTemp.NetworkAddr), Message)

            If Message <> "" Then
            End If

            ' Set up check box states
            SetCheckboxStates(SetupEdit, SetupInfoTemp)

            ' Configure control loop connections
            ConfigureControlLoopConnections(ComPort, SetupEdit, ControlMain, SetupInfoTemp)

            ' Configure cascade loop connections  
            ConfigureCascadeLoopConnections(SetupEdit, SetupInfoTemp)

            ' Make sure all loops are configured correctly
            FinalizeLoopStates(SetupEdit)

        Catch ex As Exception
            MsgBox("Configuration did not complete: " + ex.Message, MsgBoxStyle.Exclamation)

        End Try

    End Sub

#End Region

#Region "Core Methods"

    ''' <summary>
    ''' Issues one request on handle 0 for 15 holding registers starting at register 16 and fires it
    ''' once. If F4CommOK returns False, the function returns False and leaves the array untouched.
    ''' Otherwise each register value becomes one character through Chr; for example, values 65 and
    ''' 66 give "A" and "B". The caller's array must have at least 15 entries, which WELVIMEXValues
    ''' provides.
    ''' </summary>
    Private Shared Function ReadWELVIMEXPartNumber(ComPort As AxMBAXPLib.AxMbaxp, NetworkAddr As Integer, ByRef WELVIMEXPartNumber As String()) As Boolean
        ' Read part number from WELVIMEX
        ComPort.ReadHoldingRegisters(0, NetworkAddr, 16, 15, MainStartup.UpdateRate0)
        ' The register values are only read from ComPort(0, i) after F4CommOK has returned True
        ' for this transfer.
        ComPort.UpdateOnce(0)

        If Not WaitFor.F4CommOK(ComPort) Then Return False

        ' Convert registers to string
        For i As Integer = 0 To 14
            ' Position i of the returned block becomes character i of the part number, so
            ' WELVIMEXPartNumber(11) comes from the twelfth register read.
            WELVIMEXPartNumber(i) = Chr(ComPort(0, i))
        Next

        Return True
    End Function

    ''' <summary>
    ''' Rebuilds WELVIMEXPartNumLbl from the 15 characters. The label is blanked first, so repeated calls
    ''' replace the earlier text instead of appending to it.
    ''' </summary>
    Private Shared Sub DisplayPartNumber(SetupEdit As SetupEdit, WELVIMEXPartNumber As String())
        ' Display part number on information screen
        SetupEdit.WELVIMEXPartNumLbl.Text = ""
        For i As Integer = 0 To 14
            SetupEdit.WELVIMEXPartNumLbl.Text += WELVIMEXPartNumber(i)
        Next
    End Sub

    ''' <summary>
    ''' LoopLbl1 to LoopLbl4 first take the saved LoopType texts, and the four PV numbers on
    ''' ControlMain are restored from the setup record. The Select then overwrites titles and
    ''' visibility for each recognized layout code. A code outside "1"–"9" and "A"–"C" matches no
    ''' Case, so the saved titles stand, visibility is untouched and NumberOfLoops keeps its
    ''' incoming value. For example, code "B" calls ConfigureDualCascadePlusOneControl and sets
    ''' NumberOfLoops to 1.
    ''' </summary>
    Private Shared Sub ConfigureUIForWELVIMEXType(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo, WELVIMEXConfig As String, ByRef NumberOfLoops As Integer)
        SetupEdit.LoopLbl1.Text = SetupInfoTemp.LoopType1
        SetupEdit.LoopLbl2.Text = SetupInfoTemp.LoopType2
        SetupEdit.LoopLbl3.Text = SetupInfoTemp.LoopType3
        SetupEdit.LoopLbl4.Text = SetupInfoTemp.LoopType4
        ControlMain.PV1Number = SetupInfoTemp.PV1Number
        ControlMain.PV2Number = SetupInfoTemp.PV2Number
        ControlMain.PV3Number = SetupInfoTemp.PV3Number
        ControlMain.PV4Number = SetupInfoTemp.PV4Number
        Select Case WELVIMEXConfig
            Case "1"
                ConfigureSingleLoop(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 1
            Case "2"
                ConfigureDualLoop(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 2
            Case "3"
                ConfigureTripleLoop(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 3
            Case "4"
                ConfigureQuadLoop(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 4
            Case "5"
                ConfigureNoLoop(SetupEdit, ControlMain)
                NumberOfLoops = 0
            Case "6"
                ConfigureSingleCascadeLoop(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 0
            Case "7"
                ConfigureCascadePlusOneControl(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 1
            Case "8"
                ConfigureCascadePlusTwoControl(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 2
            Case "9"
                ConfigureCascadePlusThreeControl(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 3
            Case "A"
                ConfigureDualCascadeLoop(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 0
            Case "B"
                ConfigureDualCascadePlusOneControl(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 1
            Case "C"
                ConfigureDualCascadePlusTwoControl(SetupEdit, ControlMain, SetupInfoTemp)
                NumberOfLoops = 2
        End Select
    End Sub

#End Region

#Region "Configuration Subroutines"

    ''' <summary>
    ''' Layout code "1" shows only loop row 1, named from ZoneName1. Rows 2–4 are hidden and their
    ''' titles cleared, so IsControlLoop later treats them as non-control rows. Both cascade flags
    ''' on ControlMain are cleared, and the PV2 profile label and units box are hidden.
    ''' </summary>
    Private Shared Sub ConfigureSingleLoop(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, False)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.LoopLbl1.Text = "Control Loop 1"
        ClearLoopLabels(SetupEdit, 2, 4)
        ControlMain.Cascade1Used = False
        ControlMain.Cascade2Used = False
        SetupEdit.InnerTxBx1.Visible = False
        SetupEdit.InnerTxBx2.Visible = False
        SetupEdit.ProfileLbl2.Visible = False
        SetupEdit.PV2UnitsTxBx.Visible = False
    End Sub

    ''' <summary>
    ''' Layout code "2" makes rows 1 and 2 control loops named from ZoneName1 and ZoneName2, and
    ''' hides rows 3 and 4 with empty titles. Unlike layout "1", it leaves the PV2 profile label and
    ''' units box as they were.
    ''' </summary>
    Private Shared Sub ConfigureDualLoop(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.CntrlTxBx2.Text = SetupInfoTemp.ZoneName2
        SetupEdit.LoopLbl1.Text = "Control Loop 1"
        SetupEdit.LoopLbl2.Text = "Control Loop 2"
        ClearLoopLabels(SetupEdit, 3, 4)
        ControlMain.Cascade1Used = False
        ControlMain.Cascade2Used = False
        SetupEdit.InnerTxBx1.Visible = False
        SetupEdit.InnerTxBx2.Visible = False
    End Sub

    ''' <summary>
    ''' Layout code "3" makes rows 1–3 control loops named from ZoneName1 to ZoneName3. Row 4 is
    ''' hidden with an empty title, and both cascade flags on ControlMain are cleared.
    ''' </summary>
    Private Shared Sub ConfigureTripleLoop(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, False)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.CntrlTxBx2.Text = SetupInfoTemp.ZoneName2
        SetupEdit.CntrlTxBx3.Text = SetupInfoTemp.ZoneName3
        SetupEdit.LoopLbl1.Text = "Control Loop 1"
        SetupEdit.LoopLbl2.Text = "Control Loop 2"
        SetupEdit.LoopLbl3.Text = "Control Loop 3"
        SetupEdit.LoopLbl4.Text = ""
        ControlMain.Cascade1Used = False
        ControlMain.Cascade2Used = False
        SetupEdit.InnerTxBx1.Visible = False
        SetupEdit.InnerTxBx2.Visible = False
    End Sub

    ''' <summary>
    ''' Layout code "4" shows all four rows as control loops named from ZoneName1 to ZoneName4 and
    ''' clears both cascade flags on ControlMain.
    ''' </summary>
    Private Shared Sub ConfigureQuadLoop(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, True)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.CntrlTxBx2.Text = SetupInfoTemp.ZoneName2
        SetupEdit.CntrlTxBx3.Text = SetupInfoTemp.ZoneName3
        SetupEdit.CntrlTxBx4.Text = SetupInfoTemp.ZoneName4
        SetupEdit.LoopLbl1.Text = "Control Loop 1"
        SetupEdit.LoopLbl2.Text = "Control Loop 2"
        SetupEdit.LoopLbl3.Text = "Control Loop 3"
        SetupEdit.LoopLbl4.Text = "Control Loop 4"
        ControlMain.Cascade1Used = False
        ControlMain.Cascade2Used = False
        SetupEdit.InnerTxBx1.Visible = False
        SetupEdit.InnerTxBx2.Visible = False
    End Sub

    ''' <summary>
    ''' Layout code "5" hides every loop row and both inner name boxes and clears all four titles.
    ''' As a result, ConfigureControlLoopConnections later sends every row to
    ''' ConfigureNonControlLoop. The SPLbl1 and LPBtn1 texts set here, like those in the cascade
    ''' layouts, are rewritten afterwards by SetLoopButtonStates and SetCheckboxStates, which
    ''' WELVIMEXValues calls later.
    ''' </summary>
    Private Shared Sub ConfigureNoLoop(SetupEdit As SetupEdit, ControlMain As Main1)
        SetControlVisibility(SetupEdit, 1, False)
        SetControlVisibility(SetupEdit, 2, False)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)
        SetupEdit.InnerTxBx1.Visible = False
        SetupEdit.InnerTxBx2.Visible = False
        ClearLoopLabels(SetupEdit, 1, 4)
        SetupEdit.SPLbl1.Text = "Cascade Loop is not connected" + vbCrLf + "to Profile Block"
        SetupEdit.LPBtn1.Text = "NO"
    End Sub

    ''' <summary>
    ''' Layout code "6" makes row 1 a cascade, with outer name ZoneName1 and inner name
    ''' CASInnerName1. InnerTxBx1 keeps whatever visibility it already had, while InnerTxBx2 is
    ''' hidden. Rows 2–4 are hidden and cleared, Cascade1Used is set on ControlMain, and the PV2
    ''' profile label and units box are hidden.
    ''' </summary>
    Private Shared Sub ConfigureSingleCascadeLoop(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, False)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.InnerTxBx1.Text = SetupInfoTemp.CASInnerName1
        SetupEdit.InnerTxBx2.Visible = False
        SetupEdit.LoopLbl1.Text = "Cascade Loop 1"
        ClearLoopLabels(SetupEdit, 2, 4)
        ControlMain.Cascade1Used = True
        ControlMain.Cascade2Used = False
        SetupEdit.ProfileLbl2.Visible = False
        SetupEdit.PV2UnitsTxBx.Visible = False
        SetupEdit.SPLbl1.Text = "Cascade Loop is not connected" + vbCrLf + "to Profile Block"
        SetupEdit.LPBtn1.Text = "NO"
    End Sub

    ''' <summary>
    ''' Layout code "7" makes row 1 cascade loop 1 and row 2 the first plain control loop, and hides
    ''' rows 3–4. Row 2 later reads its set point link from the register table that
    ''' GetControlLoopAddress uses when SetupInfoTemp.CascadeUsed1 is True.
    ''' </summary>
    Private Shared Sub ConfigureCascadePlusOneControl(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.InnerTxBx1.Text = SetupInfoTemp.CASInnerName1
        SetupEdit.CntrlTxBx2.Text = SetupInfoTemp.ZoneName3     ' PV 2 outer loop LP zone name
        SetupEdit.InnerTxBx2.Visible = False
        SetupEdit.LoopLbl1.Text = "Cascade Loop 1"
        SetupEdit.LoopLbl2.Text = "Control Loop 1"
        ClearLoopLabels(SetupEdit, 3, 4)
        ControlMain.Cascade1Used = True
        ControlMain.Cascade2Used = False
        SetupEdit.SPLbl1.Text = "Cascade Loop is not connected" + vbCrLf + "to Profile Block"
        SetupEdit.LPBtn1.Text = "NO"
    End Sub

    ''' <summary>
    ''' Layout code "8" puts a cascade in row 1 and control loops in rows 2 and 3, named from
    ''' ZoneName3 and ZoneName4, and hides row 4 with an empty title. Titles number the control
    ''' loops from 1 regardless of row position, so "Control Loop 1" sits in row 2.
    ''' </summary>
    Private Shared Sub ConfigureCascadePlusTwoControl(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, False)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.InnerTxBx1.Text = SetupInfoTemp.CASInnerName1
        SetupEdit.CntrlTxBx2.Text = SetupInfoTemp.ZoneName3
        SetupEdit.CntrlTxBx3.Text = SetupInfoTemp.ZoneName4
        SetupEdit.InnerTxBx2.Visible = False
        SetupEdit.LoopLbl1.Text = "Cascade Loop 1"
        SetupEdit.LoopLbl2.Text = "Control Loop 1"
        SetupEdit.LoopLbl3.Text = "Control Loop 2"
        SetupEdit.LoopLbl4.Text = ""
        ControlMain.Cascade1Used = True
        ControlMain.Cascade2Used = False
        SetupEdit.SPLbl1.Text = "Cascade Loop is not connected" + vbCrLf + "to Profile Block"
        SetupEdit.LPBtn1.Text = "NO"
    End Sub

    ''' <summary>
    ''' Layout code "9" puts a cascade in row 1 and control loops in rows 2–4, named from ZoneName3,
    ''' ZoneName4 and ZoneName5. All four rows are visible.
    ''' </summary>
    Private Shared Sub ConfigureCascadePlusThreeControl(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, True)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.InnerTxBx1.Text = SetupInfoTemp.CASInnerName1
        SetupEdit.CntrlTxBx2.Text = SetupInfoTemp.ZoneName3
        SetupEdit.InnerTxBx2.Visible = False
        SetupEdit.CntrlTxBx3.Text = SetupInfoTemp.ZoneName4
        SetupEdit.CntrlTxBx4.Text = SetupInfoTemp.ZoneName5
        SetupEdit.LoopLbl1.Text = "Cascade Loop 1"
        SetupEdit.LoopLbl2.Text = "Control Loop 1"
        SetupEdit.LoopLbl3.Text = "Control Loop 2"
        SetupEdit.LoopLbl4.Text = "Control Loop 3"
        ControlMain.Cascade1Used = True
        ControlMain.Cascade2Used = False
    End Sub

    ''' <summary>
    ''' Layout code "A" makes rows 1 and 2 both cascades, shows InnerTxBx2 and hides rows 3–4. The
    ''' second cascade shows the saved names ZoneName3 and CASInnerName2 only when CascadeUsed2 is
    ''' True in the setup record. Otherwise it shows the fixed captions "PV2 Outer LP" and "PV2
    ''' Inner LP".
    ''' </summary>
    Private Shared Sub ConfigureDualCascadeLoop(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.InnerTxBx1.Text = SetupInfoTemp.CASInnerName1
        SetupEdit.InnerTxBx2.Visible = True
        If SetupInfoTemp.CascadeUsed2 = True Then
            SetupEdit.CntrlTxBx2.Text = SetupInfoTemp.ZoneName3
            SetupEdit.InnerTxBx2.Text = SetupInfoTemp.CASInnerName2
        Else
            SetupEdit.CntrlTxBx2.Text = "PV2 Outer LP"
            SetupEdit.InnerTxBx2.Text = "PV2 Inner LP"
        End If

        SetupEdit.LoopLbl1.Text = "Cascade Loop 1"
        SetupEdit.LoopLbl2.Text = "Cascade Loop 2"
        ClearLoopLabels(SetupEdit, 3, 4)
        ControlMain.Cascade1Used = True
        ControlMain.Cascade2Used = True
        SetupEdit.SPLbl1.Text = "Cascade Loop is not connected" + vbCrLf + "to Profile Block"
        SetupEdit.SPLbl2.Text = "Cascade Loop is not connected" + vbCrLf + "to Profile Block"
        SetupEdit.LPBtn1.Text = "NO"
        SetupEdit.LPBtn2.Text = "NO"
    End Sub

    ''' <summary>
    ''' Layout code "B" puts two cascades in rows 1–2 and one control loop in row 3, named from
    ''' ZoneName5. Row 4 is hidden with an empty title. The distinct SPLbl2 wording set here is
    ''' blanked by SetCheckboxStates before any step reads it.
    ''' </summary>
    Private Shared Sub ConfigureDualCascadePlusOneControl(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, False)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.InnerTxBx1.Text = SetupInfoTemp.CASInnerName1
        SetupEdit.InnerTxBx2.Visible = True
        If SetupInfoTemp.CascadeUsed2 = True Then
            SetupEdit.CntrlTxBx2.Text = SetupInfoTemp.ZoneName3
            SetupEdit.InnerTxBx2.Text = SetupInfoTemp.CASInnerName2
        Else
            SetupEdit.CntrlTxBx2.Text = "PV2 Outer LP"
            SetupEdit.InnerTxBx2.Text = "PV2 Inner LP"
        End If

        SetupEdit.CntrlTxBx3.Text = SetupInfoTemp.ZoneName5
        SetupEdit.LoopLbl1.Text = "Cascade Loop 1"
        SetupEdit.LoopLbl2.Text = "Cascade Loop 2"
        SetupEdit.LoopLbl3.Text = "Control Loop 1"
        SetupEdit.LoopLbl4.Text = ""
        ControlMain.Cascade1Used = True
        ControlMain.Cascade2Used = True
        SetupEdit.SPLbl1.Text = "Cascade Loop is not connected" + vbCrLf + "to Profile Block"
        SetupEdit.SPLbl2.Text = "Cascade Loop is not connected" + vbCrLf + "to SP1 or SP2 of Profile Block"
        SetupEdit.LPBtn1.Text = "NO"
        SetupEdit.LPBtn2.Text = "NO"
    End Sub

    ''' <summary>
    ''' Layout code "C" puts two cascades in rows 1–2 and control loops in rows 3–4, named from
    ''' ZoneName5 and ZoneName6, with all rows visible. Across all layouts, only LoopLbl1 and
    ''' LoopLbl2 ever receive "Cascade" titles, which matches ConfigureCascadeLoopConnections
    ''' checking just those two rows.
    ''' </summary>
    Private Shared Sub ConfigureDualCascadePlusTwoControl(SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, True)
        SetupEdit.CntrlTxBx1.Text = SetupInfoTemp.ZoneName1
        SetupEdit.InnerTxBx1.Text = SetupInfoTemp.CASInnerName1
        SetupEdit.InnerTxBx2.Visible = True
        If SetupInfoTemp.CascadeUsed2 = True Then
            SetupEdit.CntrlTxBx2.Text = SetupInfoTemp.ZoneName3
            SetupEdit.InnerTxBx2.Text = SetupInfoTemp.CASInnerName2
        Else
            SetupEdit.CntrlTxBx2.Text = "PV2 Outer LP"
            SetupEdit.InnerTxBx2.Text = "PV2 Inner LP"
        End If

        SetupEdit.CntrlTxBx3.Text = SetupInfoTemp.ZoneName5
        SetupEdit.CntrlTxBx4.Text = SetupInfoTemp.ZoneName6
        SetupEdit.LoopLbl1.Text = "Cascade Loop 1"
        SetupEdit.LoopLbl2.Text = "Cascade Loop 2"
        SetupEdit.LoopLbl3.Text = "Control Loop 1"
        SetupEdit.LoopLbl4.Text = "Control Loop 2"
        ControlMain.Cascade1Used = True
        ControlMain.Cascade2Used = True
        SetupEdit.SPLbl1.Text = "Cascade Loop is not connected" + vbCrLf + "to Profile Block"
        SetupEdit.SPLbl2.Text = "Cascade Loop is not connected" + vbCrLf + "to Profile Block"
        SetupEdit.LPBtn1.Text = "NO"
        SetupEdit.LPBtn2.Text = "NO"
    End Sub

    ''' <summary>
    ''' A loop row is six controls switched together: name box, LP button, unit label, title, LP
    ''' check box and set point label. A loopNumber outside 1–4 matches no Case and changes nothing.
    ''' FinalizeLoopStates later reads SPLblN.Visible as the row's visibility, so the six controls
    ''' must stay in step.
    ''' </summary>
    Private Shared Sub SetControlVisibility(SetupEdit As SetupEdit, loopNumber As Integer, visible As Boolean)
        Select Case loopNumber
            Case 1
                SetupEdit.CntrlTxBx1.Visible = visible
                SetupEdit.LPBtn1.Visible = visible
                SetupEdit.CntrlUnitLbl1.Visible = visible
                SetupEdit.LoopLbl1.Visible = visible
                SetupEdit.LP1CkBx.Visible = visible
                SetupEdit.SPLbl1.Visible = visible
            Case 2
                SetupEdit.CntrlTxBx2.Visible = visible
                SetupEdit.LPBtn2.Visible = visible
                SetupEdit.CntrlUnitLbl2.Visible = visible
                SetupEdit.LoopLbl2.Visible = visible
                SetupEdit.LP2CkBx.Visible = visible
                SetupEdit.SPLbl2.Visible = visible
            Case 3
                SetupEdit.CntrlTxBx3.Visible = visible
                SetupEdit.LPBtn3.Visible = visible
                SetupEdit.CntrlUnitLbl3.Visible = visible
                SetupEdit.LoopLbl3.Visible = visible
                SetupEdit.LP3CkBx.Visible = visible
                SetupEdit.SPLbl3.Visible = visible
            Case 4
                SetupEdit.CntrlTxBx4.Visible = visible
                SetupEdit.LPBtn4.Visible = visible
                SetupEdit.CntrlUnitLbl4.Visible = visible
                SetupEdit.LoopLbl4.Visible = visible
                SetupEdit.LP4CkBx.Visible = visible
                SetupEdit.SPLbl4.Visible = visible
        End Select
    End Sub

    ''' <summary>
    ''' Blanks titles from startLoop through endLoop inclusive. When startLoop is greater than
    ''' endLoop the loop body never runs, and numbers outside 1–4 are skipped. Empty titles are what
    ''' make IsControlLoop return False and ConfigureCascadeLoopConnections skip the row.
    ''' </summary>
    Private Shared Sub ClearLoopLabels(SetupEdit As SetupEdit, startLoop As Integer, endLoop As Integer)
        For i As Integer = startLoop To endLoop
            Select Case i
                Case 1
                    SetupEdit.LoopLbl1.Text = ""
                Case 2
                    SetupEdit.LoopLbl2.Text = ""
                Case 3
                    SetupEdit.LoopLbl3.Text = ""
                Case 4
                    SetupEdit.LoopLbl4.Text = ""
            End Select
        Next
    End Sub

#End Region

#Region "Configuration Methods"

    ''' <summary>
    ''' The group box visibility follows LimitButton1 alone; LimitButton2 only controls the second
    ''' label and text box inside the group. Only the value "YES" turns a limit on; any other value,
    ''' such as "NO" or an empty string, hides it.
    ''' </summary>
    Private Shared Sub ConfigureLimitControls(SetupEdit As SetupEdit, SetupInfoTemp As SetupInfo)
        ' Configure Limit 1
        If SetupInfoTemp.LimitButton1 = "YES" Then
            SetupEdit.LimitGrpBx.Visible = True
            SetupEdit.LimitLbl1.Visible = True
            SetupEdit.LimitTxBx1.Visible = True
        Else
            SetupEdit.LimitGrpBx.Visible = False
            SetupEdit.LimitLbl1.Visible = False
            SetupEdit.LimitTxBx1.Visible = False
        End If

        ' Configure Limit 2
        If SetupInfoTemp.LimitButton2 = "YES" Then
            SetupEdit.LimitLbl2.Visible = True
            SetupEdit.LimitTxBx2.Visible = True
        Else
            SetupEdit.LimitLbl2.Visible = False
            SetupEdit.LimitTxBx2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each LPBtn caption becomes "YES" only when the saved LoopN value is "YES", and "NO" for
    ''' anything else, including an empty value. This runs after ConfigureUIForWELVIMEXType, so it
    ''' replaces the "NO" captions the cascade layouts set. ConfigureCascadeLoopConnections may
    ''' later turn LPBtn1 or LPBtn2 back to "YES".
    ''' </summary>
    Private Shared Sub SetLoopButtonStates(SetupEdit As SetupEdit, SetupInfoTemp As SetupInfo)
        SetupEdit.LPBtn1.Text = If(SetupInfoTemp.Loop1 = "YES", "YES", "NO")
        SetupEdit.LPBtn2.Text = If(SetupInfoTemp.Loop2 = "YES", "YES", "NO")
        SetupEdit.LPBtn3.Text = If(SetupInfoTemp.Loop3 = "YES", "YES", "NO")
        SetupEdit.LPBtn4.Text = If(SetupInfoTemp.Loop4 = "YES", "YES", "NO")
    End Sub

    ''' <summary>
    ''' Resets all 24 slot input rows, six slots of four, to unchecked and hidden, together with
    ''' their units labels. ScanAndConfigureSlots then only has to reveal rows for modules it
    ''' actually finds, and any slot whose read fails stays hidden.
    ''' </summary>
    Private Shared Sub HideAllAnalogInputs(SetupEdit As SetupEdit)
        ' Slot 1 inputs
        SetupEdit.SlotCkBx11.Checked = False
        SetupEdit.SlotCkBx11.Visible = False
        SetupEdit.SlotTxBx11.Visible = False
        SetupEdit.SlotCkBx12.Checked = False
        SetupEdit.SlotCkBx12.Visible = False
        SetupEdit.SlotTxBx12.Visible = False
        SetupEdit.SlotCkBx13.Checked = False
        SetupEdit.SlotCkBx13.Visible = False
        SetupEdit.SlotTxBx13.Visible = False
        SetupEdit.SlotCkBx14.Checked = False
        SetupEdit.SlotCkBx14.Visible = False
        SetupEdit.SlotTxBx14.Visible = False

        ' Slot 2 inputs
        SetupEdit.SlotCkBx21.Checked = False
        SetupEdit.SlotCkBx21.Visible = False
        SetupEdit.SlotTxBx21.Visible = False
        SetupEdit.SlotCkBx22.Checked = False
        SetupEdit.SlotCkBx22.Visible = False
        SetupEdit.SlotTxBx22.Visible = False
        SetupEdit.SlotCkBx23.Checked = False
        SetupEdit.SlotCkBx23.Visible = False
        SetupEdit.SlotTxBx23.Visible = False
        SetupEdit.SlotCkBx24.Checked = False
        SetupEdit.SlotCkBx24.Visible = False
        SetupEdit.SlotTxBx24.Visible = False

        ' Slot 3 inputs
        SetupEdit.SlotCkBx31.Checked = False
        SetupEdit.SlotCkBx31.Visible = False
        SetupEdit.SlotTxBx31.Visible = False
        SetupEdit.SlotCkBx32.Checked = False
        SetupEdit.SlotCkBx32.Visible = False
        SetupEdit.SlotTxBx32.Visible = False
        SetupEdit.SlotCkBx33.Checked = False
        SetupEdit.SlotCkBx33.Visible = False
        SetupEdit.SlotTxBx33.Visible = False
        SetupEdit.SlotCkBx34.Checked = False
        SetupEdit.SlotCkBx34.Visible = False
        SetupEdit.SlotTxBx34.Visible = False

        ' Slot 4 inputs
        SetupEdit.SlotCkBx41.Checked = False
        SetupEdit.SlotCkBx41.Visible = False
        SetupEdit.SlotTxBx41.Visible = False
        SetupEdit.SlotCkBx42.Checked = False
        SetupEdit.SlotCkBx42.Visible = False
        SetupEdit.SlotTxBx42.Visible = False
        SetupEdit.SlotCkBx43.Checked = False
        SetupEdit.SlotCkBx43.Visible = False
        SetupEdit.SlotTxBx43.Visible = False
        SetupEdit.SlotCkBx44.Checked = False
        SetupEdit.SlotCkBx44.Visible = False
        SetupEdit.SlotTxBx44.Visible = False

        ' Slot 5 inputs
        SetupEdit.SlotCkBx51.Checked = False
        SetupEdit.SlotCkBx51.Visible = False
        SetupEdit.SlotTxBx51.Visible = False
        SetupEdit.SlotCkBx52.Checked = False
        SetupEdit.SlotCkBx52.Visible = False
        SetupEdit.SlotTxBx52.Visible = False
        SetupEdit.SlotCkBx53.Checked = False
        SetupEdit.SlotCkBx53.Visible = False
        SetupEdit.SlotTxBx53.Visible = False
        SetupEdit.SlotCkBx54.Checked = False
        SetupEdit.SlotCkBx54.Visible = False
        SetupEdit.SlotTxBx54.Visible = False

        ' Slot 6 inputs
        SetupEdit.SlotCkBx61.Checked = False
        SetupEdit.SlotCkBx61.Visible = False
        SetupEdit.SlotTxBx61.Visible = False
        SetupEdit.SlotCkBx62.Checked = False
        SetupEdit.SlotCkBx62.Visible = False
        SetupEdit.SlotTxBx62.Visible = False
        SetupEdit.SlotCkBx63.Checked = False
        SetupEdit.SlotCkBx63.Visible = False
        SetupEdit.SlotTxBx63.Visible = False
        SetupEdit.SlotCkBx64.Checked = False
        SetupEdit.SlotCkBx64.Visible = False
        SetupEdit.SlotTxBx64.Visible = False

        ' Hide units labels
        SetupEdit.Units11.Visible = False
        SetupEdit.Units12.Visible = False
        SetupEdit.Units13.Visible = False
        SetupEdit.Units14.Visible = False
        SetupEdit.Units21.Visible = False
        SetupEdit.Units22.Visible = False
        SetupEdit.Units23.Visible = False
        SetupEdit.Units24.Visible = False
        SetupEdit.Units31.Visible = False
        SetupEdit.Units32.Visible = False
        SetupEdit.Units33.Visible = False
        SetupEdit.Units34.Visible = False
        SetupEdit.Units41.Visible = False
        SetupEdit.Units42.Visible = False
        SetupEdit.Units43.Visible = False
        SetupEdit.Units44.Visible = False
        SetupEdit.Units51.Visible = False
        SetupEdit.Units52.Visible = False
        SetupEdit.Units53.Visible = False
        SetupEdit.Units54.Visible = False
        SetupEdit.Units61.Visible = False
        SetupEdit.Units62.Visible = False
        SetupEdit.Units63.Visible = False
        SetupEdit.Units64.Visible = False
    End Sub

    ''' <summary>
    ''' Reads 16 registers from &amp;H4100 and keeps every second one, giving eight values. Indexes
    ''' 0–3 are the input kinds of PV1 to PV4, and indexes 4–7 are the matching instance numbers.
    ''' For example, PVInputs(1) = 142 with PVInputs(5) = 13 labels PV2 "Analog Input", sourced from
    ''' "Slot 2 Input 3". On a failed read, the PV input, source and loop unit labels keep their
    ''' previous text.
    ''' </summary>
    Private Shared Sub ConfigurePVInputs(ComPort As AxMBAXPLib.AxMbaxp, SetupEdit As SetupEdit, SetupInfoTemp As SetupInfo, ControlMain As Main1)
        Dim PVInputs(7) As Integer

        ' Read PV input types
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, &H4100, 16, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            For i = 0 To 7
                PVInputs(i) = ComPort(0, i * 2)
            Next

            ' Set PV input labels and sources
            For i = 0 To 3
                SetPVInputLabel(SetupEdit, i + 1, PVInputs(i))
                ' PV n takes its kind from PVInputs(n - 1) and its source instance from PVInputs(n
                ' + 3), four entries further on.
                SetPVSourceLabel(SetupEdit, i + 1, PVInputs(i), PVInputs(i + 4))
            Next

            ' Set control loop units labels
            SetupEdit.CntrlUnitLbl1.Text = SetupInfoTemp.LoopUnits1
            ' The loop unit labels copied from the setup record here are replaced per row later by
            ' SetLoopNotConnected or ConfigureNonControlLoop, depending on how each row is
            ' classified.
            SetupEdit.CntrlUnitLbl2.Text = SetupInfoTemp.LoopUnits2
            SetupEdit.CntrlUnitLbl3.Text = SetupInfoTemp.LoopUnits3
            SetupEdit.CntrlUnitLbl4.Text = SetupInfoTemp.LoopUnits4

        End If
    End Sub

    ''' <summary>
    ''' Maps the raw kind code to its caption and writes it to PVInputLblN. A pvNumber outside 1–4
    ''' changes nothing.
    ''' </summary>
    Private Shared Sub SetPVInputLabel(SetupEdit As SetupEdit, pvNumber As Integer, inputValue As Integer)
        Dim inputText As String = GetPVInputText(inputValue)

        Select Case pvNumber
            Case 1
                SetupEdit.PVInputLbl1.Text = inputText
            Case 2
                SetupEdit.PVInputLbl2.Text = inputText
            Case 3
                SetupEdit.PVInputLbl3.Text = inputText
            Case 4
                SetupEdit.PVInputLbl4.Text = inputText
        End Select
    End Sub

    ''' <summary>
    ''' Fixed table from kind codes to captions; any code not listed, including 0, yields "Unknown".
    ''' Only code 142, "Analog Input", makes SetPVSourceLabel name a slot input.
    ''' </summary>
    Private Shared Function GetPVInputText(inputValue As Integer) As String
        Select Case inputValue
            Case 61 : Return "None"
            Case 142 : Return "Analog Input"
            Case 22 : Return "Current"
            Case 161 : Return "Cool Power"
            Case 160 : Return "Heat Power"
            Case 73 : Return "Power"
            Case 238 : Return "Linearization"
            Case 240 : Return "Math"
            Case 241 : Return "Process Value"
            Case 242 : Return "Set Point Closed"
            Case 243 : Return "Set Point Open"
            Case 245 : Return "Variable"
            Case 10001 : Return "Condition"
            Case 1740 : Return "Encoder"
            Case 1779 : Return "Profile Number"
            Case 1795 : Return "Cascade Cool Power"
            Case 1794 : Return "Cascade Heat Power"
            Case 1796 : Return "Cascade Power"
            Case 1797 : Return "Cascade Set Point Closed"
            Case 1798 : Return "Cascade Set Point Open"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Only kind 142 gets a slot-based source. Every other kind, including ones shown as "None" or
    ''' "Unknown", is reported as "Internal" whatever the instance value is.
    ''' </summary>
    Private Shared Sub SetPVSourceLabel(SetupEdit As SetupEdit, pvNumber As Integer, inputType As Integer, instance As Integer)
        Dim sourceText As String

        If inputType = 142 Then ' Analog input
            sourceText = GetSlotInputText(instance)
        Else
            sourceText = "Internal"
        End If

        Select Case pvNumber
            Case 1
                SetupEdit.PVSourceLbl1.Text = sourceText
            Case 2
                SetupEdit.PVSourceLbl2.Text = sourceText
            Case 3
                SetupEdit.PVSourceLbl3.Text = sourceText
            Case 4
                SetupEdit.PVSourceLbl4.Text = sourceText
        End Select
    End Sub

    ''' <summary>
    ''' Instances come in blocks of ten per slot, with inputs 1–4 in the low digit: slot = instance
    ''' \ 10 + 1 and input = instance Mod 10. For example, 43 gives "Slot 5 Input 3". Values such as
    ''' 0, 5 to 10, or 55 fall outside every block and give "Unknown". The strings built here are
    ''' what HighlightIfPVSource compares with the slot text boxes.
    ''' </summary>
    Private Shared Function GetSlotInputText(instance As Integer) As String
        Select Case instance
            Case 1 To 4 : Return $"Slot 1 Input {instance}"
            Case 11 To 14 : Return $"Slot 2 Input {instance - 10}"
            Case 21 To 24 : Return $"Slot 3 Input {instance - 20}"
            Case 31 To 34 : Return $"Slot 4 Input {instance - 30}"
            Case 41 To 44 : Return $"Slot 5 Input {instance - 40}"
            Case 51 To 54 : Return $"Slot 6 Input {instance - 50}"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Reads 8 registers from &amp;H4082 and keeps indexes 0, 2, 4 and 6 as the units codes of PV1
    ''' to PV4. After the labels are set, each PVnUnitsTxBx copies its label, so the boxes start
    ''' from what the controller reports. A failed read leaves both labels and boxes unchanged.
    ''' </summary>
    Private Shared Sub ConfigurePVUnits(ComPort As AxMBAXPLib.AxMbaxp, SetupEdit As SetupEdit, ControlMain As Main1, NetworkAddr As Integer)
        Dim PVUnits(3) As Integer

        ' Read PV units values
        ComPort.ReadHoldingRegisters(0, NetworkAddr, &H4082, 8, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            For i = 0 To 3
                PVUnits(i) = ComPort(0, i * 2)
            Next

            ' Set PV units labels
            For i = 0 To 3
                SetPVUnitsLabel(SetupEdit, i + 1, PVUnits(i), ControlMain.Units)
            Next

            SetupEdit.PV1UnitsTxBx.Text = SetupEdit.PVUnitsLbl1.Text
            SetupEdit.PV2UnitsTxBx.Text = SetupEdit.PVUnitsLbl2.Text
            SetupEdit.PV3UnitsTxBx.Text = SetupEdit.PVUnitsLbl3.Text
            SetupEdit.PV4UnitsTxBx.Text = SetupEdit.PVUnitsLbl4.Text
        End If
    End Sub

    ''' <summary>
    ''' Writes one PV units caption. Codes 1540 and 1541 resolve to ControlMain.Units, so those
    ''' labels take whatever units string the main screen holds at the moment of the call.
    ''' </summary>
    Private Shared Sub SetPVUnitsLabel(SetupEdit As SetupEdit, pvNumber As Integer, unitsValue As Integer, controlUnits As String)
        Dim unitsText As String = GetUnitsText(unitsValue, controlUnits)

        Select Case pvNumber
            Case 1
                SetupEdit.PVUnitsLbl1.Text = unitsText
            Case 2
                SetupEdit.PVUnitsLbl2.Text = unitsText
            Case 3
                SetupEdit.PVUnitsLbl3.Text = unitsText
            Case 4
                SetupEdit.PVUnitsLbl4.Text = unitsText
        End Select
    End Sub

    ''' <summary>
    ''' Shared by PV units and slot input units. Two codes map to "None", two defer to controlUnits,
    ''' four have fixed captions, and anything else gives "Unknown". For example, 1538 gives "%RH",
    ''' and 1541 with controlUnits "F" gives "F".
    ''' </summary>
    Private Shared Function GetUnitsText(unitsValue As Integer, controlUnits As String) As String
        Select Case unitsValue
            Case 61, 246 : Return "None"
            Case 1540, 1541 : Return controlUnits
            Case 73 : Return "%"
            Case 1538 : Return "%RH"
            Case 75 : Return "PRC"
            Case 22 : Return "mA"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Works in two passes. The first does one single-register read per slot and stores the module
    ''' ID. The second dispatches each stored ID to ConfigureSlotByType, which may issue further
    ''' reads of its own. F4Slots(i) is only written on a successful read. A slot whose read fails
    ''' therefore keeps 0, which is in no list, and is reported in Message as unknown hardware ID 0.
    ''' </summary>
    Private Shared Sub ScanAndConfigureSlots(ComPort As AxMBAXPLib.AxMbaxp, SetupEdit As SetupEdit, ControlMain As Main1, NetworkAddr As Integer, ByRef Message As String)
        Dim F4Slots(5) As Integer

        ' Scan all slots to see what kind of analog modules are installed
        For i = 0 To 5
            ' The ID register for zero-based slot i is SLOT_OFFSET * (i + 1), giving 120 for slot
            ' 1, 240 for slot 2, and so on up to 720 for slot 6.
            ComPort.ReadHoldingRegisters(0, NetworkAddr, (SLOT_OFFSET + (i * SLOT_OFFSET)), 1, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) Then
                F4Slots(i) = ComPort(0, 0)
            End If
        Next

        ' Configure each slot based on the installed module
        For i As Integer = 0 To 5
            ConfigureSlotByType(ComPort, SetupEdit, ControlMain, F4Slots(i), i, NetworkAddr, Message)
        Next
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: the mixed IO list, the high density ID, the limit controller
    ''' list, and finally the ignore list. The first match configures the slot and exits. An ID in
    ''' none of them appends one line to Message with a one-based slot number; for example, ID 9999
    ''' at slotIndex 2 adds "Unknown Hardware ID 9999 detected in Slot 3".
    ''' </summary>
    Private Shared Sub ConfigureSlotByType(ComPort As AxMBAXPLib.AxMbaxp, SetupEdit As SetupEdit, ControlMain As Main1, deviceID As Integer, slotIndex As Integer, NetworkAddr As Integer, ByRef Message As String)
        ' Mixed IO module
        If Array.IndexOf(MIXED_IO_DEVICE_IDS, deviceID) >= 0 Then
            ConfigureMixedIOSlot(ComPort, SetupEdit, ControlMain, slotIndex, NetworkAddr)
            Exit Sub
        End If

        ' High Density Input module
        If deviceID = HIGH_DENSITY_INPUT_MODULE Then
            ConfigureHighDensitySlot(ComPort, SetupEdit, ControlMain, slotIndex, NetworkAddr)
            Exit Sub
        End If

        ' Limit controller
        If Array.IndexOf(LIMIT_CONTROLLER_IDS, deviceID) >= 0 Then
            ConfigureLimitControllerSlot(SetupEdit, ControlMain, slotIndex, deviceID)
            Exit Sub
        End If

        ' Check for known but ignored devices
        If Not IsIgnoredDevice(deviceID) Then
            Message += $"Unknown Hardware ID {deviceID} detected in Slot {slotIndex + 1}" + vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' IDs in this list cause no form change and no Message line.
    ''' </summary>
    Private Shared Function IsIgnoredDevice(deviceID As Integer) As Boolean
        Return Array.IndexOf({4352, 4496, 4480, 4544, 4389}, deviceID) >= 0
    End Function

    ''' <summary>
    ''' Shows only input row 1, highlights it when it matches a PV source caption, and reads its
    ''' units from the controller. Rows 2–4 of the slot stay hidden as HideAllAnalogInputs left
    ''' them.
    ''' </summary>
    Private Shared Sub ConfigureMixedIOSlot(ComPort As AxMBAXPLib.AxMbaxp, SetupEdit As SetupEdit, ControlMain As Main1, slotIndex As Integer, NetworkAddr As Integer)
        ' Mixed IO modules only have one analog input
        ShowSlotInput(SetupEdit, slotIndex + 1, 1)
        HighlightIfPVSource(SetupEdit, slotIndex + 1, 1)
        ReadAndSetSlotUnits(ComPort, SetupEdit, ControlMain, slotIndex + 1, 1, NetworkAddr)
    End Sub

    ''' <summary>
    ''' Shows, highlights and reads units for all four rows of the slot. Each input issues its own
    ''' single-register read, so one high density slot costs four transfers.
    ''' </summary>
    Private Shared Sub ConfigureHighDensitySlot(ComPort As AxMBAXPLib.AxMbaxp, SetupEdit As SetupEdit, ControlMain As Main1, slotIndex As Integer, NetworkAddr As Integer)
        For input As Integer = 1 To MAX_INPUTS_PER_SLOT
            ShowSlotInput(SetupEdit, slotIndex + 1, input)
            HighlightIfPVSource(SetupEdit, slotIndex + 1, input)
            ReadAndSetSlotUnits(ComPort, SetupEdit, ControlMain, slotIndex + 1, input, NetworkAddr)
        Next
    End Sub

    ''' <summary>
    ''' The limit row's units come straight from ControlMain.Units with no register read, and its
    ''' text box is overwritten with the "Slot n Limit 1" caption. Which form fields get this slot
    ''' depends on LimitUsed1 as it stands on entry. When it is not yet "YES", LimitUsed1 and
    ''' LimitSlotNum1 are filled; otherwise LimitUsed2 and LimitSlotNum2 are, so a later limit
    ''' module replaces an earlier one there. The stored slot number is zero-based, unlike the
    ''' one-based caption.
    ''' </summary>
    Private Shared Sub ConfigureLimitControllerSlot(SetupEdit As SetupEdit, ControlMain As Main1, slotIndex As Integer, deviceID As Integer)
        ShowSlotInput(SetupEdit, slotIndex + 1, 1)
        SetSlotText(SetupEdit, slotIndex + 1, 1, $"Slot {slotIndex + 1} Limit 1")
        SetSlotUnits(SetupEdit, slotIndex + 1, 1, ControlMain.Units)

        If SetupEdit.LimitUsed1 = "YES" Then
            SetupEdit.LimitUsed2 = "YES"
            SetupEdit.LimitSlotNum2 = slotIndex
        Else
            SetupEdit.LimitUsed1 = "YES"
            SetupEdit.LimitSlotNum1 = slotIndex
        End If
    End Sub

    ''' <summary>
    ''' Checks and reveals the check box, text box and units label of one row. Slot 1–6 and input
    ''' 1–4 select the controls whose names end in those two digits. Values outside those ranges do
    ''' nothing.
    ''' </summary>
    Private Shared Sub ShowSlotInput(SetupEdit As SetupEdit, slot As Integer, input As Integer)
        Select Case slot
            Case 1
                Select Case input
                    Case 1
                        SetupEdit.SlotCkBx11.Checked = True
                        SetupEdit.SlotCkBx11.Visible = True
                        SetupEdit.SlotTxBx11.Visible = True
                        SetupEdit.Units11.Visible = True
                    Case 2
                        SetupEdit.SlotCkBx12.Checked = True
                        SetupEdit.SlotCkBx12.Visible = True
                        SetupEdit.SlotTxBx12.Visible = True
                        SetupEdit.Units12.Visible = True
                    Case 3
                        SetupEdit.SlotCkBx13.Checked = True
                        SetupEdit.SlotCkBx13.Visible = True
                        SetupEdit.SlotTxBx13.Visible = True
                        SetupEdit.Units13.Visible = True
                    Case 4
                        SetupEdit.SlotCkBx14.Checked = True
                        SetupEdit.SlotCkBx14.Visible = True
                        SetupEdit.SlotTxBx14.Visible = True
                        SetupEdit.Units14.Visible = True
                End Select
            Case 2
                Select Case input
                    Case 1
                        SetupEdit.SlotCkBx21.Checked = True
                        SetupEdit.SlotCkBx21.Visible = True
                        SetupEdit.SlotTxBx21.Visible = True
                        SetupEdit.Units21.Visible = True
                    Case 2
                        SetupEdit.SlotCkBx22.Checked = True
                        SetupEdit.SlotCkBx22.Visible = True
                        SetupEdit.SlotTxBx22.Visible = True
                        SetupEdit.Units22.Visible = True
                    Case 3
                        SetupEdit.SlotCkBx23.Checked = True
                        SetupEdit.SlotCkBx23.Visible = True
                        SetupEdit.SlotTxBx23.Visible = True
                        SetupEdit.Units23.Visible = True
                    Case 4
                        SetupEdit.SlotCkBx24.Checked = True
                        SetupEdit.SlotCkBx24.Visible = True
                        SetupEdit.SlotTxBx24.Visible = True
                        SetupEdit.Units24.Visible = True
                End Select
            Case 3
                Select Case input
                    Case 1
                        SetupEdit.SlotCkBx31.Checked = True
                        SetupEdit.SlotCkBx31.Visible = True
                        SetupEdit.SlotTxBx31.Visible = True
                        SetupEdit.Units31.Visible = True
                    Case 2
                        SetupEdit.SlotCkBx32.Checked = True
                        SetupEdit.SlotCkBx32.Visible = True
                        SetupEdit.SlotTxBx32.Visible = True
                        SetupEdit.Units32.Visible = True
                    Case 3
                        SetupEdit.SlotCkBx33.Checked = True
                        SetupEdit.SlotCkBx33.Visible = True
                        SetupEdit.SlotTxBx33.Visible = True
                        SetupEdit.Units33.Visible = True
                    Case 4
                        SetupEdit.SlotCkBx34.Checked = True
                        SetupEdit.SlotCkBx34.Visible = True
                        SetupEdit.SlotTxBx34.Visible = True
                        SetupEdit.Units34.Visible = True
                End Select
            Case 4
                Select Case input
                    Case 1
                        SetupEdit.SlotCkBx41.Checked = True
                        SetupEdit.SlotCkBx41.Visible = True
                        SetupEdit.SlotTxBx41.Visible = True
                        SetupEdit.Units41.Visible = True
                    Case 2
                        SetupEdit.SlotCkBx42.Checked = True
                        SetupEdit.SlotCkBx42.Visible = True
                        SetupEdit.SlotTxBx42.Visible = True
                        SetupEdit.Units42.Visible = True
                    Case 3
                        SetupEdit.SlotCkBx43.Checked = True
                        SetupEdit.SlotCkBx43.Visible = True
                        SetupEdit.SlotTxBx43.Visible = True
                        SetupEdit.Units43.Visible = True
                    Case 4
                        SetupEdit.SlotCkBx44.Checked = True
                        SetupEdit.SlotCkBx44.Visible = True
                        SetupEdit.SlotTxBx44.Visible = True
                        SetupEdit.Units44.Visible = True
                End Select
            Case 5
                Select Case input
                    Case 1
                        SetupEdit.SlotCkBx51.Checked = True
                        SetupEdit.SlotCkBx51.Visible = True
                        SetupEdit.SlotTxBx51.Visible = True
                        SetupEdit.Units51.Visible = True
                    Case 2
                        SetupEdit.SlotCkBx52.Checked = True
                        SetupEdit.SlotCkBx52.Visible = True
                        SetupEdit.SlotTxBx52.Visible = True
                        SetupEdit.Units52.Visible = True
                    Case 3
                        SetupEdit.SlotCkBx53.Checked = True
                        SetupEdit.SlotCkBx53.Visible = True
                        SetupEdit.SlotTxBx53.Visible = True
                        SetupEdit.Units53.Visible = True
                    Case 4
                        SetupEdit.SlotCkBx54.Checked = True
                        SetupEdit.SlotCkBx54.Visible = True
                        SetupEdit.SlotTxBx54.Visible = True
                        SetupEdit.Units54.Visible = True
                End Select
            Case 6
                Select Case input
                    Case 1
                        SetupEdit.SlotCkBx61.Checked = True
                        SetupEdit.SlotCkBx61.Visible = True
                        SetupEdit.SlotTxBx61.Visible = True
                        SetupEdit.Units61.Visible = True
                    Case 2
                        SetupEdit.SlotCkBx62.Checked = True
                        SetupEdit.SlotCkBx62.Visible = True
                        SetupEdit.SlotTxBx62.Visible = True
                        SetupEdit.Units62.Visible = True
                    Case 3
                        SetupEdit.SlotCkBx63.Checked = True
                        SetupEdit.SlotCkBx63.Visible = True
                        SetupEdit.SlotTxBx63.Visible = True
                        SetupEdit.Units63.Visible = True
                    Case 4
                        SetupEdit.SlotCkBx64.Checked = True
                        SetupEdit.SlotCkBx64.Visible = True
                        SetupEdit.SlotTxBx64.Visible = True
                        SetupEdit.Units64.Visible = True
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Relies on ConfigurePVInputs having already run. The slot text box text must equal one of the
    ''' four PV source captions exactly; for example, a box reading "Slot 2 Input 3" matches when
    ''' any PVSourceLbl shows "Slot 2 Input 3". A match paints the box LightGreen.
    ''' </summary>
    Private Shared Sub HighlightIfPVSource(SetupEdit As SetupEdit, slot As Integer, input As Integer)
        Dim slotText As String = GetSlotTextBoxText(SetupEdit, slot, input)

        If slotText = SetupEdit.PVSourceLbl1.Text OrElse
           slotText = SetupEdit.PVSourceLbl2.Text OrElse
           slotText = SetupEdit.PVSourceLbl3.Text OrElse
           slotText = SetupEdit.PVSourceLbl4.Text Then

            SetSlotTextBoxColor(SetupEdit, slot, input, Color.LightGreen)
        End If
    End Sub

    ''' <summary>
    ''' Returns the Text of the addressed slot text box, or "" when slot or input is outside 1–6 and
    ''' 1–4.
    ''' </summary>
    Private Shared Function GetSlotTextBoxText(SetupEdit As SetupEdit, slot As Integer, input As Integer) As String
        Select Case slot
            Case 1
                Select Case input
                    Case 1 : Return SetupEdit.SlotTxBx11.Text
                    Case 2 : Return SetupEdit.SlotTxBx12.Text
                    Case 3 : Return SetupEdit.SlotTxBx13.Text
                    Case 4 : Return SetupEdit.SlotTxBx14.Text
                End Select
            Case 2
                Select Case input
                    Case 1 : Return SetupEdit.SlotTxBx21.Text
                    Case 2 : Return SetupEdit.SlotTxBx22.Text
                    Case 3 : Return SetupEdit.SlotTxBx23.Text
                    Case 4 : Return SetupEdit.SlotTxBx24.Text
                End Select
            Case 3
                Select Case input
                    Case 1 : Return SetupEdit.SlotTxBx31.Text
                    Case 2 : Return SetupEdit.SlotTxBx32.Text
                    Case 3 : Return SetupEdit.SlotTxBx33.Text
                    Case 4 : Return SetupEdit.SlotTxBx34.Text
                End Select
            Case 4
                Select Case input
                    Case 1 : Return SetupEdit.SlotTxBx41.Text
                    Case 2 : Return SetupEdit.SlotTxBx42.Text
                    Case 3 : Return SetupEdit.SlotTxBx43.Text
                    Case 4 : Return SetupEdit.SlotTxBx44.Text
                End Select
            Case 5
                Select Case input
                    Case 1 : Return SetupEdit.SlotTxBx51.Text
                    Case 2 : Return SetupEdit.SlotTxBx52.Text
                    Case 3 : Return SetupEdit.SlotTxBx53.Text
                    Case 4 : Return SetupEdit.SlotTxBx54.Text
                End Select
            Case 6
                Select Case input
                    Case 1 : Return SetupEdit.SlotTxBx61.Text
                    Case 2 : Return SetupEdit.SlotTxBx62.Text
                    Case 3 : Return SetupEdit.SlotTxBx63.Text
                    Case 4 : Return SetupEdit.SlotTxBx64.Text
                End Select
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Sets BackColor of the addressed slot text box, using the same two-digit addressing as
    ''' ShowSlotInput. An out-of-range slot or input changes nothing.
    ''' </summary>
    Private Shared Sub SetSlotTextBoxColor(SetupEdit As SetupEdit, slot As Integer, input As Integer, color As Color)
        Select Case slot
            Case 1
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx11.BackColor = color
                    Case 2 : SetupEdit.SlotTxBx12.BackColor = color
                    Case 3 : SetupEdit.SlotTxBx13.BackColor = color
                    Case 4 : SetupEdit.SlotTxBx14.BackColor = color
                End Select
            Case 2
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx21.BackColor = color
                    Case 2 : SetupEdit.SlotTxBx22.BackColor = color
                    Case 3 : SetupEdit.SlotTxBx23.BackColor = color
                    Case 4 : SetupEdit.SlotTxBx24.BackColor = color
                End Select
            Case 3
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx31.BackColor = color
                    Case 2 : SetupEdit.SlotTxBx32.BackColor = color
                    Case 3 : SetupEdit.SlotTxBx33.BackColor = color
                    Case 4 : SetupEdit.SlotTxBx34.BackColor = color
                End Select
            Case 4
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx41.BackColor = color
                    Case 2 : SetupEdit.SlotTxBx42.BackColor = color
                    Case 3 : SetupEdit.SlotTxBx43.BackColor = color
                    Case 4 : SetupEdit.SlotTxBx44.BackColor = color
                End Select
            Case 5
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx51.BackColor = color
                    Case 2 : SetupEdit.SlotTxBx52.BackColor = color
                    Case 3 : SetupEdit.SlotTxBx53.BackColor = color
                    Case 4 : SetupEdit.SlotTxBx54.BackColor = color
                End Select
            Case 6
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx61.BackColor = color
                    Case 2 : SetupEdit.SlotTxBx62.BackColor = color
                    Case 3 : SetupEdit.SlotTxBx63.BackColor = color
                    Case 4 : SetupEdit.SlotTxBx64.BackColor = color
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Reads one units code for a slot input and writes its caption through GetUnitsText. On a
    ''' failed read, the Units label keeps its old text.
    ''' </summary>
    Private Shared Sub ReadAndSetSlotUnits(ComPort As AxMBAXPLib.AxMbaxp, SetupEdit As SetupEdit, ControlMain As Main1, slot As Integer, input As Integer, NetworkAddr As Integer)
        ' The register is a base address plus a per-slot stride of &HDC and a per-input stride of
        ' &H6E. For example, slot 2, input 2 gives &H6C34 + &HDC + &H6E = &H6D7E, while slot 1,
        ' input 1 reads &H6C34 itself.
        Dim unitsRegister As Integer = &H6C34 + ((slot - 1) * &HDC) + ((input - 1) * &H6E)
        Dim unitsText As String

        ComPort.ReadHoldingRegisters(0, NetworkAddr, unitsRegister, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            unitsText = GetUnitsText(ComPort(0, 0), ControlMain.Units)
            SetSlotUnits(SetupEdit, slot, input, unitsText)
        End If
    End Sub

    ''' <summary>
    ''' Writes the units caption to the UnitsNM label for slot N, input M. Out-of-range pairs are
    ''' ignored.
    ''' </summary>
    Private Shared Sub SetSlotUnits(SetupEdit As SetupEdit, slot As Integer, input As Integer, unitsText As String)
        Select Case slot
            Case 1
                Select Case input
                    Case 1 : SetupEdit.Units11.Text = unitsText
                    Case 2 : SetupEdit.Units12.Text = unitsText
                    Case 3 : SetupEdit.Units13.Text = unitsText
                    Case 4 : SetupEdit.Units14.Text = unitsText
                End Select
            Case 2
                Select Case input
                    Case 1 : SetupEdit.Units21.Text = unitsText
                    Case 2 : SetupEdit.Units22.Text = unitsText
                    Case 3 : SetupEdit.Units23.Text = unitsText
                    Case 4 : SetupEdit.Units24.Text = unitsText
                End Select
            Case 3
                Select Case input
                    Case 1 : SetupEdit.Units31.Text = unitsText
                    Case 2 : SetupEdit.Units32.Text = unitsText
                    Case 3 : SetupEdit.Units33.Text = unitsText
                    Case 4 : SetupEdit.Units34.Text = unitsText
                End Select
            Case 4
                Select Case input
                    Case 1 : SetupEdit.Units41.Text = unitsText
                    Case 2 : SetupEdit.Units42.Text = unitsText
                    Case 3 : SetupEdit.Units43.Text = unitsText
                    Case 4 : SetupEdit.Units44.Text = unitsText
                End Select
            Case 5
                Select Case input
                    Case 1 : SetupEdit.Units51.Text = unitsText
                    Case 2 : SetupEdit.Units52.Text = unitsText
                    Case 3 : SetupEdit.Units53.Text = unitsText
                    Case 4 : SetupEdit.Units54.Text = unitsText
                End Select
            Case 6
                Select Case input
                    Case 1 : SetupEdit.Units61.Text = unitsText
                    Case 2 : SetupEdit.Units62.Text = unitsText
                    Case 3 : SetupEdit.Units63.Text = unitsText
                    Case 4 : SetupEdit.Units64.Text = unitsText
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Replaces the text of the addressed slot text box. Limit rows use this to show their "Slot n
    ''' Limit 1" caption.
    ''' </summary>
    Private Shared Sub SetSlotText(SetupEdit As SetupEdit, slot As Integer, input As Integer, text As String)
        Select Case slot
            Case 1
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx11.Text = text
                    Case 2 : SetupEdit.SlotTxBx12.Text = text
                    Case 3 : SetupEdit.SlotTxBx13.Text = text
                    Case 4 : SetupEdit.SlotTxBx14.Text = text
                End Select
            Case 2
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx21.Text = text
                    Case 2 : SetupEdit.SlotTxBx22.Text = text
                    Case 3 : SetupEdit.SlotTxBx23.Text = text
                    Case 4 : SetupEdit.SlotTxBx24.Text = text
                End Select
            Case 3
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx31.Text = text
                    Case 2 : SetupEdit.SlotTxBx32.Text = text
                    Case 3 : SetupEdit.SlotTxBx33.Text = text
                    Case 4 : SetupEdit.SlotTxBx34.Text = text
                End Select
            Case 4
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx41.Text = text
                    Case 2 : SetupEdit.SlotTxBx42.Text = text
                    Case 3 : SetupEdit.SlotTxBx43.Text = text
                    Case 4 : SetupEdit.SlotTxBx44.Text = text
                End Select
            Case 5
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx51.Text = text
                    Case 2 : SetupEdit.SlotTxBx52.Text = text
                    Case 3 : SetupEdit.SlotTxBx53.Text = text
                    Case 4 : SetupEdit.SlotTxBx54.Text = text
                End Select
            Case 6
                Select Case input
                    Case 1 : SetupEdit.SlotTxBx61.Text = text
                    Case 2 : SetupEdit.SlotTxBx62.Text = text
                    Case 3 : SetupEdit.SlotTxBx63.Text = text
                    Case 4 : SetupEdit.SlotTxBx64.Text = text
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Loads the four LP check boxes from the saved setup values and blanks every set point label.
    ''' The blanking matters because later steps decide by label text. The connection steps write
    ''' fresh captions, and FinalizeLoopStates only acts on rows whose caption says "is not
    ''' connected". Captions that the layout routines put in SPLbl1 and SPLbl2 are discarded here.
    ''' </summary>
    Private Shared Sub SetCheckboxStates(SetupEdit As SetupEdit, SetupInfoTemp As SetupInfo)
        ' Set up check box states used to determine if control loops need to have set points selected
        SetupEdit.LP1CkBx.Checked = SetupInfoTemp.LP1CkBx
        SetupEdit.LP2CkBx.Checked = SetupInfoTemp.LP2CkBx
        SetupEdit.LP3CkBx.Checked = SetupInfoTemp.LP3CkBx
        SetupEdit.LP4CkBx.Checked = SetupInfoTemp.LP4CkBx

        ' Clear set point labels
        SetupEdit.SPLbl1.Text = ""
        SetupEdit.SPLbl2.Text = ""
        SetupEdit.SPLbl3.Text = ""
        SetupEdit.SPLbl4.Text = ""
    End Sub

    ''' <summary>
    ''' Walks rows 1–4 in order and treats a row as a control loop only when its title contains
    ''' "Control". Rows with cleared titles, such as the hidden rows of smaller layouts, also go to
    ''' ConfigureNonControlLoop. Row 1 is handled first, and GetControlLoopAddress consults
    ''' SetupInfoTemp.CascadeUsed1, which ConfigureNonControlLoop sets when row 1 is not a control
    ''' loop.
    ''' </summary>
    Private Shared Sub ConfigureControlLoopConnections(ComPort As AxMBAXPLib.AxMbaxp, SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        ' Check for loops being maintained by the Profile block (Profile's setpoints)
        For i As Integer = 1 To 4
            If IsControlLoop(SetupEdit, i) Then
                ConfigureControlLoopConnection(ComPort, SetupEdit, ControlMain, SetupInfoTemp, i)
            Else
                ConfigureNonControlLoop(SetupEdit, SetupInfoTemp, i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Decides by the title text set in ConfigureUIForWELVIMEXType: "Control Loop n" counts, while
    ''' "Cascade Loop n" and an empty title do not. Changing those title wordings changes which rows
    ''' read a set point register.
    ''' </summary>
    Private Shared Function IsControlLoop(SetupEdit As SetupEdit, loopNumber As Integer) As Boolean
        Dim loopText As String = ""

        Select Case loopNumber
            Case 1
                loopText = SetupEdit.LoopLbl1.Text
            Case 2
                loopText = SetupEdit.LoopLbl2.Text
            Case 3
                loopText = SetupEdit.LoopLbl3.Text
            Case 4
                loopText = SetupEdit.LoopLbl4.Text
        End Select

        ' String.Contains is an ordinal, case-sensitive test, so a title spelled "control" in
        ' lower case would not count.
        Return loopText.Contains("Control")
    End Function

    ''' <summary>
    ''' Reads the single register chosen by GetControlLoopAddress and passes its value to
    ''' ConfigureLoopConnection. When the read fails, the row keeps the check box state from
    ''' SetCheckboxStates and its blank set point label. FinalizeLoopStates then leaves it alone,
    ''' because a blank caption does not contain "is not connected".
    ''' </summary>
    Private Shared Sub ConfigureControlLoopConnection(ComPort As AxMBAXPLib.AxMbaxp, SetupEdit As SetupEdit, ControlMain As Main1, SetupInfoTemp As SetupInfo, loopNumber As Integer)
        Dim SPAddress As Integer = GetControlLoopAddress(loopNumber, SetupInfoTemp)
        Dim ProfileSPNumber As Integer

        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, SPAddress, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            ProfileSPNumber = ComPort(0, 0)
            ConfigureLoopConnection(SetupEdit, ControlMain, loopNumber, ProfileSPNumber, SetupInfoTemp)
        End If
    End Sub

    ''' <summary>
    ''' Without a cascade, rows 1–4 read &amp;HB06, &amp;HBA6, &amp;HC46 and &amp;HCE6, which are
    ''' spaced &amp;HA0 apart. With CascadeUsed1 True the table shifts by one row: row 2 reads
    ''' &amp;HB06, row 3 reads &amp;HBA6 and row 4 reads &amp;HC46. Any other row number falls back
    ''' to &amp;HB06.
    ''' </summary>
    Private Shared Function GetControlLoopAddress(loopNumber As Integer, SetupInfoTemp As SetupInfo) As Integer
        If SetupInfoTemp.CascadeUsed1 = False Then
            Select Case loopNumber
                Case 1 : Return &HB06
                Case 2 : Return &HBA6
                Case 3 : Return &HC46
                Case 4 : Return &HCE6
                Case Else : Return &HB06
            End Select
        Else
            Select Case loopNumber
                Case 2 : Return &HB06
                Case 3 : Return &HBA6
                Case 4 : Return &HC46
                Case Else : Return &HB06
            End Select
        End If
    End Function

    ''' <summary>
    ''' Register values 1775 to 1778 link the row to profile set points SP1 to SP4, while 61 and
    ''' every other value mean no link. For example, row 3 reading 1776 gets the "connected to SP2"
    ''' caption, PV2Title takes row 3's name, and PV3Number becomes 2.
    ''' </summary>
    Private Shared Sub ConfigureLoopConnection(SetupEdit As SetupEdit, ControlMain As Main1, loopNumber As Integer, ProfileSPNumber As Integer, SetupInfoTemp As SetupInfo)
        Select Case ProfileSPNumber
            Case 61
                ' Not connected
                SetLoopNotConnected(SetupEdit, loopNumber)
            Case 1775
                ' SP1
                SetLoopConnected(SetupEdit, ControlMain, loopNumber, 1, "SP1", SetupInfoTemp)
            Case 1776
                ' SP2
                SetLoopConnected(SetupEdit, ControlMain, loopNumber, 2, "SP2", SetupInfoTemp)
            Case 1777
                ' SP3
                SetLoopConnected(SetupEdit, ControlMain, loopNumber, 3, "SP3", SetupInfoTemp)
            Case 1778
                ' SP4
                SetLoopConnected(SetupEdit, ControlMain, loopNumber, 4, "SP4", SetupInfoTemp)
            Case Else
                ' Not connected (unexpected value)
                SetLoopNotConnected(SetupEdit, loopNumber)
        End Select
    End Sub

    ''' <summary>
    ''' Disables and unchecks the row's LP check box and sets its unit label to "None".
    ''' FinalizeLoopStates later re-enables the box, still unchecked, when the row is visible.
    ''' </summary>
    Private Shared Sub SetLoopNotConnected(SetupEdit As SetupEdit, loopNumber As Integer)
        SetLoopLabel(SetupEdit, loopNumber, "Control Loop is not connected" + vbCrLf + "to Profile Block")
        SetLoopCheckbox(SetupEdit, loopNumber, False, False)
        SetLoopUnitLabel(SetupEdit, loopNumber, "None")
    End Sub

    ''' <summary>
    ''' Captions the row with the set point name and enables and checks its LP box. It then links
    ''' two ways: PVnTitle, chosen by spNumber, gets the row's name box text, and PVnNumber, chosen
    ''' by loopNumber, gets spNumber. If two rows link to the same set point, the row handled later
    ''' sets the title.
    ''' </summary>
    Private Shared Sub SetLoopConnected(SetupEdit As SetupEdit, ControlMain As Main1, loopNumber As Integer, spNumber As Integer, spName As String, SetupInfoTemp As SetupInfo)
        SetLoopLabel(SetupEdit, loopNumber, String.Format("Control Loop is connected{0}to {1} of Profile Block", vbCrLf, spName))
        SetLoopCheckbox(SetupEdit, loopNumber, True, True)

        Dim controlName As String = GetControlName(SetupEdit, loopNumber)
        SetPVTitle(ControlMain, spNumber, controlName)
        SetPVNumber(ControlMain, loopNumber, spNumber)
    End Sub

    ''' <summary>
    ''' Writes a row's set point caption. These texts are what IsLoopNotConnected later searches.
    ''' </summary>
    Private Shared Sub SetLoopLabel(SetupEdit As SetupEdit, loopNumber As Integer, text As String)
        Select Case loopNumber
            Case 1 : SetupEdit.SPLbl1.Text = text
            Case 2 : SetupEdit.SPLbl2.Text = text
            Case 3 : SetupEdit.SPLbl3.Text = text
            Case 4 : SetupEdit.SPLbl4.Text = text
        End Select
    End Sub

    ''' <summary>
    ''' The enabled and checked values are set independently. A not-connected row uses False/False,
    ''' a connected row True/True, and FinalizeLoopStates True/False.
    ''' </summary>
    Private Shared Sub SetLoopCheckbox(SetupEdit As SetupEdit, loopNumber As Integer, enabled As Boolean, checked As Boolean)
        Select Case loopNumber
            Case 1
                SetupEdit.LP1CkBx.Enabled = enabled
                SetupEdit.LP1CkBx.Checked = checked
            Case 2
                SetupEdit.LP2CkBx.Enabled = enabled
                SetupEdit.LP2CkBx.Checked = checked
            Case 3
                SetupEdit.LP3CkBx.Enabled = enabled
                SetupEdit.LP3CkBx.Checked = checked
            Case 4
                SetupEdit.LP4CkBx.Enabled = enabled
                SetupEdit.LP4CkBx.Checked = checked
        End Select
    End Sub

    ''' <summary>
    ''' Overwrites the row's unit label; SetLoopNotConnected passes "None" here for rows without a
    ''' profile link.
    ''' </summary>
    Private Shared Sub SetLoopUnitLabel(SetupEdit As SetupEdit, loopNumber As Integer, text As String)
        Select Case loopNumber
            Case 1 : SetupEdit.CntrlUnitLbl1.Text = text
            Case 2 : SetupEdit.CntrlUnitLbl2.Text = text
            Case 3 : SetupEdit.CntrlUnitLbl3.Text = text
            Case 4 : SetupEdit.CntrlUnitLbl4.Text = text
        End Select
    End Sub

    ''' <summary>
    ''' Returns the row's name box text, or "" for a row number outside 1–4.
    ''' </summary>
    Private Shared Function GetControlName(SetupEdit As SetupEdit, loopNumber As Integer) As String
        Select Case loopNumber
            Case 1 : Return SetupEdit.CntrlTxBx1.Text
            Case 2 : Return SetupEdit.CntrlTxBx2.Text
            Case 3 : Return SetupEdit.CntrlTxBx3.Text
            Case 4 : Return SetupEdit.CntrlTxBx4.Text
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Indexed by set point number, not row number. A spNumber outside 1–4 leaves every title
    ''' unchanged.
    ''' </summary>
    Private Shared Sub SetPVTitle(ControlMain As Main1, spNumber As Integer, title As String)
        Select Case spNumber
            Case 1 : ControlMain.PV1Title = title
            Case 2 : ControlMain.PV2Title = title
            Case 3 : ControlMain.PV3Title = title
            Case 4 : ControlMain.PV4Title = title
        End Select
    End Sub

    ''' <summary>
    ''' Indexed by row number. These values overwrite the PV numbers restored from SetupInfoTemp in
    ''' ConfigureUIForWELVIMEXType, but only for rows found connected.
    ''' </summary>
    Private Shared Sub SetPVNumber(ControlMain As Main1, loopNumber As Integer, spNumber As Integer)
        Select Case loopNumber
            Case 1 : ControlMain.PV1Number = spNumber
            Case 2 : ControlMain.PV2Number = spNumber
            Case 3 : ControlMain.PV3Number = spNumber
            Case 4 : ControlMain.PV4Number = spNumber
        End Select
    End Sub

    ''' <summary>
    ''' Any row that is not a control loop gets the cascade "not connected" caption and its unit
    ''' label from the saved UnitN value. Rows 1 and 2 also set CascadeUsed1 or CascadeUsed2 on the
    ''' setup record, and this happens even for a row whose title was cleared.
    ''' ConfigureCascadeLoopConnections may afterwards replace the caption for a cascade row.
    ''' </summary>
    Private Shared Sub ConfigureNonControlLoop(SetupEdit As SetupEdit, SetupInfoTemp As SetupInfo, loopNumber As Integer)
        SetLoopLabel(SetupEdit, loopNumber, "Cascade Loop is not connected" + vbCrLf + "to Profile Block")

        Select Case loopNumber
            Case 1
                SetupEdit.CntrlUnitLbl1.Text = SetupInfoTemp.Unit1
                SetupInfoTemp.CascadeUsed1 = True
            Case 2
                SetupEdit.CntrlUnitLbl2.Text = SetupInfoTemp.Unit2
                SetupInfoTemp.CascadeUsed2 = True
            Case 3
                SetupEdit.CntrlUnitLbl3.Text = SetupInfoTemp.Unit3
            Case 4
                SetupEdit.CntrlUnitLbl4.Text = SetupInfoTemp.Unit4
        End Select
    End Sub

    ''' <summary>
    ''' A cascade row counts as linked to the profile only when its title contains "Cascade" and the
    ''' saved LPnCkBx is True. The set point number comes from the saved PV1Number or PV2Number. For
    ''' example, row 1 titled "Cascade Loop 1" with PV1Number 3 gets the "connected to SP3" caption
    ''' and LPBtn1 "YES". Rows 3 and 4 are never examined here.
    ''' </summary>
    Private Shared Sub ConfigureCascadeLoopConnections(SetupEdit As SetupEdit, SetupInfoTemp As SetupInfo)
        ' Check for loops being maintained by the Profile block (Profile's setpoints)
        If SetupEdit.LoopLbl1.Text.Contains("Cascade") AndAlso SetupInfoTemp.LP1CkBx = True Then
            ConfigureCascadeConnection(SetupEdit, 1, SetupInfoTemp.PV1Number)
            SetupEdit.LPBtn1.Text = "YES"
        End If

        If SetupEdit.LoopLbl2.Text.Contains("Cascade") AndAlso SetupInfoTemp.LP2CkBx = True Then
            ConfigureCascadeConnection(SetupEdit, 2, SetupInfoTemp.PV2Number)
            SetupEdit.LPBtn2.Text = "YES"
        End If
    End Sub

    ''' <summary>
    ''' Builds "SPn" from pvNumber with no range check, so a saved PV number of 0 would produce
    ''' "SP0" in the caption.
    ''' </summary>
    Private Shared Sub ConfigureCascadeConnection(SetupEdit As SetupEdit, loopNumber As Integer, pvNumber As Integer)
        Dim spName As String = String.Format("SP{0}", pvNumber)
        Dim connectionText As String = String.Format("Cascade Loop is connected{0}to {1} of Profile Block", vbCrLf, spName)
        SetLoopLabel(SetupEdit, loopNumber, connectionText)
    End Sub

    ''' <summary>
    ''' Runs last, once every caption is settled. Each visible row whose caption says "is not
    ''' connected" gets an enabled, unchecked LP box, whether it is a control row or a cascade row.
    ''' Hidden rows and connected rows keep their current check box state.
    ''' </summary>
    Private Shared Sub FinalizeLoopStates(SetupEdit As SetupEdit)
        ' Make sure all loops are configured correctly
        For i As Integer = 1 To 4
            If IsLoopNotConnected(SetupEdit, i) AndAlso IsLoopVisible(SetupEdit, i) Then
                ' Enable the check box and clear it
                SetLoopCheckbox(SetupEdit, i, True, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A substring test on the set point caption. Both "Control Loop is not connected" and "Cascade
    ''' Loop is not connected" match, while a blank caption or any "is connected" caption does not.
    ''' </summary>
    Private Shared Function IsLoopNotConnected(SetupEdit As SetupEdit, loopNumber As Integer) As Boolean
        Dim loopText As String = ""

        Select Case loopNumber
            Case 1 : loopText = SetupEdit.SPLbl1.Text
            Case 2 : loopText = SetupEdit.SPLbl2.Text
            Case 3 : loopText = SetupEdit.SPLbl3.Text
            Case 4 : loopText = SetupEdit.SPLbl4.Text
        End Select

        Return loopText.Contains("is not connected")
    End Function

    ''' <summary>
    ''' Uses SPLblN.Visible as the row's visibility, which SetControlVisibility keeps in step with
    ''' the rest of the row. The Windows Forms getter reports False while the form or a parent
    ''' container is hidden, so the result depends on the form being shown when WELVIMEXValues runs.
    ''' </summary>
    Private Shared Function IsLoopVisible(SetupEdit As SetupEdit, loopNumber As Integer) As Boolean
        Select Case loopNumber
            Case 1 : Return SetupEdit.SPLbl1.Visible
            Case 2 : Return SetupEdit.SPLbl2.Visible
            Case 3 : Return SetupEdit.SPLbl3.Visible
            Case 4 : Return SetupEdit.SPLbl4.Visible
            Case Else : Return False
        End Select
    End Function

#End Region

End Class
