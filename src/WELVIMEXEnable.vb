Imports AxMBAXPLib
Imports System
''' <summary>
''' Turns on live updates for a set of data points on the MBAXP serial control, chosen from a saved
''' setup. A single shared method reads the setup's controller configuration code, loop flags,
''' limit-button flags, slot checkbox flag and variable-button flags. It calls UpdateEnable once for
''' each point that should be polled. Loop points are picked first by configuration code, followed
''' by limit points, a fixed block, slot-dependent points, variable-button points and two final
''' fixed points. The class keeps no state, so the caller passes the setup and the control on every
''' call.
''' </summary>
Public Class WELVIMEXEnable


    ''' <summary>
    ''' Enables points in one fixed order and never calls anything that disables a point. If
    ''' SetupInfoTemp is Nothing, reading WELVIMEXConfig throws a NullReferenceException, the catch
    ''' logs it, and nothing at all is enabled.
    ''' </summary>
    Public Shared Sub Comms(ByVal SetupInfoTemp As SetupInfo, ByVal ComPort As AxMbaxp)
        ' Any exception from a property read or an UpdateEnable call is caught and written to the
        ' trace log. A failure part way through leaves the earlier points enabled and skips
        ' every later one, and the caller gets no sign of it.
        Try
            ' The configuration code picks which register numbers each loop uses, and each enabled
            ' loop adds a pair of consecutive points. A code not listed here matches no case and
            ' enables no loop points, but the limit, fixed, slot and variable-button steps below
            ' still run.
            Select Case SetupInfoTemp.WELVIMEXConfig
                ' For codes "1" to "4", the code equals the number of loops checked, with pairs
                ' counting up from 244. For example, code "2" with Loop1 "YES" and Loop2 set to
                ' anything else enables only 244 and 245.
                Case "1"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(244)
                        ComPort.UpdateEnable(245)
                    End If
                Case "2"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(244)
                        ComPort.UpdateEnable(245)
                    End If
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ComPort.UpdateEnable(246)
                        ComPort.UpdateEnable(247)
                    End If

                Case "3"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(244)
                        ComPort.UpdateEnable(245)
                    End If
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ComPort.UpdateEnable(246)
                        ComPort.UpdateEnable(247)
                    End If
                    If SetupInfoTemp.Loop3 = "YES" Then
                        ComPort.UpdateEnable(248)
                        ComPort.UpdateEnable(249)
                    End If

                ' Code "4" with all four loops on enables eight points, 244 through 251, the
                ' highest loop points used anywhere in this method.
                Case "4"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(244)
                        ComPort.UpdateEnable(245)
                    End If
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ComPort.UpdateEnable(246)
                        ComPort.UpdateEnable(247)
                    End If
                    If SetupInfoTemp.Loop3 = "YES" Then
                        ComPort.UpdateEnable(248)
                        ComPort.UpdateEnable(249)
                    End If
                    If SetupInfoTemp.Loop4 = "YES" Then
                        ComPort.UpdateEnable(250)
                        ComPort.UpdateEnable(251)
                    End If
                ' Codes "6" to "9" check one to four loops. Loop1 uses 240/241 and later loops
                ' continue from 244, so 242 and 243 are never enabled in this group. Code "9" with
                ' every loop on enables 240, 241 and 244 through 249.
                Case "6"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(240)
                        ComPort.UpdateEnable(241)
                    End If
                Case "7"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(240)
                        ComPort.UpdateEnable(241)
                    End If
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ComPort.UpdateEnable(244)
                        ComPort.UpdateEnable(245)
                    End If
                Case "8"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(240)
                        ComPort.UpdateEnable(241)
                    End If
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ComPort.UpdateEnable(244)
                        ComPort.UpdateEnable(245)
                    End If
                    If SetupInfoTemp.Loop3 = "YES" Then
                        ComPort.UpdateEnable(246)
                        ComPort.UpdateEnable(247)
                    End If
                Case "9"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(240)
                        ComPort.UpdateEnable(241)
                    End If
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ComPort.UpdateEnable(244)
                        ComPort.UpdateEnable(245)
                    End If
                    If SetupInfoTemp.Loop3 = "YES" Then
                        ComPort.UpdateEnable(246)
                        ComPort.UpdateEnable(247)
                    End If
                    If SetupInfoTemp.Loop4 = "YES" Then
                        ComPort.UpdateEnable(248)
                        ComPort.UpdateEnable(249)
                    End If
                ' Codes "A" to "C" check two to four loops, with pairs packed together from 240
                ' upward and no gap.
                Case "A"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(240)
                        ComPort.UpdateEnable(241)
                    End If
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ComPort.UpdateEnable(242)
                        ComPort.UpdateEnable(243)
                    End If
                Case "B"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(240)
                        ComPort.UpdateEnable(241)
                    End If
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ComPort.UpdateEnable(242)
                        ComPort.UpdateEnable(243)
                    End If
                    If SetupInfoTemp.Loop3 = "YES" Then
                        ComPort.UpdateEnable(244)
                        ComPort.UpdateEnable(245)
                    End If
                ' Code "C" with all four loops on enables 240 through 247.
                Case "C"
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ComPort.UpdateEnable(240)
                        ComPort.UpdateEnable(241)
                    End If
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ComPort.UpdateEnable(242)
                        ComPort.UpdateEnable(243)
                    End If
                    If SetupInfoTemp.Loop3 = "YES" Then
                        ComPort.UpdateEnable(244)
                        ComPort.UpdateEnable(245)
                    End If
                    If SetupInfoTemp.Loop4 = "YES" Then
                        ComPort.UpdateEnable(246)
                        ComPort.UpdateEnable(247)
                    End If
            End Select
            ' Each limit flag adds one point only when it equals "YES"; any other value, including
            ' an empty one, leaves that point off.
            If SetupInfoTemp.LimitButton1 = "YES" Then
                ComPort.UpdateEnable(29)
            End If
            If SetupInfoTemp.LimitButton2 = "YES" Then
                ComPort.UpdateEnable(30)
            End If

            ' Points 33 to 40 are enabled on every call whatever the setup, provided nothing
            ' earlier threw.
            ComPort.UpdateEnable(33)
            ComPort.UpdateEnable(34)
            ComPort.UpdateEnable(35)
            ComPort.UpdateEnable(36)
            ComPort.UpdateEnable(37)
            ComPort.UpdateEnable(38)
            ComPort.UpdateEnable(39)
            ComPort.UpdateEnable(40)
            ' Points 41 through 64 all test the same SlotCkBx11 flag, so they switch on together:
            ' 24 points when it is True and none when it is False.
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(41)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(42)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(43)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(44)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(45)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(46)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(47)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(48)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(49)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(50)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(51)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(52)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(53)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(54)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(55)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(56)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(57)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(58)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(59)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(60)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(61)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(62)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(63)
            End If
            If SetupInfoTemp.SlotCkBx11 Then
                ComPort.UpdateEnable(64)
            End If
            ' Each of the sixteen variable-button flags enables one point, with VarButton n giving
            ' point 64 + n, so VarButton10 enables 74. These flags are tested as booleans, whereas
            ' the loop and limit flags are compared to "YES".
            If SetupInfoTemp.VarButton1 Then
                ComPort.UpdateEnable(65)
            End If
            If SetupInfoTemp.VarButton2 Then
                ComPort.UpdateEnable(66)
            End If
            If SetupInfoTemp.VarButton3 Then
                ComPort.UpdateEnable(67)
            End If
            If SetupInfoTemp.VarButton4 Then
                ComPort.UpdateEnable(68)
            End If
            If SetupInfoTemp.VarButton5 Then
                ComPort.UpdateEnable(69)
            End If
            If SetupInfoTemp.VarButton6 Then
                ComPort.UpdateEnable(70)
            End If
            If SetupInfoTemp.VarButton7 Then
                ComPort.UpdateEnable(71)
            End If
            If SetupInfoTemp.VarButton8 Then
                ComPort.UpdateEnable(72)
            End If
            If SetupInfoTemp.VarButton9 Then
                ComPort.UpdateEnable(73)
            End If
            If SetupInfoTemp.VarButton10 Then
                ComPort.UpdateEnable(74)
            End If
            If SetupInfoTemp.VarButton11 Then
                ComPort.UpdateEnable(75)
            End If
            If SetupInfoTemp.VarButton12 Then
                ComPort.UpdateEnable(76)
            End If
            If SetupInfoTemp.VarButton13 Then
                ComPort.UpdateEnable(77)
            End If
            If SetupInfoTemp.VarButton14 Then
                ComPort.UpdateEnable(78)
            End If
            If SetupInfoTemp.VarButton15 Then
                ComPort.UpdateEnable(79)
            End If
            If SetupInfoTemp.VarButton16 Then
                ComPort.UpdateEnable(80)
            End If
            ' Points 100 and 101 are enabled on every call as the final step, so they are reached
            ' only when every earlier call succeeded.
            ComPort.UpdateEnable(100)
            ComPort.UpdateEnable(101)

        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("WELVIMEXEnable.Comms failed: " & ex.ToString())
        End Try


    End Sub

End Class
