Imports System.Windows.Forms
Imports System.IO.Ports
Imports AxMBAXPLib
Imports System.Security.Cryptography.X509Certificates

Partial Public Class MCT4Setup
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Per-device link settings. ProtocolMode, Parity and StopBits start at 0 and DataBits at 1.
    ''' BaudRate, NetworkAddress, ComPortNumber and DelayBetweenPoll start at 0, and IPAddress
    ''' starts as Nothing until assigned.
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

    ''' <summary>
    ''' Picks the communication control, setup record and Main1 object for the newest device, using
    ''' the row count of MainStartup's grid as the slot number. Results go back through the ByRef
    ''' parameters. These hide the form's fields of the same name, so the fields change only when
    ''' the caller passes the fields themselves.
    ''' </summary>
    Private Sub SetCommsMainSetupInfo(ByRef ComPort As AxMBAXPLib.AxMbaxp, ByRef SetupInfoTemp As SetupInfo, ByRef ControlMain As Main1)
        ' The row count is converted to Short, so the grid's count is used directly as the 1-based
        ' slot index. A count of 0 or above 50 matches no case and leaves all three arguments as
        ' the caller passed them.
        Select Case CShort(MainStartup.DataGridView1.RowCount)
            ' Example: a grid holding three rows takes Case 3 and returns AxMbaxp3, SetupInfo3 and
            ' ControlMain3, so slot numbers line up with grid rows.
            Case 1
                ComPort = MainStartup.AxMbaxp1
                SetupInfoTemp = MainStartup.SetupInfo1
                ControlMain = MainStartup.ControlMain1
            Case 2
                ComPort = MainStartup.AxMbaxp2
                SetupInfoTemp = MainStartup.SetupInfo2
                ControlMain = MainStartup.ControlMain2
            Case 3
                ComPort = MainStartup.AxMbaxp3
                SetupInfoTemp = MainStartup.SetupInfo3
                ControlMain = MainStartup.ControlMain3
            Case 4
                ComPort = MainStartup.AxMbaxp4
                SetupInfoTemp = MainStartup.SetupInfo4
                ControlMain = MainStartup.ControlMain4
            Case 5
                ComPort = MainStartup.AxMbaxp5
                SetupInfoTemp = MainStartup.SetupInfo5
                ControlMain = MainStartup.ControlMain5
            Case 6
                ComPort = MainStartup.AxMbaxp6
                SetupInfoTemp = MainStartup.SetupInfo6
                ControlMain = MainStartup.ControlMain6
            Case 7
                ComPort = MainStartup.AxMbaxp7
                SetupInfoTemp = MainStartup.SetupInfo7
                ControlMain = MainStartup.ControlMain7
            Case 8
                ComPort = MainStartup.AxMbaxp8
                SetupInfoTemp = MainStartup.SetupInfo8
                ControlMain = MainStartup.ControlMain8
            Case 9
                ComPort = MainStartup.AxMbaxp9
                SetupInfoTemp = MainStartup.SetupInfo9
                ControlMain = MainStartup.ControlMain9
            Case 10
                ComPort = MainStartup.AxMbaxp10
                SetupInfoTemp = MainStartup.SetupInfo10
                ControlMain = MainStartup.ControlMain10
            Case 11
                ComPort = MainStartup.AxMbaxp11
                SetupInfoTemp = MainStartup.SetupInfo11
                ControlMain = MainStartup.ControlMain11

            Case 12
                ComPort = MainStartup.AxMbaxp12
                SetupInfoTemp = MainStartup.SetupInfo12
                ControlMain = MainStartup.ControlMain12
            Case 13
                ComPort = MainStartup.AxMbaxp13
                SetupInfoTemp = MainStartup.SetupInfo13
                ControlMain = MainStartup.ControlMain13
            Case 14
                ComPort = MainStartup.AxMbaxp14
                SetupInfoTemp = MainStartup.SetupInfo14
                ControlMain = MainStartup.ControlMain14
            Case 15
                ComPort = MainStartup.AxMbaxp15
                SetupInfoTemp = MainStartup.SetupInfo15
                ControlMain = MainStartup.ControlMain15
            Case 16
                ComPort = MainStartup.AxMbaxp16
                SetupInfoTemp = MainStartup.SetupInfo16
                ControlMain = MainStartup.ControlMain16
            Case 17
                ComPort = MainStartup.AxMbaxp17
                SetupInfoTemp = MainStartup.SetupInfo17
                ControlMain = MainStartup.ControlMain17
            Case 18
                ComPort = MainStartup.AxMbaxp18
                SetupInfoTemp = MainStartup.SetupInfo18
                ControlMain = MainStartup.ControlMain18
            Case 19
                ComPort = MainStartup.AxMbaxp19
                SetupInfoTemp = MainStartup.SetupInfo19
                ControlMain = MainStartup.ControlMain19
            Case 20
                ComPort = MainStartup.AxMbaxp20
                SetupInfoTemp = MainStartup.SetupInfo20
                ControlMain = MainStartup.ControlMain20
            Case 21
                ComPort = MainStartup.AxMbaxp21
                SetupInfoTemp = MainStartup.SetupInfo21
                ControlMain = MainStartup.ControlMain21
            Case 22
                ComPort = MainStartup.AxMbaxp22
                SetupInfoTemp = MainStartup.SetupInfo22
                ControlMain = MainStartup.ControlMain22
            Case 23
                ComPort = MainStartup.AxMbaxp23
                SetupInfoTemp = MainStartup.SetupInfo23
                ControlMain = MainStartup.ControlMain23
            Case 24
                ComPort = MainStartup.AxMbaxp24
                SetupInfoTemp = MainStartup.SetupInfo24
                ControlMain = MainStartup.ControlMain24
            Case 25
                ComPort = MainStartup.AxMbaxp25
                SetupInfoTemp = MainStartup.SetupInfo25
                ControlMain = MainStartup.ControlMain25

            Case 26
                ComPort = MainStartup.AxMbaxp26
                SetupInfoTemp = MainStartup.SetupInfo26
                ControlMain = MainStartup.ControlMain26

            Case 27
                ComPort = MainStartup.AxMbaxp27
                SetupInfoTemp = MainStartup.SetupInfo27
                ControlMain = MainStartup.ControlMain27

            Case 28
                ComPort = MainStartup.AxMbaxp28
                SetupInfoTemp = MainStartup.SetupInfo28
                ControlMain = MainStartup.ControlMain28

            Case 29
                ComPort = MainStartup.AxMbaxp29
                SetupInfoTemp = MainStartup.SetupInfo29
                ControlMain = MainStartup.ControlMain29

            Case 30
                ComPort = MainStartup.AxMbaxp30
                SetupInfoTemp = MainStartup.SetupInfo30
                ControlMain = MainStartup.ControlMain30

            Case 31
                ComPort = MainStartup.AxMbaxp31
                SetupInfoTemp = MainStartup.SetupInfo31
                ControlMain = MainStartup.ControlMain31

            Case 32
                ComPort = MainStartup.AxMbaxp32
                SetupInfoTemp = MainStartup.SetupInfo32
                ControlMain = MainStartup.ControlMain32

            Case 33
                ComPort = MainStartup.AxMbaxp33
                SetupInfoTemp = MainStartup.SetupInfo33
                ControlMain = MainStartup.ControlMain33

            Case 34
                ComPort = MainStartup.AxMbaxp34
                SetupInfoTemp = MainStartup.SetupInfo34
                ControlMain = MainStartup.ControlMain34

            Case 35
                ComPort = MainStartup.AxMbaxp35
                SetupInfoTemp = MainStartup.SetupInfo35
                ControlMain = MainStartup.ControlMain35
            Case 36
                ComPort = MainStartup.AxMbaxp36
                SetupInfoTemp = MainStartup.SetupInfo36
                ControlMain = MainStartup.ControlMain36

            Case 37
                ComPort = MainStartup.AxMbaxp37
                SetupInfoTemp = MainStartup.SetupInfo37
                ControlMain = MainStartup.ControlMain37

            Case 38
                ComPort = MainStartup.AxMbaxp38
                SetupInfoTemp = MainStartup.SetupInfo38
                ControlMain = MainStartup.ControlMain38

            Case 39
                ComPort = MainStartup.AxMbaxp39
                SetupInfoTemp = MainStartup.SetupInfo39
                ControlMain = MainStartup.ControlMain39

            Case 40
                ComPort = MainStartup.AxMbaxp40
                SetupInfoTemp = MainStartup.SetupInfo40
                ControlMain = MainStartup.ControlMain40

            Case 41
                ComPort = MainStartup.AxMbaxp41
                SetupInfoTemp = MainStartup.SetupInfo41
                ControlMain = MainStartup.ControlMain41

            Case 42
                ComPort = MainStartup.AxMbaxp42
                SetupInfoTemp = MainStartup.SetupInfo42
                ControlMain = MainStartup.ControlMain42

            Case 43
                ComPort = MainStartup.AxMbaxp43
                SetupInfoTemp = MainStartup.SetupInfo43
                ControlMain = MainStartup.ControlMain43

            Case 44
                ComPort = MainStartup.AxMbaxp44
                SetupInfoTemp = MainStartup.SetupInfo44
                ControlMain = MainStartup.ControlMain44

            Case 45
                ComPort = MainStartup.AxMbaxp45
                SetupInfoTemp = MainStartup.SetupInfo45
                ControlMain = MainStartup.ControlMain45
            Case 46
                ComPort = MainStartup.AxMbaxp46
                SetupInfoTemp = MainStartup.SetupInfo46
                ControlMain = MainStartup.ControlMain46

            Case 47
                ComPort = MainStartup.AxMbaxp47
                SetupInfoTemp = MainStartup.SetupInfo47
                ControlMain = MainStartup.ControlMain47

            Case 48
                ComPort = MainStartup.AxMbaxp48
                SetupInfoTemp = MainStartup.SetupInfo48
                ControlMain = MainStartup.ControlMain48

            Case 49
                ComPort = MainStartup.AxMbaxp49
                SetupInfoTemp = MainStartup.SetupInfo49
                ControlMain = MainStartup.ControlMain49

            Case 50
                ComPort = MainStartup.AxMbaxp50
                SetupInfoTemp = MainStartup.SetupInfo50
                ControlMain = MainStartup.ControlMain50

        End Select

    End Sub
    ' sets input boxes and output boxes for monitored value and limits.
    Private Sub CtrlTypeCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CtrlTypeCmBx.SelectedIndexChanged
        ' SelectedIndex picks one of five layouts. Each case sets the Visible state of every loop
        ' row and every event row outright rather than toggling, so switching from any type to any
        ' other leaves nothing stale behind. An index of -1 (nothing selected) matches no case and
        ' leaves the form as it was.
        Select Case CtrlTypeCmBx.SelectedIndex

            ' Single loop uses only row 1 for the loop. Row 2 is kept free so the optional limit
            ' can take it, which is why rows 2 and 3 are hidden first and row 2 may be re-shown
            ' just below.
            Case 0 'Single Loop
                CntrlTxBx1.Visible = True
                CntrlTxBx2.Visible = False
                CntrlTxBx3.Visible = False
                CntrlUnitLbl1.Visible = True
                CntrlUnitLbl2.Visible = False
                CntrlUnitLbl3.Visible = False
                LoopLbl1.Visible = True
                LoopLbl2.Visible = False
                LoopLbl3.Visible = False
                CntrlTxBx1.Text = "Loop 1"
                LoopLbl1.Text = "Control Loop 1"

            'limit checkbox
                If LimitCkBx.Checked Then
                    ' Row 2 holds the limit only while the box is checked. Example: with the limit
                    ' checked and type 0 chosen, rows 1 and 2 end up visible, showing "Loop 1" and
                    ' "Limit", while row 3 stays hidden.
                    CntrlTxBx2.Visible = True
                    CntrlUnitLbl2.Visible = True
                    LoopLbl2.Visible = True
                    LoopLbl2.Text = "Limit"
                    CntrlTxBx2.Text = "Limit"
                End If        'events outputs and read only select
                ' All three event-output rows are hidden for a single loop. Every other control
                ' type shows all three.
                EventText4.Visible = False
                OutButton4.Visible = False
                ReadOnly4.Visible = False

                EventText5.Visible = False
                OutButton5.Visible = False
                ReadOnly5.Visible = False

                EventText6.Visible = False
                OutButton6.Visible = False
                ReadOnly6.Visible = False


            ' The two cascade loops fill rows 1 and 2, so the limit, when checked, moves to row 3.
            ' The position of "Limit" therefore depends on how many loops the chosen type uses.
            Case 1 'Cascaded with 2 feedback
                CntrlTxBx1.Visible = True
                CntrlTxBx2.Visible = True
                CntrlTxBx3.Visible = False
                CntrlUnitLbl1.Visible = True
                CntrlUnitLbl2.Visible = True
                CntrlUnitLbl3.Visible = False
                LoopLbl1.Visible = True
                LoopLbl2.Visible = True
                LoopLbl3.Visible = False

                CntrlTxBx1.Text = "Cascade Primary Loop"
                CntrlTxBx2.Text = "Cascade Secondary Loop"
                LoopLbl1.Text = "Cascade Primary Loop"
                LoopLbl2.Text = "Cascade Secondary Loop"
                If LimitCkBx.Checked Then
                    CntrlTxBx3.Visible = True
                    CntrlUnitLbl3.Visible = True
                    LoopLbl3.Visible = True
                    LoopLbl3.Text = "Limit"
                    CntrlTxBx3.Text = "Limit"
                End If
                EventText4.Visible = True
                OutButton4.Visible = True
                ReadOnly4.Visible = True

                EventText5.Visible = True
                OutButton5.Visible = True
                ReadOnly5.Visible = True

                EventText6.Visible = True
                OutButton6.Visible = True
                ReadOnly6.Visible = True

            ' Same row use as the cascade case: two loops in rows 1 and 2, with the limit taking
            ' row 3 if checked.
            Case 2 'Parallel Loop

                CntrlTxBx1.Visible = True
                CntrlTxBx2.Visible = True
                CntrlTxBx3.Visible = False
                CntrlUnitLbl1.Visible = True
                CntrlUnitLbl2.Visible = True
                CntrlUnitLbl3.Visible = False
                LoopLbl1.Visible = True
                LoopLbl2.Visible = True
                LoopLbl3.Visible = False

                CntrlTxBx1.Text = "Loop 1"
                CntrlTxBx2.Text = "Loop 2"
                LoopLbl1.Text = "Control Loop 1"
                LoopLbl2.Text = "Control Loop 2"
                If LimitCkBx.Checked Then
                    CntrlTxBx3.Visible = True
                    CntrlUnitLbl3.Visible = True
                    LoopLbl3.Visible = True
                    LoopLbl3.Text = "Limit"
                    CntrlTxBx3.Text = "Limit"

                End If

                EventText4.Visible = True
                OutButton4.Visible = True
                ReadOnly4.Visible = True

                EventText5.Visible = True
                OutButton5.Visible = True
                ReadOnly5.Visible = True

                EventText6.Visible = True
                OutButton6.Visible = True
                ReadOnly6.Visible = True
            ' This type and type 4 fill all three rows with loops, so there is no If on the limit
            ' box here. LimitCkBx_CheckedChanged also refuses the limit for these two indexes.
            Case 3 'Ratio Loop


                ' All three rows are shown unconditionally. A limit box still checked from an
                ' earlier type is cleared first, as row 3 is taken by a loop name.
                LimitCkBx.Checked = False
                CntrlTxBx1.Visible = True
                CntrlTxBx2.Visible = True
                CntrlTxBx3.Visible = True
                CntrlUnitLbl1.Visible = True
                CntrlUnitLbl2.Visible = True
                CntrlUnitLbl3.Visible = True
                LoopLbl1.Visible = True
                LoopLbl2.Visible = True
                LoopLbl3.Visible = True

                CntrlTxBx1.Text = "Loop 1"
                CntrlTxBx2.Text = "Cascade Primary Loop"
                CntrlTxBx3.Text = "Cascade Secondary Loop"
                LoopLbl1.Text = "Control Loop 1"
                LoopLbl2.Text = "Cascade Primary Loop"
                LoopLbl3.Text = "Cascade Secondary Loop"

                EventText4.Visible = True
                OutButton4.Visible = True
                ReadOnly4.Visible = True

                EventText5.Visible = True
                OutButton5.Visible = True
                ReadOnly5.Visible = True

                EventText6.Visible = True
                OutButton6.Visible = True
                ReadOnly6.Visible = True
            ' Despite the inline label, this case fills rows 1 to 3 with the plain names "Loop 1",
            ' "Loop 2" and "Loop 3", the same naming pattern as the parallel case extended to a
            ' third row.
            Case 4 'Cascaded with 1 feedback
                LimitCkBx.Checked = False

                CntrlTxBx1.Visible = True
                CntrlTxBx2.Visible = True
                CntrlTxBx3.Visible = True
                CntrlUnitLbl1.Visible = True
                CntrlUnitLbl2.Visible = True
                CntrlUnitLbl3.Visible = True
                LoopLbl1.Visible = True
                LoopLbl2.Visible = True
                LoopLbl3.Visible = True

                CntrlTxBx1.Text = "Loop 1"
                CntrlTxBx2.Text = "Loop 2"
                CntrlTxBx3.Text = "Loop 3"
                LoopLbl1.Text = "Control Loop 1"
                LoopLbl2.Text = "Control Loop 2"
                LoopLbl3.Text = "Control Loop 3"


                ' Event rows 4 to 6 are shown exactly as in types 1 to 3. Only type 0 hides them.
                EventText4.Visible = True
                OutButton4.Visible = True
                ReadOnly4.Visible = True

                EventText5.Visible = True
                OutButton5.Visible = True
                ReadOnly5.Visible = True

                EventText6.Visible = True
                OutButton6.Visible = True
                ReadOnly6.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' Keeps SetupInfoTemp.MCTLimit in step with the box, then redraws the loop rows for the
    ''' current control type. The limit row also gets its label text "Limit" here; the other loop
    ''' labels keep the texts the control-type handler last set.
    ''' </summary>
    Private Sub LimitCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles LimitCkBx.CheckedChanged

        If LimitCkBx.Checked = True Then
            ' The flag is written before the type check. For types 3 and 4 it is briefly True
            ' until the box is cleared below.
            SetupInfoTemp.MCTLimit = True
            Select Case CtrlTypeCmBx.SelectedIndex

                ' Matches the limit branch of the single-loop layout: row 2 becomes the limit and
                ' row 3 stays hidden.
                Case 0 'Single Loop
                    CntrlTxBx1.Visible = True
                    CntrlTxBx2.Visible = True
                    CntrlTxBx3.Visible = False
                    CntrlUnitLbl1.Visible = True
                    CntrlUnitLbl2.Visible = True
                    CntrlUnitLbl3.Visible = False
                    LoopLbl1.Visible = True
                    LoopLbl2.Visible = True
                    LoopLbl3.Visible = False

                    CntrlTxBx1.Text = "Loop 1"
                    CntrlTxBx2.Text = "Limit"
                    LoopLbl2.Text = "Limit"

                ' With two loops in rows 1 and 2, the limit goes to row 3, and all three rows are
                ' made visible.
                Case 1 'Cascaded with 2 feedback
                    CntrlTxBx1.Visible = True
                    CntrlTxBx2.Visible = True
                    CntrlTxBx3.Visible = True
                    CntrlUnitLbl1.Visible = True
                    CntrlUnitLbl2.Visible = True
                    CntrlUnitLbl3.Visible = True
                    LoopLbl1.Visible = True
                    LoopLbl2.Visible = True
                    LoopLbl3.Visible = True

                    CntrlTxBx1.Text = "Cascade Primary Loop"
                    CntrlTxBx2.Text = "Cascade Secondary Loop"
                    CntrlTxBx3.Text = "Limit"
                    LoopLbl3.Text = "Limit"
                Case 2 'Parallel Loop
                    CntrlTxBx1.Visible = True
                    CntrlTxBx2.Visible = True
                    CntrlTxBx3.Visible = True
                    CntrlUnitLbl1.Visible = True
                    CntrlUnitLbl2.Visible = True
                    CntrlUnitLbl3.Visible = True
                    LoopLbl1.Visible = True
                    LoopLbl2.Visible = True
                    LoopLbl3.Visible = True

                    CntrlTxBx1.Text = "Loop 1"
                    CntrlTxBx2.Text = "Loop 2"
                    CntrlTxBx3.Text = "Limit"
                    LoopLbl3.Text = "Limit"
                ' Clearing Checked inside its own CheckedChanged handler raises the event again.
                ' That second pass takes the Else branch and sets MCTLimit to False. Net result
                ' for types 3 and 4: the box ends unchecked and the flag ends False, after one
                ' message.
                Case 3
                    MessageBox.Show("Limit is not available for this configuration")
                    LimitCkBx.Checked = False
                ' Type 4 already uses all three rows for loops, so it is refused the same way as
                ' type 3.
                Case 4
                    MessageBox.Show("Limit is not available for this configuration")
                    LimitCkBx.Checked = False
            End Select
        Else
            ' Unchecking clears the flag and re-applies the current control type's layout, which
            ' hides the rows that were shown for the limit.
            SetupInfoTemp.MCTLimit = False
            CtrlTypeCmBx_SelectedIndexChanged(CtrlTypeCmBx, EventArgs.Empty)
        End If

    End Sub

    Private Sub LoopLbl2_Click(sender As Object, e As EventArgs) Handles LoopLbl2.Click

    End Sub

End Class
