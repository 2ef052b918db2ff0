''' <summary>
''' Prompts for a data log file encryption password and passes the result to shared state for one of
''' fifty logging channels. The form's title picks the channel: only the exact strings "Password 1"
''' to "Password 50" match, and the designer's title "File Encryption Password" matches none of
''' them, so the title has to be set before the dialog is used. Submit copies the typed text into
''' the AuditPassword variable declared outside this class and then closes. Cancel finds the
''' channel's setup object, clears its EncrptEnable flag, then closes and disposes the form. Both
''' handlers map the title to a module-level ControlMainN and IDataLogSetupN pair through the same
''' Select Case, so a new channel must be added to both lists.
''' </summary>
Public Class EncryptPW

    ' Import Main1 from module
    Dim ControlMain As Main1 = ControlMain1
    ''' <summary>
    ''' Holds the setup object for the channel the title names. It is Nothing until one of the
    ''' handlers' Select Case blocks matches, and the Cancel handler writes through it.
    ''' </summary>
    Private DataLogSetup As DataLogSetup

    ''' <summary>
    ''' Submit handler. It may record the typed text as the shared audit password, and it always
    ''' closes the dialog afterward; it never changes a channel's encryption flag.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The text box opens with the designer text "Password". A user who presses Submit without
        ' editing therefore stores that literal word as the password.
        If Password.Text <> "" Then

            ' Maps the window title to a channel. For example, the title "Password 7" selects
            ' ControlMain7 and IDataLogSetup7. A title outside the fifty strings matches no case
            ' and leaves both fields at their previous values.
            Select Case Text
                Case "Password 1"
                    ControlMain = ControlMain1
                    DataLogSetup = IDataLogSetup1
                Case "Password 2"
                    ControlMain = ControlMain2
                    DataLogSetup = IDataLogSetup2
                Case "Password 3"
                    ControlMain = ControlMain3
                    DataLogSetup = IDataLogSetup3
                Case "Password 4"
                    ControlMain = ControlMain4
                    DataLogSetup = IDataLogSetup4
                Case "Password 5"
                    ControlMain = ControlMain5
                    DataLogSetup = IDataLogSetup5
                Case "Password 6"
                    ControlMain = ControlMain6
                    DataLogSetup = IDataLogSetup6
                Case "Password 7"
                    ControlMain = ControlMain7
                    DataLogSetup = IDataLogSetup7
                Case "Password 8"
                    ControlMain = ControlMain8
                    DataLogSetup = IDataLogSetup8
                Case "Password 9"
                    ControlMain = ControlMain9
                    DataLogSetup = IDataLogSetup9
                Case "Password 10"
                    ControlMain = ControlMain10
                    DataLogSetup = IDataLogSetup10
                Case "Password 11"
                    ControlMain = ControlMain11
                    DataLogSetup = IDataLogSetup11
                Case "Password 12"
                    ControlMain = ControlMain12
                    DataLogSetup = IDataLogSetup12
                Case "Password 13"
                    ControlMain = ControlMain13
                    DataLogSetup = IDataLogSetup13
                Case "Password 14"
                    ControlMain = ControlMain14
                    DataLogSetup = IDataLogSetup14
                Case "Password 15"
                    ControlMain = ControlMain15
                    DataLogSetup = IDataLogSetup15
                Case "Password 16"
                    ControlMain = ControlMain16
                    DataLogSetup = IDataLogSetup16
                Case "Password 17"
                    ControlMain = ControlMain17
                    DataLogSetup = IDataLogSetup17
                Case "Password 18"
                    ControlMain = ControlMain18
                    DataLogSetup = IDataLogSetup18
                Case "Password 19"
                    ControlMain = ControlMain19
                    DataLogSetup = IDataLogSetup19
                Case "Password 20"
                    ControlMain = ControlMain20
                    DataLogSetup = IDataLogSetup20
                Case "Password 21"
                    ControlMain = ControlMain21
                    DataLogSetup = IDataLogSetup21
                Case "Password 22"
                    ControlMain = ControlMain22
                    DataLogSetup = IDataLogSetup22
                Case "Password 23"
                    ControlMain = ControlMain23
                    DataLogSetup = IDataLogSetup23
                Case "Password 24"
                    ControlMain = ControlMain24
                    DataLogSetup = IDataLogSetup24
                Case "Password 25"
                    ControlMain = ControlMain25
                    DataLogSetup = IDataLogSetup25
                Case "Password 26"
                    ControlMain = ControlMain26
                    DataLogSetup = IDataLogSetup26
                Case "Password 27"
                    ControlMain = ControlMain27
                    DataLogSetup = IDataLogSetup27
                Case "Password 28"
                    ControlMain = ControlMain28
                    DataLogSetup = IDataLogSetup28
                Case "Password 29"
                    ControlMain = ControlMain29
                    DataLogSetup = IDataLogSetup29
                Case "Password 30"
                    ControlMain = ControlMain30
                    DataLogSetup = IDataLogSetup30
                Case "Password 31"
                    ControlMain = ControlMain31
                    DataLogSetup = IDataLogSetup31
                Case "Password 32"
                    ControlMain = ControlMain32
                    DataLogSetup = IDataLogSetup32
                Case "Password 33"
                    ControlMain = ControlMain33
                    DataLogSetup = IDataLogSetup33
                Case "Password 34"
                    ControlMain = ControlMain34
                    DataLogSetup = IDataLogSetup34
                Case "Password 35"
                    ControlMain = ControlMain35
                    DataLogSetup = IDataLogSetup35
                Case "Password 36"
                    ControlMain = ControlMain36
                    DataLogSetup = IDataLogSetup36
                Case "Password 37"
                    ControlMain = ControlMain37
                    DataLogSetup = IDataLogSetup37
                Case "Password 38"
                    ControlMain = ControlMain38
                    DataLogSetup = IDataLogSetup38
                Case "Password 39"
                    ControlMain = ControlMain39
                    DataLogSetup = IDataLogSetup39
                Case "Password 40"
                    ControlMain = ControlMain40
                    DataLogSetup = IDataLogSetup40
                Case "Password 41"
                    ControlMain = ControlMain41
                    DataLogSetup = IDataLogSetup41
                Case "Password 42"
                    ControlMain = ControlMain42
                    DataLogSetup = IDataLogSetup42
                Case "Password 43"
                    ControlMain = ControlMain43
                    DataLogSetup = IDataLogSetup43
                Case "Password 44"
                    ControlMain = ControlMain44
                    DataLogSetup = IDataLogSetup44
                Case "Password 45"
                    ControlMain = ControlMain45
                    DataLogSetup = IDataLogSetup45
                Case "Password 46"
                    ControlMain = ControlMain46
                    DataLogSetup = IDataLogSetup46
                Case "Password 47"
                    ControlMain = ControlMain47
                    DataLogSetup = IDataLogSetup47
                Case "Password 48"
                    ControlMain = ControlMain48
                    DataLogSetup = IDataLogSetup48
                Case "Password 49"
                    ControlMain = ControlMain49
                    DataLogSetup = IDataLogSetup49
                Case "Password 50"
                    ControlMain = ControlMain50
                    ' "Password 50" is the highest title handled. A channel beyond fifty needs its
                    ' own case here and in the Cancel handler, or its dialog will match nothing.
                    DataLogSetup = IDataLogSetup50
            End Select

            ' AuditPassword is one value declared outside this class, not one per channel.
            ' Whichever dialog submits last decides what it holds, whatever title that dialog
            ' carried.
            AuditPassword = Password.Text

        End If

        ' Close runs on every path through this handler. One press of Submit always ends the
        ' dialog, whatever the text box held.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancel handler. It declines encryption for the channel the title names by clearing that
    ''' channel's EncrptEnable flag, then closes the window and releases its resources.
    ''' </summary>
    Private Sub CancelBtn_Click(sender As System.Object, e As System.EventArgs) Handles CancelBtn.Click

        ' Uses the same title-to-channel mapping as the Submit handler. Keep the two case lists in
        ' step when a channel is added or renumbered.
        Select Case Text
            Case "Password 1"
                ControlMain = ControlMain1
                DataLogSetup = IDataLogSetup1
            Case "Password 2"
                ControlMain = ControlMain2
                DataLogSetup = IDataLogSetup2
            Case "Password 3"
                ControlMain = ControlMain3
                DataLogSetup = IDataLogSetup3
            Case "Password 4"
                ControlMain = ControlMain4
                DataLogSetup = IDataLogSetup4
            Case "Password 5"
                ControlMain = ControlMain5
                DataLogSetup = IDataLogSetup5
            Case "Password 6"
                ControlMain = ControlMain6
                DataLogSetup = IDataLogSetup6
            Case "Password 7"
                ControlMain = ControlMain7
                DataLogSetup = IDataLogSetup7
            Case "Password 8"
                ControlMain = ControlMain8
                DataLogSetup = IDataLogSetup8
            Case "Password 9"
                ControlMain = ControlMain9
                DataLogSetup = IDataLogSetup9
            Case "Password 10"
                ControlMain = ControlMain10
                DataLogSetup = IDataLogSetup10
            Case "Password 11"
                ControlMain = ControlMain11
                DataLogSetup = IDataLogSetup11
            Case "Password 12"
                ControlMain = ControlMain12
                DataLogSetup = IDataLogSetup12
            Case "Password 13"
                ControlMain = ControlMain13
                DataLogSetup = IDataLogSetup13
            Case "Password 14"
                ControlMain = ControlMain14
                DataLogSetup = IDataLogSetup14
            Case "Password 15"
                ControlMain = ControlMain15
                DataLogSetup = IDataLogSetup15
            Case "Password 16"
                ControlMain = ControlMain16
                DataLogSetup = IDataLogSetup16
            Case "Password 17"
                ControlMain = ControlMain17
                DataLogSetup = IDataLogSetup17
            Case "Password 18"
                ControlMain = ControlMain18
                DataLogSetup = IDataLogSetup18
            Case "Password 19"
                ControlMain = ControlMain19
                DataLogSetup = IDataLogSetup19
            Case "Password 20"
                ControlMain = ControlMain20
                DataLogSetup = IDataLogSetup20
            Case "Password 21"
                ControlMain = ControlMain21
                DataLogSetup = IDataLogSetup21
            Case "Password 22"
                ControlMain = ControlMain22
                DataLogSetup = IDataLogSetup22
            Case "Password 23"
                ControlMain = ControlMain23
                DataLogSetup = IDataLogSetup23
            Case "Password 24"
                ControlMain = ControlMain24
                DataLogSetup = IDataLogSetup24
            Case "Password 25"
                ControlMain = ControlMain25
                DataLogSetup = IDataLogSetup25
            Case "Password 26"
                ControlMain = ControlMain26
                DataLogSetup = IDataLogSetup26
            Case "Password 27"
                ControlMain = ControlMain27
                DataLogSetup = IDataLogSetup27
            Case "Password 28"
                ControlMain = ControlMain28
                DataLogSetup = IDataLogSetup28
            Case "Password 29"
                ControlMain = ControlMain29
                DataLogSetup = IDataLogSetup29
            Case "Password 30"
                ControlMain = ControlMain30
                DataLogSetup = IDataLogSetup30
            Case "Password 31"
                ControlMain = ControlMain31
                DataLogSetup = IDataLogSetup31
            Case "Password 32"
                ControlMain = ControlMain32
                DataLogSetup = IDataLogSetup32
            Case "Password 33"
                ControlMain = ControlMain33
                DataLogSetup = IDataLogSetup33
            Case "Password 34"
                ControlMain = ControlMain34
                DataLogSetup = IDataLogSetup34
            Case "Password 35"
                ControlMain = ControlMain35
                DataLogSetup = IDataLogSetup35
            Case "Password 36"
                ControlMain = ControlMain36
                DataLogSetup = IDataLogSetup36
            Case "Password 37"
                ControlMain = ControlMain37
                DataLogSetup = IDataLogSetup37
            Case "Password 38"
                ControlMain = ControlMain38
                DataLogSetup = IDataLogSetup38
            Case "Password 39"
                ControlMain = ControlMain39
                DataLogSetup = IDataLogSetup39
            Case "Password 40"
                ControlMain = ControlMain40
                DataLogSetup = IDataLogSetup40
            Case "Password 41"
                ControlMain = ControlMain41
                DataLogSetup = IDataLogSetup41
            Case "Password 42"
                ControlMain = ControlMain42
                DataLogSetup = IDataLogSetup42
            Case "Password 43"
                ControlMain = ControlMain43
                DataLogSetup = IDataLogSetup43
            Case "Password 44"
                ControlMain = ControlMain44
                DataLogSetup = IDataLogSetup44
            Case "Password 45"
                ControlMain = ControlMain45
                DataLogSetup = IDataLogSetup45
            Case "Password 46"
                ControlMain = ControlMain46
                DataLogSetup = IDataLogSetup46
            Case "Password 47"
                ControlMain = ControlMain47
                DataLogSetup = IDataLogSetup47
            Case "Password 48"
                ControlMain = ControlMain48
                DataLogSetup = IDataLogSetup48
            Case "Password 49"
                ControlMain = ControlMain49
                DataLogSetup = IDataLogSetup49
            Case "Password 50"
                ControlMain = ControlMain50
                DataLogSetup = IDataLogSetup50
        End Select

        ' This step needs a matched title. If no case ran, DataLogSetup is still Nothing and this
        ' assignment throws a NullReferenceException before the form closes. For example, the
        ' title "Password 12" turns off EncrptEnable on IDataLogSetup12, which leaves the other
        ' forty-nine channels' flags unchanged.
        DataLogSetup.EncrptEnable = False

        Me.Close()

        ' After Dispose this EncryptPW instance can no longer be shown, so any later prompt for
        ' the same channel needs a fresh instance of the form.
        Dispose()

    End Sub

    Private Sub EncryptPW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Setting TopMost on load keeps the prompt above other non-topmost windows, so it stays
        ' visible while it waits for a Submit or Cancel.
        TopMost = True
    End Sub

End Class
