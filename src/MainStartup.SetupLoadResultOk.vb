Imports System.Threading
Imports F4S
Imports System.Threading.Channels
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports AxMBAXPLib
Imports System.IO
Imports System.Security
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Data.Common.DbConnectionStringBuilder
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports Microsoft.Office.Interop

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

#Region " Helper Routines "
    ''' <summary>
    ''' Gets the meaning of HRESULT error codes
    ''' </summary>
    Private Function GetDumpErrorMeaning(ByVal errorCode As Integer) As String
        ' Maps a Windows HRESULT to a short label by exact match on the whole value; none of its
        ' bits are decoded separately. An unsuffixed eight-digit hex literal with the top bit set
        ' is read by VB as a negative Integer, so each Case compares against the same signed value
        ' that errorCode holds.
        Select Case errorCode
            Case &H80070002
                Return "File not found"
            Case &H80070005
                Return "Access denied"
            Case &H80070006
                Return "Handle invalid"
            Case &H80070057
                Return "Invalid parameter"
            Case &H80004005
                Return "General failure"
            ' Every code not listed falls through to here, including 0, so the function never
            ' returns Nothing and callers can show its result directly.
            Case Else
                Return "Unknown error"
        End Select
    End Function


    ''' <summary>
    ''' Loads controller settings and data-log settings for slots 1 to 50 from XML files in
    ''' folderPath. Nothing is returned; the results go into the form's numbered SetupInfo and
    ''' DataLogSettings fields. The two files for a slot are checked independently, and a missing
    ''' file leaves that slot's field as it was before the call.
    ''' </summary>
    Private Sub InitSetupInfoData(ByVal folderPath As String)

        ' The loop counter only selects which Case runs. The slots are separate numbered fields,
        ' not an array, so each Case names its own pair. A new slot needs both a higher upper
        ' bound and its own Case; any number without a Case is skipped silently.
        For iteration As Integer = 1 To 50
            Select Case iteration
                Case 1
                    ' The path is folderPath, a backslash, "SettingsWELVIMEX" and the slot number. With
                    ' folderPath "cfg", slot 1 checks "cfg\SettingsWELVIMEX1.XML". The number has no
                    ' zero padding, so a file named "SettingsWELVIMEX01.XML" is never found.
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        ' Gets slot 1's SetupInfo field and the slot number as text, the same
                        ' digits used in the file name checked just above.
                        InitSetup.Info(SetupInfo1, iteration.ToString)
                    End If
                    ' This check is separate from the settings-file check, so a slot can receive
                    ' data-log settings without controller settings, or the other way round.
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        ' The current DataLogSettings1 is passed in and the result is assigned
                        ' back to the same field, so the field is replaced only when the file
                        ' exists. The name passed here is a literal, not built from iteration, so
                        ' it has to match the Case number by hand.
                        DataLogSettings1 = GetDataLogSettings.Readfile(DataLogSettings1, "DataLogSettings1.XML")
                    End If

                ' Slot 2 repeats slot 1's pattern with the numbered fields changed. When slots are
                ' added or copied, both field names and the literal file name must be updated
                ' together.
                Case 2
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        ' Which SetupInfo field is passed decides where slot 2's settings end up.
                        ' Passing a neighbouring slot's field would overwrite that slot instead.
                        InitSetup.Info(SetupInfo2, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        ' The literal "DataLogSettings2.XML" matches the "DataLogSettings" & "2" &
                        ' ".XML" name checked on the line above.
                        DataLogSettings2 = GetDataLogSettings.Readfile(DataLogSettings2, "DataLogSettings2.XML")
                    End If

                Case 3
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo3, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings3 = GetDataLogSettings.Readfile(DataLogSettings3, "DataLogSettings3.XML")
                    End If

                Case 4
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo4, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings4 = GetDataLogSettings.Readfile(DataLogSettings4, "DataLogSettings4.XML")
                    End If

                Case 5
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo5, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings5 = GetDataLogSettings.Readfile(DataLogSettings5, "DataLogSettings5.XML")
                    End If

                Case 6
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo6, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings6 = GetDataLogSettings.Readfile(DataLogSettings6, "DataLogSettings6.XML")
                    End If

                Case 7
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo7, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings7 = GetDataLogSettings.Readfile(DataLogSettings7, "DataLogSettings7.XML")
                    End If

                Case 8
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo8, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings8 = GetDataLogSettings.Readfile(DataLogSettings8, "DataLogSettings8.XML")
                    End If

                Case 9
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo9, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings9 = GetDataLogSettings.Readfile(DataLogSettings9, "DataLogSettings9.XML")
                    End If

                ' From slot 10 onward the names have two digits, such as "SettingsWELVIMEX10.XML".
                ' Slots 1 to 9 stay at a single digit.
                Case 10
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo10, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        ' The literal "DataLogSettings10.XML" has to stay in step with
                        ' iteration.ToString, which gives "10" here.
                        DataLogSettings10 = GetDataLogSettings.Readfile(DataLogSettings10, "DataLogSettings10.XML")
                    End If

                Case 11
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo11, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings11 = GetDataLogSettings.Readfile(DataLogSettings11, "DataLogSettings11.XML")
                    End If

                Case 12
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo12, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings12 = GetDataLogSettings.Readfile(DataLogSettings12, "DataLogSettings12.XML")
                    End If

                Case 13
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo13, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings13 = GetDataLogSettings.Readfile(DataLogSettings13, "DataLogSettings13.XML")
                    End If

                Case 14
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo14, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings14 = GetDataLogSettings.Readfile(DataLogSettings14, "DataLogSettings14.XML")
                    End If

                Case 15
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo15, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings15 = GetDataLogSettings.Readfile(DataLogSettings15, "DataLogSettings15.XML")
                    End If

                Case 16
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo16, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings16 = GetDataLogSettings.Readfile(DataLogSettings16, "DataLogSettings16.XML")
                    End If

                Case 17
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo17, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings17 = GetDataLogSettings.Readfile(DataLogSettings17, "DataLogSettings17.XML")
                    End If

                Case 18
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo18, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings18 = GetDataLogSettings.Readfile(DataLogSettings18, "DataLogSettings18.XML")
                    End If

                Case 19
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo19, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings19 = GetDataLogSettings.Readfile(DataLogSettings19, "DataLogSettings19.XML")
                    End If

                ' The middle slots follow the same two-step pattern. Each slot's check and read
                ' touch only its own fields, so the order of the Cases has no effect on the
                ' result.
                Case 20
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo20, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        ' The read for slot 20 depends only on DataLogSettings20's earlier value
                        ' and its file, not on any earlier slot.
                        DataLogSettings20 = GetDataLogSettings.Readfile(DataLogSettings20, "DataLogSettings20.XML")
                    End If

                Case 21
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo21, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings21 = GetDataLogSettings.Readfile(DataLogSettings21, "DataLogSettings21.XML")
                    End If

                Case 22
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo22, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings22 = GetDataLogSettings.Readfile(DataLogSettings22, "DataLogSettings22.XML")
                    End If

                Case 23
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo23, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings23 = GetDataLogSettings.Readfile(DataLogSettings23, "DataLogSettings23.XML")
                    End If

                Case 24
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo24, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings24 = GetDataLogSettings.Readfile(DataLogSettings24, "DataLogSettings24.XML")
                    End If

                Case 25
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo25, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings25 = GetDataLogSettings.Readfile(DataLogSettings25, "DataLogSettings25.XML")
                    End If

                Case 26
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo26, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings26 = GetDataLogSettings.Readfile(DataLogSettings26, "DataLogSettings26.XML")
                    End If

                Case 27
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo27, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings27 = GetDataLogSettings.Readfile(DataLogSettings27, "DataLogSettings27.XML")
                    End If

                Case 28
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo28, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings28 = GetDataLogSettings.Readfile(DataLogSettings28, "DataLogSettings28.XML")
                    End If

                Case 29
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo29, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings29 = GetDataLogSettings.Readfile(DataLogSettings29, "DataLogSettings29.XML")
                    End If

                Case 30
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo30, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings30 = GetDataLogSettings.Readfile(DataLogSettings30, "DataLogSettings30.XML")
                    End If

                Case 31
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo31, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings31 = GetDataLogSettings.Readfile(DataLogSettings31, "DataLogSettings31.XML")
                    End If

                Case 32
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo32, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings32 = GetDataLogSettings.Readfile(DataLogSettings32, "DataLogSettings32.XML")
                    End If

                Case 33
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo33, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings33 = GetDataLogSettings.Readfile(DataLogSettings33, "DataLogSettings33.XML")
                    End If

                Case 34
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo34, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings34 = GetDataLogSettings.Readfile(DataLogSettings34, "DataLogSettings34.XML")
                    End If

                Case 35
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo35, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings35 = GetDataLogSettings.Readfile(DataLogSettings35, "DataLogSettings35.XML")
                    End If

                Case 36
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo36, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings36 = GetDataLogSettings.Readfile(DataLogSettings36, "DataLogSettings36.XML")
                    End If

                Case 37
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo37, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings37 = GetDataLogSettings.Readfile(DataLogSettings37, "DataLogSettings37.XML")
                    End If

                Case 38
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo38, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings38 = GetDataLogSettings.Readfile(DataLogSettings38, "DataLogSettings38.XML")
                    End If

                Case 39
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo39, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings39 = GetDataLogSettings.Readfile(DataLogSettings39, "DataLogSettings39.XML")
                    End If

                Case 40
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo40, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings40 = GetDataLogSettings.Readfile(DataLogSettings40, "DataLogSettings40.XML")
                    End If

                Case 41
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo41, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings41 = GetDataLogSettings.Readfile(DataLogSettings41, "DataLogSettings41.XML")
                    End If

                Case 42
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo42, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings42 = GetDataLogSettings.Readfile(DataLogSettings42, "DataLogSettings42.XML")
                    End If

                Case 43
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo43, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings43 = GetDataLogSettings.Readfile(DataLogSettings43, "DataLogSettings43.XML")
                    End If

                Case 44
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo44, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings44 = GetDataLogSettings.Readfile(DataLogSettings44, "DataLogSettings44.XML")
                    End If

                Case 45
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo45, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings45 = GetDataLogSettings.Readfile(DataLogSettings45, "DataLogSettings45.XML")
                    End If

                Case 46
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo46, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings46 = GetDataLogSettings.Readfile(DataLogSettings46, "DataLogSettings46.XML")
                    End If

                Case 47
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo47, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings47 = GetDataLogSettings.Readfile(DataLogSettings47, "DataLogSettings47.XML")
                    End If

                Case 48
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo48, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings48 = GetDataLogSettings.Readfile(DataLogSettings48, "DataLogSettings48.XML")
                    End If

                Case 49
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo49, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        DataLogSettings49 = GetDataLogSettings.Readfile(DataLogSettings49, "DataLogSettings49.XML")
                    End If

                ' Slot 50 is the last Case and matches the loop's upper bound of 50. A folder
                ' holding "SettingsWELVIMEX51.XML" or higher is never read.
                Case 50
                    If File.Exists(folderPath & "\" & "SettingsWELVIMEX" & iteration.ToString & ".XML") Then
                        InitSetup.Info(SetupInfo50, iteration.ToString)
                    End If
                    If File.Exists(folderPath & "\" & "DataLogSettings" & iteration.ToString & ".XML") Then
                        ' This is the last data-log read. After the loop ends, every slot whose
                        ' file was present has been refreshed, and the other slots keep their
                        ' previous values.
                        DataLogSettings50 = GetDataLogSettings.Readfile(DataLogSettings50, "DataLogSettings50.XML")
                    End If

            End Select
        Next

    End Sub
#End Region

#Region " Serial Coms Events "
    ''' <summary>
    ''' Raised by the first Modbus control when a poll succeeds. It passes the control, port 1's
    ''' state fields and the event args to CommOK.Values, which all eleven handlers share. Each port
    ''' has its own lock object, so handling on one port never waits for another.
    ''' </summary>
    Private Sub AxMbaxp1_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp1.ResultOk
        ' TryEnter with no timeout returns at once. If locObj1 is already held, this result is
        ' dropped rather than queued, and port 1's fields keep whatever the lock holder writes.
        If Monitor.TryEnter(locObj1) Then
            Try
                ' The argument order is: control, error state, last-coms record, port array,
                ' finished flag, event args, profile time, handle. Every field carries the port's
                ' number, and putting one from another port here would mix the two ports' state.
                Call CommOK.Values(AxMbaxp1, ComError1, LastSerialComs1, ComPortArray1, SerialComsFinished1, e, ProfileTime1, Ehandle1)
            Finally
                ' This is reached only on the branch that took the lock, as Monitor requires. It
                ' also runs when Values throws, so an exception cannot leave locObj1 held and
                ' block every later result.
                Monitor.Exit(locObj1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Port 2 uses Monitor.Enter, which blocks until locObj2 is free. A result that arrives while
    ''' an earlier one is still inside Values waits its turn instead of being skipped as on port 1.
    ''' </summary>
    Private Sub AxMbaxp2_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp2.ResultOk
        ' Enter is placed before the Try, so the Finally runs only after the lock is owned. Exit
        ' is never called on a lock this handler failed to take.
        Monitor.Enter(locObj2)
        Try
            ' Same shared call as the other ports, with port 2's fields. The blocking lock means
            ' these fields are updated by one result at a time.
            Call CommOK.Values(AxMbaxp2, ComError2, LastSerialComs2, ComPortArray2, SerialComsFinished2, e, ProfileTime2, Ehandle2)
        Finally
            ' Releasing in Finally keeps locObj2 usable after an exception in Values. Otherwise
            ' every later port-2 result would block on Enter.
            Monitor.Exit(locObj2)
        End Try
    End Sub

    ''' <summary>
    ''' Port 3 uses port 1's non-blocking pattern with its own locObj3. A result that arrives while
    ''' another holds the lock is discarded.
    ''' </summary>
    Private Sub AxMbaxp3_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp3.ResultOk
        If Monitor.TryEnter(locObj3) Then
            Try
                ' Passes port 3's fields. Values runs only when TryEnter succeeded.
                Call CommOK.Values(AxMbaxp3, ComError3, LastSerialComs3, ComPortArray3, SerialComsFinished3, e, ProfileTime3, Ehandle3)
            Finally
                Monitor.Exit(locObj3)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Port 4 uses port 2's blocking pattern. Results queue on locObj4 rather than being dropped.
    ''' </summary>
    Private Sub AxMbaxp4_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp4.ResultOk
        Monitor.Enter(locObj4)
        Try
            ' Runs only while locObj4 is held, so port 4's fields are never written by two results
            ' for this port at once.
            Call CommOK.Values(AxMbaxp4, ComError4, LastSerialComs4, ComPortArray4, SerialComsFinished4, e, ProfileTime4, Ehandle4)
        Finally
            Monitor.Exit(locObj4)
        End Try
    End Sub

    ''' <summary>
    ''' Ports 5 to 11 call Values with no Monitor lock around it. Whether two results for one of
    ''' these ports can overlap depends only on how the control raises ResultOk; nothing here
    ''' serializes them.
    ''' </summary>
    Private Sub AxMbaxp5_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp5.ResultOk
        ' Passes port 5's numbered fields and the event args straight through, so whatever Values
        ' records for port 5 comes from this call alone.
        Call CommOK.Values(AxMbaxp5, ComError5, LastSerialComs5, ComPortArray5, SerialComsFinished5, e, ProfileTime5, Ehandle5)
    End Sub

    Private Sub AxMbaxp6_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp6.ResultOk
        Call CommOK.Values(AxMbaxp6, ComError6, LastSerialComs6, ComPortArray6, SerialComsFinished6, e, ProfileTime6, Ehandle6)
    End Sub

    Private Sub AxMbaxp7_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp7.ResultOk
        ' Port 7, same unlocked call with its own fields. Changing a field name here to another
        ' port's would send port 7's results into that port's state.
        Call CommOK.Values(AxMbaxp7, ComError7, LastSerialComs7, ComPortArray7, SerialComsFinished7, e, ProfileTime7, Ehandle7)
    End Sub

    Private Sub AxMbaxp8_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp8.ResultOk
        Call CommOK.Values(AxMbaxp8, ComError8, LastSerialComs8, ComPortArray8, SerialComsFinished8, e, ProfileTime8, Ehandle8)
    End Sub

    Private Sub AxMbaxp9_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp9.ResultOk
        ' Port 9 follows the same pattern. The control and the fields must all carry the same
        ' number for results to land on the right port.
        Call CommOK.Values(AxMbaxp9, ComError9, LastSerialComs9, ComPortArray9, SerialComsFinished9, e, ProfileTime9, Ehandle9)
    End Sub

    Private Sub AxMbaxp10_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp10.ResultOk
        Call CommOK.Values(AxMbaxp10, ComError10, LastSerialComs10, ComPortArray10, SerialComsFinished10, e, ProfileTime10, Ehandle10)
    End Sub

    ''' <summary>
    ''' Handler for the eleventh and last port. It matches the numbered fields ending in 11 and,
    ''' like ports 5 to 10, takes no lock.
    ''' </summary>
    Private Sub AxMbaxp11_ResultOk(sender As Object, e As _DMbaxpEvents_ResultOkEvent) Handles AxMbaxp11.ResultOk
        ' Last of the shared calls. Every successful poll result on any of the eleven controls
        ' reaches CommOK.Values through one of these handlers.
        Call CommOK.Values(AxMbaxp11, ComError11, LastSerialComs11, ComPortArray11, SerialComsFinished11, e, ProfileTime11, Ehandle11)
    End Sub
#End Region


End Class
