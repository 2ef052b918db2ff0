Imports System.Threading
Imports System.Data.SqlClient
Imports System.Math
Imports System.IO.File
Imports System.Threading.Thread
Imports Microsoft.VisualBasic.Conversion
Partial Public Class Send

    ''' <summary>
    ''' Uploads the rows of ProfileEditor.TempProfile to the controller at
    ''' SetupInfoTemp.NetworkAddr, sending one Modbus write at a time through handle 0 of ComPort.
    ''' It then stores a copy of the table on ControlMain and points the editor's list box at the
    ''' sent profile. Every register address is a field offset (4500, 4502, 4504 and so on) plus 100
    ''' per step, 1000 per profile slot and SetupInfoTemp.RuiOffset. Each write is set up, filled
    ''' and sent before the next one reuses the same handle, so the order of calls inside each block
    ''' matters.
    ''' </summary>
    Public Shared Sub PMProfileValues(ByVal ControlMain As Main1, ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo, ByVal ProfileEditor As IProfileEditor)
        ' Caption of the viewer form that goes with this ControlMain, later compared with the
        ' captions of open forms. It stays empty when ControlMain.Name is not one of ControlMain1
        ' to ControlMain50.
        Dim ViewerCaption As String = ""
        ' ProfileOffset keeps its 0 unless the EditProfileFlag branch below sets it. When that
        ' flag is False, the steps are written to the first block, which starts at 4500 plus
        ' RuiOffset.
        Dim ProfileNum As Integer = 0, ProfileOffset As Integer = 0
        ' Count counts steps in the clearing loop and is then set to the one-based row number in
        ' the upload loop.
        Dim Count As Integer = 0
        Try
            ' The caption is taken from the trailing number of the control's Name, so ControlMain7
            ' gives "Profile Viewer 7". Any other name matches no case.
            Select Case ControlMain.Name
                Case "ControlMain1"
                    ViewerCaption = "Profile Viewer 1"
                Case "ControlMain2"
                    ViewerCaption = "Profile Viewer 2"
                Case "ControlMain3"
                    ViewerCaption = "Profile Viewer 3"
                Case "ControlMain4"
                    ViewerCaption = "Profile Viewer 4"
                Case "ControlMain5"
                    ViewerCaption = "Profile Viewer 5"
                Case "ControlMain6"
                    ViewerCaption = "Profile Viewer 6"
                Case "ControlMain7"
                    ViewerCaption = "Profile Viewer 7"
                Case "ControlMain8"
                    ViewerCaption = "Profile Viewer 8"
                Case "ControlMain9"
                    ViewerCaption = "Profile Viewer 9"
                Case "ControlMain10"
                    ViewerCaption = "Profile Viewer 10"
                Case "ControlMain11"
                    ViewerCaption = "Profile Viewer 11"
                Case "ControlMain12"
                    ViewerCaption = "Profile Viewer 12"
                Case "ControlMain13"
                    ViewerCaption = "Profile Viewer 13"
                Case "ControlMain14"
                    ViewerCaption = "Profile Viewer 14"
                Case "ControlMain15"
                    ViewerCaption = "Profile Viewer 15"
                Case "ControlMain16"
                    ViewerCaption = "Profile Viewer 16"
                Case "ControlMain17"
                    ViewerCaption = "Profile Viewer 17"
                Case "ControlMain18"
                    ViewerCaption = "Profile Viewer 18"
                Case "ControlMain19"
                    ViewerCaption = "Profile Viewer 19"
                Case "ControlMain20"
                    ViewerCaption = "Profile Viewer 20"
                Case "ControlMain21"
                    ViewerCaption = "Profile Viewer 21"
                Case "ControlMain22"
                    ViewerCaption = "Profile Viewer 22"
                Case "ControlMain23"
                    ViewerCaption = "Profile Viewer 23"
                Case "ControlMain24"
                    ViewerCaption = "Profile Viewer 24"
                Case "ControlMain25"
                    ViewerCaption = "Profile Viewer 25"
                Case "ControlMain26"
                    ViewerCaption = "Profile Viewer 26"
                Case "ControlMain27"
                    ViewerCaption = "Profile Viewer 27"
                Case "ControlMain28"
                    ViewerCaption = "Profile Viewer 28"
                Case "ControlMain29"
                    ViewerCaption = "Profile Viewer 29"
                Case "ControlMain30"
                    ViewerCaption = "Profile Viewer 30"
                Case "ControlMain31"
                    ViewerCaption = "Profile Viewer 31"
                Case "ControlMain32"
                    ViewerCaption = "Profile Viewer 32"
                Case "ControlMain33"
                    ViewerCaption = "Profile Viewer 33"
                Case "ControlMain34"
                    ViewerCaption = "Profile Viewer 34"
                Case "ControlMain35"
                    ViewerCaption = "Profile Viewer 35"
                Case "ControlMain36"
                    ViewerCaption = "Profile Viewer 36"
                Case "ControlMain37"
                    ViewerCaption = "Profile Viewer 37"
                Case "ControlMain38"
                    ViewerCaption = "Profile Viewer 38"
                Case "ControlMain39"
                    ViewerCaption = "Profile Viewer 39"
                Case "ControlMain40"
                    ViewerCaption = "Profile Viewer 40"
                Case "ControlMain41"
                    ViewerCaption = "Profile Viewer 41"
                Case "ControlMain42"
                    ViewerCaption = "Profile Viewer 42"
                Case "ControlMain43"
                    ViewerCaption = "Profile Viewer 43"
                Case "ControlMain44"
                    ViewerCaption = "Profile Viewer 44"
                Case "ControlMain45"
                    ViewerCaption = "Profile Viewer 45"
                Case "ControlMain46"
                    ViewerCaption = "Profile Viewer 46"
                Case "ControlMain47"
                    ViewerCaption = "Profile Viewer 47"
                Case "ControlMain48"
                    ViewerCaption = "Profile Viewer 48"
                Case "ControlMain49"
                    ViewerCaption = "Profile Viewer 49"
                Case "ControlMain50"
                    ViewerCaption = "Profile Viewer 50"
            End Select

            ' If the step-type combo box still shows its placeholder text, the profile counts as
            ' not built and nothing is sent. A Nothing SelectedItem makes ToString throw, and the
            ' outer Catch receives that exception.
            If ProfileEditor.StepTypeCmboBx.SelectedItem.ToString <> "Select Step Type" Then
                ' The bar is advanced by hand at fixed points: 1 before the clearing writes, 2
                ' before the steps, then 3 and upward per row.
                ProfileEditor.ProfileProgressBar1.Visible = True
                ProfileEditor.ProfileProgressBar1.Value = 1
                ' Only while an existing profile is being edited is the target slot chosen and its
                ' first ten steps overwritten before the new steps go out.
                If ProfileEditor.EditProfileFlag = True Then
                    ' The slot comes from whichever selector is on screen: PMProfCmBx when it is
                    ' visible, otherwise ProfileLstBx.
                    If ProfileEditor.PMProfCmBx.Visible = True Then
                        ProfileNum = ProfileEditor.PMProfCmBx.SelectedIndex
                    Else
                        ProfileNum = ProfileEditor.ProfileLstBx.SelectedIndex
                    End If
                    ' Slots are 1000 registers apart, so slot 2 maps to offset 2000. An index
                    ' outside 0 to 3, such as -1 when nothing is selected, leaves the offset at 0.
                    Select Case ProfileNum
                        Case 0
                            ProfileOffset = 0
                        Case 1
                            ProfileOffset = 1000
                        Case 2
                            ProfileOffset = 2000
                        Case 3
                            ProfileOffset = 3000
                    End Select
                    ' Writes the value 50 into the step-type register of steps 0 through 9 of the
                    ' chosen slot. This is the same register that later receives each step's type
                    ' code. With slot 1 and RuiOffset 0 the addresses run 5500, 5600 and so on up
                    ' to 6400.
                    For Count = 0 To 9
                        ' PresetSingleRegister sets up handle 0 for one holding-register write to
                        ' the device at NetworkAddr. set_Register fills slot 0 of that handle, and
                        ' UpdateOnce sends it once. Every write in this method reuses handle 0, so
                        ' each set-up, fill and send must finish before the next set-up starts.
                        ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + ProfileOffset + Count * 100 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                        ComPort.set_Register(0, 0, (CType(50, Short)))
                        ComPort.UpdateOnce(0)
                        ' A failed F4CommOK throws, which ends the send in the outer Catch. The
                        ' same pattern follows every send below.
                        If WaitFor.F4CommOK(ComPort) = True Then
                        Else
                            Throw New Exception("Communication Error.")
                        End If
                    Next
                End If
                ' Without EditProfileFlag the bar moves from 1 to 2 with no writes in between.
                ProfileEditor.ProfileProgressBar1.Value = 2
                ' PBValue climbs by one per row and stops at 10. Rows 0 to 7 therefore show 3 to
                ' 10, and every later row leaves the bar at 10.
                Dim PBValue As Integer = 3
                ' Rows are sent in table order, and row i becomes step i of the slot. An empty
                ' table sends no steps but still has its copy stored below.
                For i As Integer = 0 To ProfileEditor.TempProfile.Rows.Count - 1
                    Count = i + 1
                    ProfileEditor.ProfileProgressBar1.Value = PBValue
                    If PBValue < 10 Then PBValue = PBValue + 1
                    ' A DataRow indexer returns DBNull.Value rather than Nothing for an empty
                    ' cell, so this test checks for DBNull and skips rows whose StepType is blank.
                    If Not IsDBNull(ProfileEditor.TempProfile.Rows(i)("StepType")) Then
                        ' The cell's value is compared with each label. A type that matches none
                        ' of them sends no type-specific writes, but the event outputs after this
                        ' Select are still written for that row.
                        Select Case ProfileEditor.TempProfile.Rows(i)("StepType")
                            Case "Ramp Time"

                                ' The step's base address is 4500 + i * 100 + ProfileOffset +
                                ' RuiOffset. For step 3 in slot 2 with RuiOffset 0, that is 4500 +
                                ' 300 + 2000 = 6800. The fields below sit at fixed distances from
                                ' it: hours at +4, minutes at +6, seconds at +8.
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(143, Short)))  '143 = Advance Ramp Time
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' The duration is split across three registers. CType to Short
                                ' throws on DBNull or on a value outside -32768 to 32767. That
                                ' exception ends the whole upload in the outer Catch and leaves
                                ' later steps unsent.
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4504 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("Hours"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4506 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("Minutes"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4508 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("Seconds"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' Setpoints are floats, so this write covers two consecutive
                                ' registers, 4502 and 4503 relative to the step, and set_Float
                                ' places the Single across them.
                                ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4502 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.set_Float(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("TargetSP1"), Single)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' The second setpoint sits at offset 54 within the step, for
                                ' example 6854 for the step whose base is 6800.
                                ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4554 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.set_Float(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("TargetSP2"), Single)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                            ' A soak step carries only its type code and duration; no setpoint is
                            ' written for it.
                            Case "Soak"
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(87, Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4504 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("Hours"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4506 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("Minutes"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4508 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("Seconds"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                            ' A rate step sends setpoints and rates instead of a duration.
                            Case "Ramp Rate"
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(81, Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' These are the same two float setpoints as in the ramp-time step,
                                ' at offsets 2 and 54.
                                ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4502 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.set_Float(0, 0, CType(ProfileEditor.TempProfile.Rows(i)("TargetSP1"), Single))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4554 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.set_Float(0, 0, CType(ProfileEditor.TempProfile.Rows(i)("TargetSP2"), Single))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' Rate1 and Rate2 are floats of two registers each, at 4510 and
                                ' 4610 plus the step's other offsets. For step 1 in slot 0 with
                                ' RuiOffset 0 they go to 4610 and 4710.
                                ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4510 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.set_Float(0, 0, CType(ProfileEditor.TempProfile.Rows(i)("Rate1"), Single))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4610 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                ComPort.set_Float(0, 0, CType(ProfileEditor.TempProfile.Rows(i)("Rate2"), Single))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                            ' A jump step writes its type code, then the target step number at
                            ' offset 22 and the repeat count at offset 24.
                            Case "Jump"
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(116, Short))) '116 = Jump to Selected Step
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4522 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("JumpStep"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' JumpCount is cast to Short like JumpStep, so a blank or
                                ' out-of-range cell ends the upload in the outer Catch.
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4524 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("JumpCount"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                            ' An end step writes its type code and then the end action at offset
                            ' 26. User, Off and Hold map to 100, 62 and 47.
                            Case "End"
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(27, Short))) '27 = End Profile
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4526 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ' Any other EndStep1 text makes no set_Register call, so no new
                                ' value is placed before UpdateOnce sends.
                                Select Case ProfileEditor.TempProfile.Rows(i)("EndStep1")
                                    Case "User"
                                        ComPort.set_Register(0, 0, (CType(100, Short)))
                                    Case "Off"
                                        ComPort.set_Register(0, 0, (CType(62, Short)))
                                    Case "Hold"
                                        ComPort.set_Register(0, 0, (CType(47, Short)))
                                End Select
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                            ' Event waits write one condition register per input: WaitCond1 at
                            ' offset 16 and WaitCond2 at 4616. None, On and Off map to 61, 63 and
                            ' 62.
                            Case "Wait Event"
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(144, Short)))  '144 = Wait for Event
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' Each condition write has its own Try, so a failure in it, such
                                ' as the ArgumentException a missing WaitCond column raises, is
                                ' swallowed. The next write still goes out instead of the upload
                                ' ending.
                                Try
                                    ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4516 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                    ' ToString turns a DBNull cell into an empty string, which
                                    ' matches no case, so no new value is placed before the send.
                                    Select Case ProfileEditor.TempProfile.Rows(i)("WaitCond1").ToString
                                        Case "None"
                                            ComPort.set_Register(0, 0, (CType(61, Short)))
                                        Case "On"
                                            ComPort.set_Register(0, 0, (CType(63, Short)))
                                        Case "Off"
                                            ComPort.set_Register(0, 0, (CType(62, Short)))
                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                Catch
                                End Try


                                Try
                                    ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4616 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(i)("WaitCond2").ToString
                                        Case "None"
                                            ComPort.set_Register(0, 0, (CType(61, Short)))
                                        Case "On"
                                            ComPort.set_Register(0, 0, (CType(63, Short)))
                                        Case "Off"
                                            ComPort.set_Register(0, 0, (CType(62, Short)))
                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                Catch
                                End Try
                            ' Process waits write only the conditions set to Above or Below. Any
                            ' other text, including None, sends nothing for that condition.
                            Case "Wait Process"
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(209, Short)))  '209 = Wait For Process
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If
                                Try
                                    ' Above and Below lead to the same two writes. VB's Or
                                    ' evaluates both comparisons.
                                    If ProfileEditor.TempProfile.Rows(i)("WaitCond1").ToString = "Above" Or ProfileEditor.TempProfile.Rows(i)("WaitCond1").ToString = "Below" Then

                                        ' Two registers are set up at offset 28, but only slot 0
                                        ' is filled, with 1 for condition 1.
                                        ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4528 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                        ComPort.set_Register(0, 0, 1)
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If

                                        ' WaitValue1 is sent as a Single across the two registers
                                        ' at offset 20. A value that cannot convert throws, and
                                        ' the Try around this block swallows it.
                                        ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4520 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                        ComPort.set_Float(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("WaitValue1"), Single)))
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If

                                    End If
                                Catch
                                End Try
                                ' Condition 2 follows the same pattern: 2 replaces 1 at offset 28,
                                ' and WaitValue2 goes to offset 20.
                                Try
                                    If ProfileEditor.TempProfile.Rows(i)("WaitCond2").ToString = "Above" Or ProfileEditor.TempProfile.Rows(i)("WaitCond2").ToString = "Below" Then

                                        ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4528 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                        ComPort.set_Register(0, 0, 2)
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If

                                        ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4520 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                        ComPort.set_Float(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("WaitValue2"), Single)))
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If
                                    End If
                                Catch
                                End Try
                            ' A combined wait sends its type code, then both event conditions
                            ' (offsets 16 and 116), then the process conditions for Above or
                            ' Below. Each block sits inside its own Try.
                            Case "Wait Both"
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(210, Short)))  '210 = Wait for Both
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' The event-condition writes are identical to those of the Wait
                                ' Event case, so a change to the mapping 61/63/62 must be made in
                                ' both places.
                                Try
                                    ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4516 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(i)("WaitCond1").ToString
                                        Case "None"
                                            ComPort.set_Register(0, 0, (CType(61, Short)))
                                        Case "On"
                                            ComPort.set_Register(0, 0, (CType(63, Short)))
                                        Case "Off"
                                            ComPort.set_Register(0, 0, (CType(62, Short)))
                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                Catch
                                End Try

                                Try
                                    ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4616 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                    Select Case ProfileEditor.TempProfile.Rows(i)("WaitCond2").ToString
                                        Case "None"
                                            ComPort.set_Register(0, 0, (CType(61, Short)))
                                        Case "On"
                                            ComPort.set_Register(0, 0, (CType(63, Short)))
                                        Case "Off"
                                            ComPort.set_Register(0, 0, (CType(62, Short)))
                                    End Select
                                    ComPort.UpdateOnce(0)
                                    If WaitFor.F4CommOK(ComPort) = True Then
                                    Else
                                        Throw New Exception("Communication Error.")
                                    End If
                                Catch
                                End Try

                                ' For the process part, condition 1 writes 1 at offset 28 and
                                ' WaitValue1 at offset 20, and condition 2 then writes 2 and
                                ' WaitValue2 to the same offsets.
                                Try
                                    If ProfileEditor.TempProfile.Rows(i)("WaitCond1").ToString = "Above" Or ProfileEditor.TempProfile.Rows(i)("WaitCond1").ToString = "Below" Then

                                        ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4528 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                        ComPort.set_Register(0, 0, 1)
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If

                                        ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4520 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                        ComPort.set_Float(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("WaitValue1"), Single)))
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If
                                    End If
                                Catch
                                End Try

                                Try
                                    If ProfileEditor.TempProfile.Rows(i)("WaitCond2").ToString = "Above" Or ProfileEditor.TempProfile.Rows(i)("WaitCond2").ToString = "Below" Then

                                        ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4528 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                        ComPort.set_Register(0, 0, 2)
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If

                                        ComPort.PresetMultipleRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 4520 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, 2, MainStartup.UpdateRate0)
                                        ComPort.set_Float(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("WaitValue2"), Single)))
                                        ComPort.UpdateOnce(0)
                                        If WaitFor.F4CommOK(ComPort) = True Then
                                        Else
                                            Throw New Exception("Communication Error.")
                                        End If
                                    End If

                                Catch
                                End Try
                            ' A timed wait sends its type code, then hours, minutes and seconds at
                            ' offsets 4, 6 and 8, then AutoStartDAY at offset 80.
                            Case "Wait Time"
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4500 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(1543, Short)))   'Timer
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4504 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("Hours"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4506 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("Minutes"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4508 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("Seconds"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                                ' AutoStartDAY is cast to Short like the time fields, so a blank
                                ' cell throws and ends the upload in the outer Catch.
                                ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4580 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, (CType(ProfileEditor.TempProfile.Rows(i)("AutoStartDAY"), Short)))
                                ComPort.UpdateOnce(0)
                                If WaitFor.F4CommOK(ComPort) = True Then
                                Else
                                    Throw New Exception("Communication Error.")
                                End If

                        End Select

                        ' Event outputs 1 and 2 are written for every row whatever its type, at
                        ' offsets 12 and 14, with On as 63 and Off as 62.
                        ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4512 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                        ' Any other text, such as a blank cell, places no new value before
                        ' UpdateOnce sends.
                        Select Case ProfileEditor.TempProfile.Rows(i)("EventOut1").ToString
                            Case "On"
                                ComPort.set_Register(0, 0, (CType(63, Short)))
                            Case "Off"
                                ComPort.set_Register(0, 0, (CType(62, Short)))
                        End Select
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                        Else
                            Throw New Exception("Communication Error.")
                        End If

                        ComPort.PresetSingleRegister(0, CType(SetupInfoTemp.NetworkAddr, Short), 4514 + (i * 100) + ProfileOffset + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                        Select Case ProfileEditor.TempProfile.Rows(i)("EventOut2").ToString
                            Case "On"
                                ComPort.set_Register(0, 0, (CType(63, Short)))
                            Case "Off"
                                ComPort.set_Register(0, 0, (CType(62, Short)))
                        End Select
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then
                        Else
                            Throw New Exception("Communication Error.")
                        End If
                    End If
                Next

                ' Chooses which ControlMain table receives the copy. Like ProfileOffset, this
                ' index follows the selector only when EditProfileFlag is set.
                Dim ProfileIndex As Integer = 0
                ' The selector rule matches the earlier one: ProfileLstBx when PMProfCmBx is
                ' hidden, otherwise PMProfCmBx.
                If ProfileEditor.PMProfCmBx.Visible = False Then
                    ProfileIndex = ProfileEditor.ProfileLstBx.SelectedIndex
                Else
                    ProfileIndex = ProfileEditor.PMProfCmBx.SelectedIndex
                End If
                If ProfileEditor.EditProfileFlag = False Then ProfileIndex = ProfileNum

                Select Case ProfileIndex

                    Case 0
                        ' DataTable.Copy duplicates both structure and rows, so later edits to
                        ' TempProfile do not alter the stored table. An index outside 0 to 3
                        ' stores nothing.
                        ControlMain.ProfileTable1 = ProfileEditor.TempProfile.Copy
                    Case 1
                        ControlMain.ProfileTable2 = ProfileEditor.TempProfile.Copy
                    Case 2
                        ControlMain.ProfileTable3 = ProfileEditor.TempProfile.Copy
                    Case 3
                        ControlMain.ProfileTable4 = ProfileEditor.TempProfile.Copy
                End Select

                For Each frm As Form In Application.OpenForms
                    If frm.Text = ViewerCaption Then
                    End If
                Next
                ' The bar is hidden only after the copy is stored. An exception earlier has it
                ' hidden by the Catch instead.
                ProfileEditor.ProfileProgressBar1.Visible = False

                ' Reselects the sent profile in the list box. Assigning SelectedIndex raises
                ' SelectedIndexChanged when the value changes. An index past the list's item count
                ' throws ArgumentOutOfRangeException, which goes to the outer Catch.
                ProfileEditor.ProfileLstBx.SelectedIndex = ProfileIndex
            Else
                ' Reached when the step-type selector still shows its placeholder; nothing is
                ' written to the controller on this path.
                MessageBox.Show("Please create a Profile before sending it to the PM Controller!")
            End If

            ' This flag is cleared on both the send path and the message path. Because it sits
            ' inside the Try, any exception above skips this line and the Catch clears the flag
            ' instead.
            MainStartup.PauseSerialComPort = False
        Catch ex As Exception
            ProfileEditor.ProfileProgressBar1.Visible = False
            MainStartup.PauseSerialComPort = False
            MessageBox.Show(ex.Message)
        End Try
    End Sub


End Class
