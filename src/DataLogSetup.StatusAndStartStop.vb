Partial Public Class DataLogSetup
    Inherits Form

    ''' <summary>
    ''' Turns the stored units index into a unit name: 0 gives Seconds, 1 gives Minutes and 2 gives
    ''' Hours. Any other index, such as 5 or -1, gives Seconds. So does any exception raised while
    ''' reading DataLogSettingsTemp.
    ''' </summary>
    Private Function GetIntervalUnits() As String
        Try
            Select Case DataLogSettingsTemp.UnitsCmboBx
                Case 0
                    Return "Seconds"
                Case 1
                    Return "Minutes"
                Case 2
                    Return "Hours"
                Case Else
                    Return "Seconds"  ' Default to seconds
            End Select
        Catch
            Return "Seconds"
        End Try
    End Function
    ''' <summary>
    ''' Recursively searches for Main1 control in parent control hierarchy
    ''' </summary>
    Private Function FindMain1InControls(parent As Control) As Main1
        ' Depth-first search. Each child is tested, then its whole subtree is searched before the
        ' next sibling, so the first Main1 found in Controls order is returned.
        Try
            If parent Is Nothing Then Return Nothing

            ' Check if this control is Main1
            If TypeOf parent Is Main1 Then
                Return DirectCast(parent, Main1)
            End If

            ' Recursively check all child controls
            For Each ctrl As Control In parent.Controls
                If TypeOf ctrl Is Main1 Then
                    Return DirectCast(ctrl, Main1)
                End If
                Dim result As Main1 = FindMain1InControls(ctrl)
                If result IsNot Nothing Then Return result
            Next

            Return Nothing
        Catch ex As Exception
            ' An exception during the walk is reported the same way as not found, so callers
            ' cannot tell the two apart.
            Return Nothing
        End Try
    End Function

#Region "Control Timer Functions"

    Private Sub InitializeStatusTimer()
        Try
            statusUpdateTimer = New Timer()
            ' Ticks about every 1000 ms. Setting Enabled to True starts the timer at once.
            statusUpdateTimer.Interval = 1000
            statusUpdateTimer.Enabled = True

        Catch ex As Exception

        End Try
    End Sub
    Private Sub statusUpdateTimer_Tick(sender As Object, e As EventArgs) Handles statusUpdateTimer.Tick
        Try
            ' Tick is raised on the UI thread, so UpdateLoggingStatus can touch controls directly.
            ' Exceptions are discarded, which leaves the shown status unchanged until a later tick
            ' succeeds.
            UpdateLoggingStatus()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Button handlers"

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Diagnostic test button
        Dim mainCtrl As Main1 = GetMainControl()
        ' When no Main1 can be found, the click does nothing and shows no message.
        If mainCtrl IsNot Nothing Then
            mainCtrl.RunLoggingDiagnostics()
        End If
    End Sub

    Private Sub Logbtn_Click(sender As Object, e As EventArgs) Handles Logbtn.Click

    End Sub

    Private Sub StartBtn_Click(sender As Object, e As EventArgs) Handles StartBtn.Click
        Try
            Dim mainControl1 As Main1 = Me.GetMainControl()
            If mainControl1 Is Nothing Then
                MessageBox.Show("Cannot access main control", "Error")
                Return
            End If

            ' The name uses local time down to the second in 24-hour form, so two starts within
            ' the same second produce the same name.
            Dim uniqueSessionName As String = "Session_" & DateTime.Now.ToString("yyyy-MM-dd_HHmmss")
            Dim currentUser As String = Environment.UserName

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error")
        End Try
    End Sub

    Private Sub StopBtn_Click(sender As Object, e As EventArgs) Handles StopBtn.Click
        Try
            Dim mainControl1 As Main1 = Me.GetMainControl()
            ' Unlike StartBtn_Click, this returns silently when no Main1 is found.
            If mainControl1 Is Nothing Then Return

            ' The button and label updates below run only after StopDataLoggingSession returns. If
            ' it throws, the catch shows the error and the controls keep their previous state.
            mainControl1.StopDataLoggingSession()
            MessageBox.Show("Logging stopped", "Success")
            btnStartLogging.Enabled = True
            btnStopLogging.Enabled = False
            ' The label is updated only if it exists. It is grey with the text "Not Logging" while
            ' no session runs.
            If lblSessionStatus IsNot Nothing Then
                lblSessionStatus.Text = "Not Logging"
                lblSessionStatus.BackColor = Color.LightGray
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Find Main1 control - checks ControlMain first, then searches all open forms recursively
    ''' </summary>
    Private Function GetMainControl() As Main1
        Try
            ' First try the direct ControlMain reference
            If Me.ControlMain IsNot Nothing AndAlso TypeOf Me.ControlMain Is Main1 Then
                ' The cached field wins even if another Main1 exists on an open form.
                Return Me.ControlMain
            End If

            ' Then search all open forms recursively
            For Each openForm As Form In System.Windows.Forms.Application.OpenForms
                Dim result As Main1 = FindMain1InControls(openForm)
                If result IsNot Nothing Then Return result
            Next

            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs)
    End Sub

#End Region

End Class
