Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Text
Imports Nancy
Imports Nancy.Hosting.Self

Imports FOCASWRAP
Imports System.Data.SQLite
Imports MQTTnet
Imports MQTTnet.Client
Imports MQTTnet.Formatter
Imports MQTTnet.Internal
Imports MQTTnet.Server
Imports MQTTnet.Implementations
Imports System.Security.Cryptography.X509Certificates
Imports MQTTnet.Adapter
Imports System.Text.RegularExpressions

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one received MQTT message by matching its full topic against fixed strings and
    ''' turning the payload into values in shared form fields: a reset request, the controller
    ''' number for a start, stop, pause or resume, the remote active profile name, and a loop's
    ''' control mode. It returns nothing. Other form code reads StartNumber, StopNumber,
    ''' PauseNumber, ResumeNumber, ActiveNumber, RemoteActiveProfile, ControlModeNumber, ControlMode
    ''' and ControlNumber. Each of those fields holds a single value, so a second message of the
    ''' same kind overwrites the first if nothing has read it in between.
    ''' </summary>
    Private Sub MessageRecieved(e As MQTTnet.MqttApplicationMessageReceivedEventArgs)
        ' The Try covers all decoding and table writes. Any exception ends handling of this
        ' message and is shown in a message box. Fields already assigned earlier in the same call
        ' keep their new values, because nothing is rolled back.
        Try
            ' A message whose Payload is Nothing is dropped before any flag is touched.
            ' MessageRXFlag and ControlOneTime therefore change only for messages that carry a
            ' payload, and a zero-length payload still counts as one.
            If (Not e.ApplicationMessage.Payload Is Nothing) Then

                ' This flag is raised for every message with a payload, whatever its topic, even
                ' one that matches no Case below. Code that polls it learns only that something
                ' arrived, not which topic or value; the specific fields below carry that.
                MessageRXFlag = True
                ' Like MessageRXFlag, this is set before the topic is examined, so every
                ' payload-bearing message raises it, including reset messages and unmatched
                ' topics.
                ControlOneTime = True

                ' Cases are tried from top to bottom and the first exact match wins. Topics are
                ' compared as whole strings, so a topic with an extra slash or a different
                ' spelling matches nothing, and the message then changes only the two flags above.
                ' Every branch decodes the payload bytes as UTF-8 before testing them.
                Select Case e.ApplicationMessage.Topic
                    ' Unlike every other Case, this topic is built at match time from
                    ' ActiveControl1. Only reset messages for the controller number it currently
                    ' yields are accepted. Example: if ActiveControl1.ToString returns "3", only
                    ' "WELVIMEX/C3/Res" reaches this branch, and "WELVIMEX/C1/Res" matches no Case at all.
                    Case "WELVIMEX/C" + ActiveControl1.ToString + "/Res"
                        ' This is an exact comparison, so only the payload "True" triggers the
                        ' reset. "true", "True " with a trailing space, or "False" leave
                        ' everything unchanged. The Start, Stop, Pause and Resume branches below
                        ' use Contains instead, which is looser.
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload) = "True" Then

                            ' Clearing FirstTime disables every branch below that tests it. From
                            ' then on Start, Stop, Pause, Resume, PAct and CMode messages are not
                            ' recorded, although the flags at the top still rise. Nothing in this
                            ' handler sets FirstTime back to True, so other code must do so before
                            ' such messages take effect again.
                            FirstTime = False
                            ' FirstTime2 is written here but never read inside this handler; the
                            ' reset only raises it for whatever other code checks it.
                            FirstTime2 = True

                            ' The nested loops blank every cell of SavedValues rather than
                            ' removing rows, so the row and column counts stay the same after a
                            ' reset. With zero rows the outer loop does not run at all. With 4
                            ' rows and 3 columns it makes 12 writes, row by row and left to right.
                            For i = 0 To SavedValues.Rows.Count - 1
                                For j = 0 To SavedValues.Columns.Count - 1
                                    ' Each cell gets a single space, not an empty string or
                                    ' DBNull, so code reading SavedValues after a reset sees " "
                                    ' in every column. If a column's type cannot hold that string,
                                    ' the assignment throws. The Catch then reports it, and cells
                                    ' later in the loop keep their old values while earlier ones
                                    ' are already blank.
                                    SavedValues.Rows(i)(j) = " "
                                Next
                            Next

                        End If

                    ' Start requests map the topic's controller number into StartNumber.
                    ' Contains("True") accepts any payload that holds that exact text, such as
                    ' "True" or "True" followed by a line break; "true" fails because the test is
                    ' case-sensitive. Example: payload "True" on "WELVIMEX/C1/Start", with FirstTime
                    ' True, sets StartNumber to 1.
                    Case "WELVIMEX/C1/Start"
                        ' The payload is decoded on every test rather than stored once, so each
                        ' branch reads the same bytes independently of the others.
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            ' This check is gated on FirstTime. After a reset message clears it,
                            ' start requests are ignored and StartNumber keeps whatever value it
                            ' had before.
                            If FirstTime Then
                                StartNumber = 1
                            End If
                        End If
                    ' Same pattern for controller 2. A payload such as "False" skips the
                    ' assignment, so this handler never clears StartNumber; a previous value stays
                    ' until it is overwritten or reset elsewhere.
                    Case "WELVIMEX/C2/Start"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StartNumber = 2
                            End If
                        End If
                    ' Controller 3 start. If starts for controllers 1 and then 3 arrive before
                    ' StartNumber is read, the field ends at 3 and the earlier request is lost.
                    Case "WELVIMEX/C3/Start"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StartNumber = 3
                            End If
                        End If
                    Case "WELVIMEX/C4/Start"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StartNumber = 4
                            End If
                        End If
                    ' Controller 5 start. The Case strings name each controller literally, so
                    ' adding a controller means adding a Case with its own topic and number.
                    Case "WELVIMEX/C5/Start"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StartNumber = 5
                            End If
                        End If
                    ' Controller 6 start. The number written is a plain integer matching the digit
                    ' in the topic, so "WELVIMEX/C6/Start" with payload "True" yields StartNumber = 6.
                    Case "WELVIMEX/C6/Start"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StartNumber = 6
                            End If
                        End If
                    ' Controller 7 start. A payload of "NotTrue" would also pass Contains and set
                    ' StartNumber to 7, because only the substring is tested.
                    Case "WELVIMEX/C7/Start"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StartNumber = 7
                            End If
                        End If
                    ' Controller 8 start. It follows the same FirstTime gate as the other start
                    ' branches.
                    Case "WELVIMEX/C8/Start"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StartNumber = 8
                            End If
                        End If
                    ' Controller 9 start. It leaves StopNumber, PauseNumber and ResumeNumber
                    ' untouched; each request kind has its own field.
                    Case "WELVIMEX/C9/Start"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StartNumber = 9
                            End If
                        End If
                    ' Controller 10 start. Because the topic is matched as a whole string,
                    ' "WELVIMEX/C10/Start" is not confused with "WELVIMEX/C1/Start" even though one contains
                    ' the other's prefix.
                    Case "WELVIMEX/C10/Start"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StartNumber = 10
                            End If
                        End If
                    ' Stop requests follow the Start pattern but write StopNumber. The two fields
                    ' are independent, so a start for one controller and a stop for another can
                    ' both be pending at once. Example: "True" on "WELVIMEX/C1/Stop" sets StopNumber to
                    ' 1 and leaves StartNumber as it was.
                    Case "WELVIMEX/C1/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            ' As with starts, a cleared FirstTime makes stop requests leave
                            ' StopNumber unchanged.
                            If FirstTime Then
                                StopNumber = 1
                            End If
                        End If
                    ' Controller 2 stop. Only the substring "True" is required, with the same
                    ' case-sensitive test as the start branches.
                    Case "WELVIMEX/C2/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StopNumber = 2
                            End If
                        End If
                    ' Controller 3 stop. A later stop for another controller before this one is
                    ' read replaces the 3.
                    Case "WELVIMEX/C3/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StopNumber = 3
                            End If
                        End If
                    ' Controller 4 stop maps to StopNumber = 4, using the same substring test and
                    ' FirstTime gate.
                    Case "WELVIMEX/C4/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StopNumber = 4
                            End If
                        End If
                    ' Controller 5 stop.
                    Case "WELVIMEX/C5/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StopNumber = 5
                            End If
                        End If
                    ' Controller 6 stop. Example: payload "True" on "WELVIMEX/C6/Stop" while FirstTime
                    ' is False changes nothing but the two flags set at the top.
                    Case "WELVIMEX/C6/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StopNumber = 6
                            End If
                        End If
                    ' Controller 7 stop.
                    Case "WELVIMEX/C7/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StopNumber = 7
                            End If
                        End If
                    ' Controller 8 stop.
                    Case "WELVIMEX/C8/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StopNumber = 8
                            End If
                        End If
                    ' Controller 9 stop.
                    Case "WELVIMEX/C9/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StopNumber = 9
                            End If
                        End If
                    ' Controller 10 stop. It is the highest controller number the stop branches
                    ' accept.
                    Case "WELVIMEX/C10/Stop"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                StopNumber = 10
                            End If
                        End If
                    ' Pause requests write PauseNumber with the same rules: substring "True",
                    ' FirstTime must be True, and the latest message wins. Example: "True" on
                    ' "WELVIMEX/C1/Pause" sets PauseNumber to 1.
                    Case "WELVIMEX/C1/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 1
                            End If
                        End If
                    ' Controller 2 pause.
                    Case "WELVIMEX/C2/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 2
                            End If
                        End If
                    ' Controller 3 pause. A pause does not touch StartNumber or ResumeNumber, so
                    ' any combination of these fields can be set at once.
                    Case "WELVIMEX/C3/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 3
                            End If
                        End If
                    ' Controller 4 pause.
                    Case "WELVIMEX/C4/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 4
                            End If
                        End If
                    ' Controller 5 pause.
                    Case "WELVIMEX/C5/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 5
                            End If
                        End If
                    ' Controller 6 pause.
                    Case "WELVIMEX/C6/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 6
                            End If
                        End If
                    ' Controller 7 pause.
                    Case "WELVIMEX/C7/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 7
                            End If
                        End If
                    ' Controller 8 pause.
                    Case "WELVIMEX/C8/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 8
                            End If
                        End If
                    ' Controller 9 pause.
                    Case "WELVIMEX/C9/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 9
                            End If
                        End If
                    ' Controller 10 pause. Like the other branches, it has no Else, so a payload
                    ' without "True" is ignored.
                    Case "WELVIMEX/C10/Pause"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                PauseNumber = 10
                            End If
                        End If

                    ' Resume requests write ResumeNumber with the same substring test and
                    ' FirstTime gate as pause. Example: "True" on "WELVIMEX/C1/Resume" sets
                    ' ResumeNumber to 1, while PauseNumber keeps any earlier value until other
                    ' code changes it.
                    Case "WELVIMEX/C1/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 1
                            End If
                        End If
                    ' Controller 2 resume.
                    Case "WELVIMEX/C2/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 2
                            End If
                        End If
                    ' Controller 3 resume.
                    Case "WELVIMEX/C3/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 3
                            End If
                        End If
                    ' Controller 4 resume.
                    Case "WELVIMEX/C4/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 4
                            End If
                        End If
                    ' Controller 5 resume.
                    Case "WELVIMEX/C5/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 5
                            End If
                        End If
                    ' Controller 6 resume.
                    Case "WELVIMEX/C6/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 6
                            End If
                        End If
                    ' Controller 7 resume.
                    Case "WELVIMEX/C7/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 7
                            End If
                        End If
                    ' Controller 8 resume.
                    Case "WELVIMEX/C8/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 8
                            End If
                        End If
                    ' Controller 9 resume.
                    Case "WELVIMEX/C9/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 9
                            End If
                        End If
                    ' Controller 10 resume.
                    Case "WELVIMEX/C10/Resume"
                        If Encoding.UTF8.GetString(e.ApplicationMessage.Payload).Contains("True") Then
                            If FirstTime Then
                                ResumeNumber = 10
                            End If
                        End If
                    ' Active-profile messages record which controller reported and the profile
                    ' name it sent. A profile is accepted only when FirstTime is True and
                    ' LocalProfileFlag is False. In every other case LocalProfileFlag is cleared,
                    ' so one PAct message is passed over each time the flag is raised.
                    Case "WELVIMEX/C1/PAct"
                        ' And evaluates both operands without short-circuiting; the result is the
                        ' same here because both are plain Boolean fields. Example: FirstTime True
                        ' and LocalProfileFlag True gives False, so control goes to the Else
                        ' branch.
                        If FirstTime And Not LocalProfileFlag Then

                            ' ActiveNumber is written before the payload is split, so it
                            ' identifies the reporting controller even if the profile text is
                            ' unusual.
                            ActiveNumber = 1
                            ' The pattern "#" has no special meaning in a regular expression, so
                            ' this splits on every literal '#'. Examples: "3#Ramp" gives {"3",
                            ' "Ramp"}; "Ramp" gives {"Ramp"}; "a#b#c" gives three parts; and an
                            ' empty payload gives one empty part.
                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            ' Only a payload with exactly one '#' uses the text after it. Example:
                            ' "3#Ramp" stores "Ramp". A payload with two or more '#' characters
                            ' fails this test and is stored whole.
                            If MySplit.Length = 2 Then

                                ' Index 1 is the part after the single '#'. For "5#" it is an
                                ' empty string, so RemoteActiveProfile becomes empty.
                                RemoteActiveProfile = MySplit(1)

                            Else

                                ' With no '#' or with several, the full decoded payload is stored,
                                ' separators included. Example: "a#b#c" is stored as "a#b#c", and
                                ' "Ramp" is stored as "Ramp".
                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If

                        Else

                            ' Reached when FirstTime is False or LocalProfileFlag is True. If the
                            ' flag is set, clearing it means this message is discarded and the
                            ' next PAct message is accepted, provided FirstTime is True. If the
                            ' flag is already False, this message simply changes nothing.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If
                    ' Controller 2 profile. It follows the same split rule: "7#Soak" on
                    ' "WELVIMEX/C2/PAct" sets ActiveNumber to 2 and RemoteActiveProfile to "Soak".
                    Case "WELVIMEX/C2/PAct"
                        If FirstTime And Not LocalProfileFlag Then
                            ActiveNumber = 2
                            ' The payload is decoded twice in this branch, once for the split and
                            ' again in the Else below; both decodings produce the same text.
                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            If MySplit.Length = 2 Then

                                RemoteActiveProfile = MySplit(1)

                            Else

                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If
                        Else

                            ' A local profile change raises LocalProfileFlag. Whichever
                            ' controller's PAct message arrives next, this one included, is the
                            ' one that clears it.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If
                    ' Controller 3 profile. The message updates ActiveNumber and
                    ' RemoteActiveProfile together, so the name always belongs to the controller
                    ' number written alongside it.
                    Case "WELVIMEX/C3/PAct"
                        If FirstTime And Not LocalProfileFlag Then
                            ActiveNumber = 3

                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            ' Example: the payload "Hold" has no '#', so its split has length 1
                            ' and the whole text "Hold" is stored below.
                            If MySplit.Length = 2 Then

                                RemoteActiveProfile = MySplit(1)

                            Else

                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If

                        Else

                            ' The flag is shared by all ten controllers, not kept for each one.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If
                    ' Controller 4 profile.
                    Case "WELVIMEX/C4/PAct"
                        If FirstTime And Not LocalProfileFlag Then
                            ActiveNumber = 4
                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            ' Exactly two parts are required; a trailing '#' as in "Ramp#" still
                            ' gives two parts, and the stored name is then empty.
                            If MySplit.Length = 2 Then

                                RemoteActiveProfile = MySplit(1)

                            Else

                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If

                        Else

                            ' The same flag handling as the other PAct branches applies here.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If
                    ' Controller 5 profile.
                    Case "WELVIMEX/C5/PAct"
                        If FirstTime And Not LocalProfileFlag Then
                            ActiveNumber = 5
                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            ' When the payload is "12#Cure", the split gives {"12", "Cure"} and
                            ' "Cure" is stored; the leading "12" is not kept anywhere.
                            If MySplit.Length = 2 Then

                                RemoteActiveProfile = MySplit(1)

                            Else

                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If

                        Else

                            ' A set flag is cleared here even if FirstTime is False, so the flag
                            ' is consumed during a reset period too.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If
                    ' Controller 6 profile.
                    Case "WELVIMEX/C6/PAct"
                        If FirstTime And Not LocalProfileFlag Then
                            ActiveNumber = 6
                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            ' The stored name keeps any spaces, because the text is not trimmed: "
                            ' 1# Ramp " stores " Ramp ".
                            If MySplit.Length = 2 Then

                                RemoteActiveProfile = MySplit(1)

                            Else

                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If

                        Else

                            ' The flag is cleared here just as in the other PAct branches.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If
                    ' Controller 7 profile.
                    Case "WELVIMEX/C7/PAct"
                        If FirstTime And Not LocalProfileFlag Then

                            ActiveNumber = 7
                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            ' A leading '#' as in "#Ramp" also gives two parts, an empty first
                            ' part and "Ramp", so "Ramp" is stored.
                            If MySplit.Length = 2 Then

                                RemoteActiveProfile = MySplit(1)

                            Else

                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If

                        Else

                            ' The flag is cleared here just as in the other PAct branches.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If
                    ' Controller 8 profile.
                    Case "WELVIMEX/C8/PAct"
                        If FirstTime And Not LocalProfileFlag Then

                            ActiveNumber = 8
                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            ' The same parsing rule applies here.
                            If MySplit.Length = 2 Then

                                RemoteActiveProfile = MySplit(1)

                            Else

                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If

                        Else

                            ' The flag is cleared here just as in the other PAct branches.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If
                    ' Controller 9 profile.
                    Case "WELVIMEX/C9/PAct"
                        If FirstTime And Not LocalProfileFlag Then
                            ActiveNumber = 9
                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            ' The same parsing rule applies here.
                            If MySplit.Length = 2 Then

                                RemoteActiveProfile = MySplit(1)

                            Else

                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If

                        Else

                            ' The flag is cleared here just as in the other PAct branches.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If
                    ' Controller 10 profile. It is the last PAct topic; the Case strings for
                    ' controllers 1 and 10 differ as whole strings, so they never collide.
                    Case "WELVIMEX/C10/PAct"
                        If FirstTime And Not LocalProfileFlag Then
                            ActiveNumber = 10
                            Dim MySplit() As String = Regex.Split(Encoding.UTF8.GetString(e.ApplicationMessage.Payload), "#")

                            ' The same parsing rule applies here.
                            If MySplit.Length = 2 Then

                                RemoteActiveProfile = MySplit(1)

                            Else

                                RemoteActiveProfile = Encoding.UTF8.GetString(e.ApplicationMessage.Payload)

                            End If

                        Else

                            ' The flag is cleared here just as in the other PAct branches.
                            If LocalProfileFlag Then
                                LocalProfileFlag = False
                            End If


                        End If

                    ' Control-mode messages encode three values: ControlModeNumber is the loop
                    ' number from the CMode suffix (1 to 4), ControlMode is 0 for "Auto", 1 for
                    ' "Man" and 2 for "Off", and ControlNumber is the controller. Example: "Man"
                    ' on "WELVIMEX/C1/CMode1" gives ControlModeNumber 1, ControlMode 1 and
                    ' ControlNumber 1.
                    Case "WELVIMEX/C1/CMode1"
                        ' The payload must equal one of the three words exactly. "auto", "Manual"
                        ' or "Off " with a trailing space match no inner Case, and all three
                        ' fields keep their earlier values.
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            ' "Auto" maps to ControlMode 0.
                            Case "Auto"
                                If FirstTime Then
                                    ' All three fields are assigned together, so they always
                                    ' describe the same message when read after this branch.
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 1

                                End If
                            ' "Man" maps to ControlMode 1.
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 1

                                End If
                            ' "Off" maps to ControlMode 2.
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 1

                                End If
                        End Select
                        ' MessageRXFlag was already set at the top for any payload, so this line
                        ' raises it again after the mode branch, whether or not the payload
                        ' matched.
                        MessageRXFlag = True
                    ' Loop 1 on controller 2. Example: "Off" gives ControlModeNumber 1,
                    ' ControlMode 2 and ControlNumber 2.
                    Case "WELVIMEX/C2/CMode1"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 2

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 2

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 2

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 1 on controller 3. Example: "Auto" gives ControlModeNumber 1,
                    ' ControlMode 0 and ControlNumber 3.
                    Case "WELVIMEX/C3/CMode1"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 3

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 3

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 3

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 1 on controller 4.
                    Case "WELVIMEX/C4/CMode1"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 4

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 4

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 4

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 1 on controller 5.
                    Case "WELVIMEX/C5/CMode1"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 5

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 5

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 5

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 1 on controller 6.
                    Case "WELVIMEX/C6/CMode1"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 6

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 6

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 6

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 1 on controller 7.
                    Case "WELVIMEX/C7/CMode1"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 7

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 7

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 7

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 1 on controller 8.
                    Case "WELVIMEX/C8/CMode1"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 8

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 8

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 8

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 1 on controller 9.
                    Case "WELVIMEX/C9/CMode1"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 9

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 9

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 9

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 1 on controller 10.
                    Case "WELVIMEX/C10/CMode1"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 0
                                    ControlNumber = 10

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 1
                                    ControlNumber = 10

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 1
                                    ControlMode = 2
                                    ControlNumber = 10

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 messages write ControlModeNumber = 2 with the same mode codes.
                    ' Example: "Auto" on "WELVIMEX/C1/CMode2" gives ControlModeNumber 2, ControlMode 0
                    ' and ControlNumber 1. If a loop 1 message arrives next, all three fields are
                    ' replaced by its values.
                    Case "WELVIMEX/C1/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ' The loop number comes from the topic suffix, not from the
                                    ' payload, so the same word means different loops on different
                                    ' topics.
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 1

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 1

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 1

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 on controller 2.
                    Case "WELVIMEX/C2/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 2

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 2

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 2

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 on controller 3.
                    Case "WELVIMEX/C3/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 3

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 3

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 3

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 on controller 4. Example: "Man" gives ControlModeNumber 2,
                    ' ControlMode 1 and ControlNumber 4.
                    Case "WELVIMEX/C4/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 4

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 4

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 4

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 on controller 5.
                    Case "WELVIMEX/C5/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 5

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 5

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 5

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 on controller 6.
                    Case "WELVIMEX/C6/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 6

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 6

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 6

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 on controller 7.
                    Case "WELVIMEX/C7/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 7

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 7

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 7

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 on controller 8.
                    Case "WELVIMEX/C8/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 8

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 8

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 8

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 on controller 9.
                    Case "WELVIMEX/C9/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 9

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 9

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 9

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 2 on controller 10.
                    Case "WELVIMEX/C10/CMode2"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 0
                                    ControlNumber = 10

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 1
                                    ControlNumber = 10

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 2
                                    ControlMode = 2
                                    ControlNumber = 10

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 messages write ControlModeNumber = 3. Example: "Off" on
                    ' "WELVIMEX/C1/CMode3" gives ControlModeNumber 3, ControlMode 2 and ControlNumber
                    ' 1.
                    Case "WELVIMEX/C1/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 1

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 1

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 1

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 on controller 2.
                    Case "WELVIMEX/C2/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 2

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 2

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 2

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 on controller 3.
                    Case "WELVIMEX/C3/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 3

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 3

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 3

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 on controller 4.
                    Case "WELVIMEX/C4/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 4

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 4

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 4

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 on controller 5.
                    Case "WELVIMEX/C5/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 5

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 5

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 5

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 on controller 6.
                    Case "WELVIMEX/C6/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 6

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 6

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 6

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 on controller 7.
                    Case "WELVIMEX/C7/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 7

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 7

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 7

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 on controller 8.
                    Case "WELVIMEX/C8/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 8

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 8

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 8

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 on controller 9.
                    Case "WELVIMEX/C9/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 9

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 9

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 9

                                End If
                        End Select
                        MessageRXFlag = True
                    ' Loop 3 on controller 10. Example: "Man" gives ControlModeNumber 3,
                    ' ControlMode 1 and ControlNumber 10.
                    Case "WELVIMEX/C10/CMode3"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 0
                                    ControlNumber = 10

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 1
                                    ControlNumber = 10

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 3
                                    ControlMode = 2
                                    ControlNumber = 10

                                End If
                        End Select
                    ' Loop 4 messages write ControlModeNumber = 4, the highest loop number
                    ' handled. Unlike most earlier mode branches, these cases do not set
                    ' MessageRXFlag a second time; the flag from the top of the handler still
                    ' applies. Example: "Auto" on "WELVIMEX/C1/CMode4" gives 4, 0 and 1.
                    Case "WELVIMEX/C1/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 1

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 1
                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 1

                                End If
                        End Select
                    ' Loop 4 on controller 2.
                    Case "WELVIMEX/C2/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 2

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 2

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 2

                                End If
                        End Select
                    ' Loop 4 on controller 3.
                    Case "WELVIMEX/C3/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 3

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 3

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 3

                                End If
                        End Select
                    ' Loop 4 on controller 4.
                    Case "WELVIMEX/C4/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 4

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 4

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 4

                                End If
                        End Select
                    ' Loop 4 on controller 5. Example: "Off" gives ControlModeNumber 4,
                    ' ControlMode 2 and ControlNumber 5.
                    Case "WELVIMEX/C5/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then

                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 5

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 5

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 5

                                End If
                        End Select
                    ' Loop 4 on controller 6.
                    Case "WELVIMEX/C6/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 6

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 6

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 6

                                End If
                        End Select
                    ' Loop 4 on controller 7.
                    Case "WELVIMEX/C7/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 7

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 7

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 7

                                End If
                        End Select
                    ' Loop 4 on controller 8.
                    Case "WELVIMEX/C8/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 8

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 8

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 8

                                End If
                        End Select
                    ' Loop 4 on controller 9.
                    Case "WELVIMEX/C9/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 9

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 9

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 9

                                End If
                        End Select
                    ' Loop 4 on controller 10. It is the last topic in the outer Select; a topic
                    ' not listed above falls through with no field changed except the two flags.
                    Case "WELVIMEX/C10/CMode4"
                        Select Case Encoding.UTF8.GetString(e.ApplicationMessage.Payload)
                            Case "Auto"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 0
                                    ControlNumber = 10

                                End If
                            Case "Man"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 1
                                    ControlNumber = 10

                                End If
                            Case "Off"
                                If FirstTime Then
                                    ControlModeNumber = 4
                                    ControlMode = 2
                                    ControlNumber = 10

                                End If
                        End Select
                End Select
                ' A start, pause, resume or stop request goes on to controller n's panel as its
                ' RunState (1, 3, 4, 5), which the panel's chart timer acts on. StopNumber stays set:
                ' the stop reads it and clears it (Main1.ProfileStop).
                For Each request In {({StartNumber, 1}), ({PauseNumber, 3}), ({ResumeNumber, 4}), ({If(e.ApplicationMessage.Topic.EndsWith("/Stop"), StopNumber, 0), 5})}
                    If request(0) <> 0 Then CType(GetType(MainStartup).GetField("ControlMain" & request(0)).GetValue(Nothing), Main1).RunState = request(1)
                Next
                StartNumber = 0 : PauseNumber = 0 : ResumeNumber = 0
            End If
        Catch ex As Exception
            ' The exception text is shown in a modal box, and this call blocks until the user
            ' closes it. Handling of this message does not finish before then, and no other
            ' recovery is attempted.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
