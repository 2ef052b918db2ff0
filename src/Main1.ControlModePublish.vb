Imports System.ComponentModel
Imports System.IO.Ports
Imports ChartDirector
Imports Microsoft.Office.Interop
Imports MQTTnet
Imports MQTTnet.Client
Imports Nancy
Imports Nancy.Helpers

Partial Public Class Main1
    Inherits UserControl

    ''' <summary>
    ''' Runs whenever the first loop's mode text changes, whether an operator or code changed it,
    ''' and publishes the matching mode for loop 1. The outer null test must come first: VB's And
    ''' does not short-circuit, so IsConnected would otherwise be read on a null client. Nothing is
    ''' sent until Isloaded is set and SetupInfoTemp exists.
    ''' </summary>
    Private Async Sub ControlModeTxBx1_TextChanged(sender As Object, e As EventArgs) Handles ControlModeTxBx1.TextChanged
        Try


            If MainStartup.mqClient IsNot Nothing Then
                If MainStartup.mqClient.IsConnected = True And SetupInfoTemp Is Nothing = False And Isloaded = True Then

                    Dim ControlString As String

                    Dim TopictempCMD As String
                    ' The default means any text other than "Auto" or "Manual", including an empty
                    ' box, is published as "Off".
                    ControlString = "Off"


                    ' The controller number goes into the topic, so an WelvimexNumber of 2 gives
                    ' "WELVIMEX/C2/RCMode1"; the suffix number matches the loop this handler serves.
                    TopictempCMD = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/RCMode1"

                    Dim applicationMessageCMD As MqttApplicationMessage
                    Select Case ControlModeTxBx1.Text

                        Case "Auto"

                            ControlString = "Auto"


                        Case "Manual"

                            ' The controller is sent "Man" rather than the displayed word
                            ' "Manual".
                            ControlString = "Man"


                        Case "Off"

                            ControlString = "Off"

                    End Select
                    ' Retain keeps the last mode on the broker, so a subscriber that connects
                    ' later still receives it. At-least-once delivery means the broker may get the
                    ' same message more than once, which is harmless because the message sets a
                    ' state.
                    applicationMessageCMD = (New MqttApplicationMessageBuilder).WithTopic(TopictempCMD).WithPayload(ControlString).WithAtLeastOnceQoS().WithRetainFlag(True).Build()

                    ' The await is inside the Try, so a failed publish is caught here; an
                    ' exception escaping an Async Sub could not be caught by the caller.
                    Await MainStartup.mqClient.PublishAsync(applicationMessageCMD)


                End If
            End If

        Catch ex As Exception
            ' Every failure, including a broker or connection error, only shows its message to the
            ' operator, and nothing is retried.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same logic as the loop 1 handler, but reads ControlModeTxBx2 and publishes to the RCMode2
    ''' topic.
    ''' </summary>
    Private Async Sub ControlModeTxBx2_TextChanged(sender As Object, e As EventArgs) Handles ControlModeTxBx2.TextChanged
        Try


            If MainStartup.mqClient IsNot Nothing Then
                If MainStartup.mqClient.IsConnected = True And SetupInfoTemp Is Nothing = False And Isloaded = True Then

                    Dim ControlString As String

                    Dim TopictempCMD As String
                    ControlString = "Off"


                    ' With WelvimexNumber 2 this gives "WELVIMEX/C2/RCMode2".
                    TopictempCMD = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/RCMode2"

                    Dim applicationMessageCMD As MqttApplicationMessage
                    Select Case ControlModeTxBx2.Text

                        Case "Auto"

                            ControlString = "Auto"


                        Case "Manual"

                            ControlString = "Man"


                        Case "Off"

                            ControlString = "Off"

                    End Select
                    applicationMessageCMD = (New MqttApplicationMessageBuilder).WithTopic(TopictempCMD).WithPayload(ControlString).WithAtLeastOnceQoS().WithRetainFlag(True).Build()

                    Await MainStartup.mqClient.PublishAsync(applicationMessageCMD)


                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Same logic as the loop 1 handler, but reads ControlModeTxBx3 and publishes to the RCMode3
    ''' topic.
    ''' </summary>
    Private Async Sub ControlModeTxBx3_TextChanged(sender As Object, e As EventArgs) Handles ControlModeTxBx3.TextChanged
        Try


            If MainStartup.mqClient IsNot Nothing Then
                If MainStartup.mqClient.IsConnected = True And SetupInfoTemp Is Nothing = False And Isloaded = True Then

                    Dim ControlString As String

                    Dim TopictempCMD As String
                    ControlString = "Off"


                    TopictempCMD = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/RCMode3"

                    Dim applicationMessageCMD As MqttApplicationMessage
                    Select Case ControlModeTxBx3.Text

                        Case "Auto"

                            ControlString = "Auto"


                        Case "Manual"

                            ControlString = "Man"


                        Case "Off"

                            ControlString = "Off"

                    End Select
                    applicationMessageCMD = (New MqttApplicationMessageBuilder).WithTopic(TopictempCMD).WithPayload(ControlString).WithAtLeastOnceQoS().WithRetainFlag(True).Build()

                    Await MainStartup.mqClient.PublishAsync(applicationMessageCMD)


                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Same logic as the loop 1 handler, but reads ControlModeTxBx4 and publishes to RCMode4. A
    ''' change to the mode mapping or the QoS must be made in all four handlers.
    ''' </summary>
    Private Async Sub ControlModeTxBx4_TextChanged(sender As Object, e As EventArgs) Handles ControlModeTxBx4.TextChanged
        Try


            If MainStartup.mqClient IsNot Nothing Then
                If MainStartup.mqClient.IsConnected = True And SetupInfoTemp Is Nothing = False And Isloaded = True Then

                    Dim ControlString As String

                    Dim TopictempCMD As String
                    ControlString = "Off"


                    TopictempCMD = "WELVIMEX/C" & SetupInfoTemp.WelvimexNumber.ToString & "/RCMode4"

                    Dim applicationMessageCMD As MqttApplicationMessage
                    Select Case ControlModeTxBx4.Text

                        Case "Auto"

                            ControlString = "Auto"


                        Case "Manual"

                            ControlString = "Man"


                        Case "Off"

                            ControlString = "Off"

                    End Select
                    applicationMessageCMD = (New MqttApplicationMessageBuilder).WithTopic(TopictempCMD).WithPayload(ControlString).WithAtLeastOnceQoS().WithRetainFlag(True).Build()

                    Await MainStartup.mqClient.PublishAsync(applicationMessageCMD)


                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    Partial Public Class ZoneAlarmConfig

        ''' <summary>
        ''' Zones 1 to 6 take their name from the matching SetupInfo field through CStr. Any other
        ''' number, such as 0 or 7, gets a made-up name like "Zone 7" and does not fail.
        ''' </summary>
        Public ReadOnly Property ZoneName As String
            Get
                Select Case _zoneNumber
                    Case 1 : Return CStr(_setupInfo.ZoneName1)
                    Case 2 : Return CStr(_setupInfo.ZoneName2)
                    Case 3 : Return CStr(_setupInfo.ZoneName3)
                    Case 4 : Return CStr(_setupInfo.ZoneName4)
                    Case 5 : Return CStr(_setupInfo.ZoneName5)
                    Case 6 : Return CStr(_setupInfo.ZoneName6)
                    Case Else : Return $"Zone {_zoneNumber}"
                End Select
            End Get
        End Property


    End Class
    ''' <summary>
    ''' This is a structure, so assigning it copies all five fields; changing a copy leaves the
    ''' original range unchanged.
    ''' </summary>
    Private Structure AxisRangeData
        Public XMin, XMax As DateTime
        Public YMin, YMax As Double
        Public IsValid As Boolean
    End Structure


    ''' <summary>
    ''' This is also a value type, so each copy of this status data can be changed on its own.
    ''' </summary>
    Private Structure ControllerStatusInfo
        Public ProfileStatus As Integer
        Public CommunicationOK As Boolean
        Public StepType As Integer
    End Structure


End Class
