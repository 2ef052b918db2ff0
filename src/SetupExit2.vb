Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop.Excel
Partial Public Class SetupExit2
    ''' <summary>
    ''' Initialize setups for top 4 loops
    ''' </summary>
    Public Shared Sub Init(ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal SetupEdit As Setup)
        ' Every zone's loop index is reset to 99 before the layout switch. Only zones that the
        ' chosen layout enables, with their loop button set to YES, get a real index below, so any
        ' zone left off keeps 99. Example: layout "2" with LPBtn1 YES and LPBtn2 NO ends with
        ' ZoneLoopComboBox1 = 0 and ZoneLoopComboBox2 through ZoneLoopComboBox6 all still 99.
        SetupInfoTemp.ZoneLoopComboBox1 = 99
        SetupInfoTemp.ZoneLoopComboBox2 = 99
        SetupInfoTemp.ZoneLoopComboBox3 = 99
        SetupInfoTemp.ZoneLoopComboBox4 = 99
        SetupInfoTemp.ZoneLoopComboBox5 = 99
        SetupInfoTemp.ZoneLoopComboBox6 = 99
        ' WELVIMEXConfig is matched as a one-character string, "0" to "9" and then "A" to "C". Layouts
        ' "1" to "4" use plain loops only and "5" turns everything off. Layouts "6" to "9" start
        ' with a cascade on the first loop button, and "A" to "C" add a second cascade on the
        ' second button. For a code that matches no Case, every zone index stays 99, and zone
        ' buttons, loop flags, names and cascade flags keep whatever SetupInfoTemp already held;
        ' only the copying after End Select takes effect.
        Select Case SetupEdit.WELVIMEXConfig

            ' Layout "0" has an empty branch, so it ends the same way as an unmatched code: every
            ' zone index stays 99 and the layout-specific fields are left untouched.
            Case "0"
            ' Single-loop layout. Only the first loop button is read, and zone 1 maps to loop
            ' index 0. Zones 2 to 6 are forced off, and dialog buttons 2 to 4 are set to "NO".
            ' Loop2 to Loop4 are not written in this branch, so they keep their earlier values in
            ' SetupInfoTemp.
            Case "1"
                ' Loop buttons are compared against the exact text "YES". Any other text,
                ' including an empty one, takes the Else path and turns the zone off.
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 0
                    ' The zone name is taken from the main text box of the same number here.
                    ' Cascade layouts further down shift this mapping.
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                Else
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.Loop1 = "NO"
                End If
                SetupInfoTemp.ZoneButton2 = "NO"
                SetupInfoTemp.ZoneButton3 = "NO"
                SetupInfoTemp.ZoneButton4 = "NO"
                SetupInfoTemp.ZoneButton5 = "NO"
                SetupInfoTemp.ZoneButton6 = "NO"
                ' These assignments change the dialog itself, not only the stored setup. Any later
                ' read of LPBtn2 to LPBtn4 sees "NO", even if the operator had switched those
                ' loops on under an earlier layout choice.
                SetupEdit.LPBtn2.Text = "NO"
                SetupEdit.LPBtn3.Text = "NO"
                SetupEdit.LPBtn4.Text = "NO"
                ' Cascade state is kept in two places: the Setup.Cascade flags and
                ' SetupInfoTemp.CascadeUsed. Every branch writes both together so they agree.
                ' ControlMain's copies are synced from SetupInfoTemp after End Select.
                Setup.Cascade1 = False
                SetupInfoTemp.CascadeUsed1 = False
                Setup.Cascade2 = False
                SetupInfoTemp.CascadeUsed2 = False
                ' ZoneName1 is copied again outside the If, so the name text is stored even when
                ' loop 1 is turned off.
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text


            ' Two-loop layout, where zone N maps to loop index N-1. Loop2 is set to "YES" inside
            ' the first button's branch, but the second button's If/Else always rewrites Loop2
            ' right after. Its final value therefore depends only on LPBtn2.
            Case "2"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 0
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                Else
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.Loop1 = "NO"
                End If

                If SetupEdit.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 1
                    SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                Else
                    SetupInfoTemp.ZoneButton2 = "NO"
                    SetupInfoTemp.Loop2 = "NO"
                End If
                SetupInfoTemp.ZoneButton3 = "NO"
                SetupInfoTemp.ZoneButton4 = "NO"
                SetupInfoTemp.ZoneButton5 = "NO"
                SetupInfoTemp.ZoneButton6 = "NO"
                SetupEdit.LPBtn3.Text = "NO"
                SetupEdit.LPBtn4.Text = "NO"

                Setup.Cascade1 = False
                SetupInfoTemp.CascadeUsed1 = False
                Setup.Cascade2 = False
                SetupInfoTemp.CascadeUsed2 = False
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text


            ' Three-loop layout that follows the two-loop pattern, with zone 3 on loop index 2.
            ' Loop3, set inside the first button's branch, is always replaced by the third
            ' button's If/Else.
            Case "3"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.Loop3 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 0
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                Else
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.Loop1 = "NO"
                End If
                If SetupEdit.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 1
                    SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                Else
                    SetupInfoTemp.ZoneButton2 = "NO"
                    SetupInfoTemp.Loop2 = "NO"
                End If
                If SetupEdit.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.Loop3 = "YES"
                    SetupInfoTemp.ZoneButton3 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox3 = 2
                    SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx3.Text
                Else
                    SetupInfoTemp.ZoneButton3 = "NO"
                    SetupInfoTemp.Loop3 = "NO"
                End If
                SetupInfoTemp.ZoneButton4 = "NO"
                SetupInfoTemp.ZoneButton5 = "NO"
                SetupInfoTemp.ZoneButton6 = "NO"
                SetupEdit.LPBtn4.Text = "NO"
                Setup.Cascade1 = False
                SetupInfoTemp.CascadeUsed1 = False
                Setup.Cascade2 = False
                SetupInfoTemp.CascadeUsed2 = False
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx3.Text

            ' Four-loop layout. All four buttons are read and zone N maps to index N-1. Only zones
            ' 5 and 6 are forced off, and no dialog button is reset. Example: buttons YES, NO,
            ' YES, YES give ZoneButton1 to ZoneButton4 = YES, NO, YES, YES and indexes 0, 99, 2,
            ' 3.
            Case "4"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.Loop4 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 0
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                Else
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.Loop1 = "NO"
                End If
                If SetupEdit.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 1
                    SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                Else
                    SetupInfoTemp.ZoneButton2 = "NO"
                    SetupInfoTemp.Loop2 = "NO"
                End If
                If SetupEdit.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.Loop3 = "YES"
                    SetupInfoTemp.ZoneButton3 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox3 = 2
                    SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx3.Text
                Else
                    SetupInfoTemp.ZoneButton3 = "NO"
                    SetupInfoTemp.Loop3 = "NO"
                End If
                If SetupEdit.LPBtn4.Text = "YES" Then
                    SetupInfoTemp.Loop4 = "YES"
                    SetupInfoTemp.ZoneButton4 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox4 = 3
                    SetupInfoTemp.ZoneName4 = SetupEdit.CntrlTxBx4.Text
                Else
                    SetupInfoTemp.ZoneButton4 = "NO"
                    SetupInfoTemp.Loop4 = "NO"
                End If
                SetupInfoTemp.ZoneButton5 = "NO"
                SetupInfoTemp.ZoneButton6 = "NO"
                Setup.Cascade1 = False
                SetupInfoTemp.CascadeUsed1 = False
                Setup.Cascade2 = False
                SetupInfoTemp.CascadeUsed2 = False
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx3.Text
                SetupInfoTemp.ZoneName4 = SetupEdit.CntrlTxBx4.Text

            ' Layout "5" turns every zone button off and clears both cascades without reading any
            ' loop button. Loop flags, zone names and the dialog's buttons stay as they were, and
            ' every zone index stays 99.
            Case "5"
                SetupInfoTemp.ZoneButton1 = "NO"
                SetupInfoTemp.ZoneButton2 = "NO"
                SetupInfoTemp.ZoneButton3 = "NO"
                SetupInfoTemp.ZoneButton4 = "NO"
                SetupInfoTemp.ZoneButton5 = "NO"
                SetupInfoTemp.ZoneButton6 = "NO"
                Setup.Cascade1 = False
                SetupInfoTemp.CascadeUsed1 = False
                Setup.Cascade2 = False
                SetupInfoTemp.CascadeUsed2 = False

            ' First cascade layout, where one loop button drives two zones. Zone 1 takes index 4
            ' and its name from CntrlTxBx1. Zone 2 takes index 5 and its name from the inner box
            ' InnerTxBx1. Turning the button off clears both zones and the first cascade flag in
            ' Setup and SetupInfoTemp.
            Case "6"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 4
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 5
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                    ' In cascade layouts, zone 2 always holds the inner name, so plain loops after
                    ' the cascade are stored one or two zones later than their dialog row number.
                    SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                    Setup.Cascade1 = True
                    SetupInfoTemp.CascadeUsed1 = True
                    ' This value is overwritten after End Select by the copy from
                    ' SetupInfoTemp.CascadeUsed1, which holds the same value at that point.
                    ControlMain.Cascade1Used = True
                Else
                    SetupInfoTemp.Loop1 = "NO"
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.ZoneButton2 = "NO"
                    Setup.Cascade1 = False
                    SetupInfoTemp.CascadeUsed1 = False
                End If
                SetupInfoTemp.ZoneButton3 = "NO"
                SetupInfoTemp.ZoneButton4 = "NO"
                SetupInfoTemp.ZoneButton5 = "NO"
                SetupInfoTemp.ZoneButton6 = "NO"
                SetupEdit.LPBtn2.Text = "NO"
                SetupEdit.LPBtn3.Text = "NO"
                SetupEdit.LPBtn4.Text = "NO"
                ' Layouts "6" to "9" have at most one cascade, so the second cascade is cleared in
                ' both places whatever the buttons say.
                Setup.Cascade2 = False
                SetupInfoTemp.CascadeUsed2 = False
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text

            ' Cascade plus one plain loop. The cascade fills zones 1 and 2, so the second loop
            ' button lands on zone 3. That zone gets index 0 and its name from CntrlTxBx2.
            Case "7"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 4
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 5
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                    SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                    Setup.Cascade1 = True
                    SetupInfoTemp.CascadeUsed1 = True
                    ControlMain.Cascade1Used = True
                Else
                    SetupInfoTemp.Loop1 = "NO"
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.ZoneButton2 = "NO"
                    ' Only in this layout does turning the cascade off also set dialog buttons 3
                    ' and 4 to "NO". When the cascade is on, those buttons are left alone and are
                    ' not read.
                    SetupEdit.LPBtn3.Text = "NO"
                    SetupEdit.LPBtn4.Text = "NO"
                    Setup.Cascade1 = False
                    SetupInfoTemp.CascadeUsed1 = False
                End If
                If SetupEdit.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton3 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox3 = 0
                    ' Plain loops after a cascade start again at index 0, while the cascade pair
                    ' uses indexes 4 and 5. The zone number and the index number therefore differ.
                    SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                Else
                    SetupInfoTemp.Loop2 = "NO"
                    SetupInfoTemp.ZoneButton3 = "NO"
                End If
                SetupInfoTemp.ZoneButton4 = "NO"
                SetupInfoTemp.ZoneButton5 = "NO"
                SetupInfoTemp.ZoneButton6 = "NO"
                Setup.Cascade2 = False
                SetupInfoTemp.CascadeUsed2 = False
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text

            ' Cascade plus two plain loops. Button 4 is set to "NO" before button 3 is read.
            ' Example: buttons 1, 2 and 3 = YES, NO, YES give zones 1 and 2 indexes 4 and 5, zone
            ' 3 off with index 99, and zone 4 on index 1 with its name from CntrlTxBx3.
            Case "8"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 4
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 5
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                    SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                    Setup.Cascade1 = True
                    SetupInfoTemp.CascadeUsed1 = True
                    ControlMain.Cascade1Used = True
                Else
                    SetupInfoTemp.Loop1 = "NO"
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.ZoneButton2 = "NO"
                    Setup.Cascade1 = False
                    SetupInfoTemp.CascadeUsed1 = False
                End If
                If SetupEdit.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton3 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox3 = 0
                    SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                Else
                    SetupInfoTemp.Loop2 = "NO"
                    SetupInfoTemp.ZoneButton3 = "NO"
                End If

                SetupEdit.LPBtn4.Text = "NO"
                If SetupEdit.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.Loop3 = "YES"
                    SetupInfoTemp.ZoneButton4 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox4 = 1
                    SetupInfoTemp.ZoneName4 = SetupEdit.CntrlTxBx3.Text
                Else
                    SetupInfoTemp.Loop3 = "NO"
                    SetupInfoTemp.ZoneButton4 = "NO"
                End If
                SetupInfoTemp.ZoneButton5 = "NO"
                SetupInfoTemp.ZoneButton6 = "NO"
                Setup.Cascade2 = False
                SetupInfoTemp.CascadeUsed2 = False
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneName4 = SetupEdit.CntrlTxBx3.Text

            ' Cascade plus three plain loops. Buttons 2, 3 and 4 fill zones 3, 4 and 5 with
            ' indexes 0, 1 and 2, and their names come from CntrlTxBx2 to CntrlTxBx4. Only zone 6
            ' is forced off.
            Case "9"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 4
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 5
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                    SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                    Setup.Cascade1 = True
                    SetupInfoTemp.CascadeUsed1 = True
                    ControlMain.Cascade1Used = True
                Else
                    SetupInfoTemp.Loop1 = "NO"
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.ZoneButton2 = "NO"
                    Setup.Cascade1 = False
                    SetupInfoTemp.CascadeUsed1 = False
                End If

                If SetupEdit.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton3 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox3 = 0
                    SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                Else
                    SetupInfoTemp.ZoneButton3 = "NO"
                    SetupInfoTemp.Loop2 = "NO"
                End If
                If SetupEdit.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.Loop3 = "YES"
                    SetupInfoTemp.ZoneButton4 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox4 = 1
                    SetupInfoTemp.ZoneName4 = SetupEdit.CntrlTxBx3.Text
                Else
                    SetupInfoTemp.Loop3 = "NO"
                    SetupInfoTemp.ZoneButton4 = "NO"
                End If
                If SetupEdit.LPBtn4.Text = "YES" Then
                    SetupInfoTemp.Loop4 = "YES"
                    SetupInfoTemp.ZoneButton5 = "YES"
                    ' The fourth dialog loop is stored as zone 5. ZoneName5 comes from CntrlTxBx4,
                    ' one box number lower than the zone number.
                    SetupInfoTemp.ZoneLoopComboBox5 = 2
                    SetupInfoTemp.ZoneName5 = SetupEdit.CntrlTxBx4.Text
                Else
                    SetupInfoTemp.Loop4 = "NO"
                    SetupInfoTemp.ZoneButton5 = "NO"
                End If
                SetupInfoTemp.ZoneButton6 = "NO"
                Setup.Cascade2 = False
                SetupInfoTemp.CascadeUsed2 = False
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneName4 = SetupEdit.CntrlTxBx3.Text
                SetupInfoTemp.ZoneName5 = SetupEdit.CntrlTxBx4.Text

            ' Two cascades. Button 1 drives zones 1 and 2 with indexes 4 and 5, and button 2
            ' drives zones 3 and 4 with indexes 6 and 7. Each pair is named from one main and one
            ' inner text box. Buttons 3 and 4 are set to "NO", and zones 5 and 6 are forced off.
            Case "A"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 4
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 5
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                    SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                    Setup.Cascade1 = True
                    SetupInfoTemp.CascadeUsed1 = True
                    ControlMain.Cascade1Used = True
                Else
                    SetupInfoTemp.Loop1 = "NO"
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.ZoneButton2 = "NO"
                    Setup.Cascade1 = False
                    SetupInfoTemp.CascadeUsed1 = False
                End If
                If SetupEdit.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton3 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox3 = 6
                    SetupInfoTemp.ZoneButton4 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox4 = 7
                    ' Only the second-button branch of the two-cascade layouts sets the second
                    ' cascade. ControlMain.Cascade2Used gets this value after End Select.
                    Setup.Cascade2 = True
                    SetupInfoTemp.CascadeUsed2 = True
                    SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                    SetupInfoTemp.ZoneName4 = SetupEdit.InnerTxBx2.Text
                Else
                    SetupInfoTemp.Loop2 = "NO"
                    SetupInfoTemp.ZoneButton3 = "NO"
                    SetupInfoTemp.ZoneButton4 = "NO"
                    Setup.Cascade2 = False
                    SetupInfoTemp.CascadeUsed2 = False
                End If
                SetupInfoTemp.ZoneButton5 = "NO"
                SetupInfoTemp.ZoneButton6 = "NO"
                SetupEdit.LPBtn3.Text = "NO"
                SetupEdit.LPBtn4.Text = "NO"
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneName4 = SetupEdit.InnerTxBx2.Text

            ' Two cascades plus one plain loop on zone 5, with index 0 and its name from
            ' CntrlTxBx3. Button 4 is set to "NO" before button 3 is read.
            Case "B"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 4
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 5
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                    SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                    Setup.Cascade1 = True
                    SetupInfoTemp.CascadeUsed1 = True
                    ControlMain.Cascade1Used = True
                Else
                    SetupInfoTemp.Loop1 = "NO"
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.ZoneButton2 = "NO"
                    Setup.Cascade1 = False
                    SetupInfoTemp.CascadeUsed1 = False
                End If
                If SetupEdit.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton3 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox3 = 6
                    SetupInfoTemp.ZoneButton4 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox4 = 7
                    Setup.Cascade2 = True
                    SetupInfoTemp.CascadeUsed2 = True
                    SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                    SetupInfoTemp.ZoneName4 = SetupEdit.InnerTxBx2.Text
                Else
                    SetupInfoTemp.Loop2 = "NO"
                    SetupInfoTemp.ZoneButton3 = "NO"
                    SetupInfoTemp.ZoneButton4 = "NO"
                    Setup.Cascade2 = False
                    SetupInfoTemp.CascadeUsed2 = False
                End If
                SetupEdit.LPBtn4.Text = "NO"
                If SetupEdit.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.Loop3 = "YES"
                    SetupInfoTemp.ZoneButton5 = "YES"
                    ' Plain-loop indexes restart at 0 after both cascade pairs, which use 4 to 7.
                    ' Example: with only button 3 on, zone 5 gets index 0 and zones 1 to 4 stay at
                    ' 99.
                    SetupInfoTemp.ZoneLoopComboBox5 = 0
                    SetupInfoTemp.ZoneName5 = SetupEdit.CntrlTxBx3.Text
                Else
                    SetupInfoTemp.ZoneButton5 = "NO"
                    SetupInfoTemp.Loop3 = "NO"
                End If
                SetupInfoTemp.ZoneButton6 = "NO"

                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneName4 = SetupEdit.InnerTxBx2.Text
                SetupInfoTemp.ZoneName5 = SetupEdit.CntrlTxBx3.Text

            ' Two cascades plus two plain loops, the only layout that can fill all six zones.
            ' Button 3 gives zone 5 index 0, and button 4 gives zone 6 index 1. This branch writes
            ' the cascade flags as SetupEdit.Cascade1 and SetupEdit.Cascade2 rather than
            ' Setup.Cascade1 and Setup.Cascade2.
            Case "C"
                If SetupEdit.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.Loop1 = "YES"
                    SetupInfoTemp.ZoneButton1 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox1 = 4
                    SetupInfoTemp.ZoneButton2 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox2 = 5
                    SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                    SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                    ' The inner cascade names are also written after End Select for every layout,
                    ' so this value is rewritten from the same text box.
                    SetupInfoTemp.CASInnerName1 = SetupEdit.InnerTxBx1.Text
                    SetupEdit.Cascade1 = True
                    SetupInfoTemp.CascadeUsed1 = True
                    ControlMain.Cascade1Used = True
                Else
                    SetupInfoTemp.Loop1 = "NO"
                    SetupInfoTemp.ZoneButton1 = "NO"
                    SetupInfoTemp.ZoneButton2 = "NO"
                    SetupEdit.Cascade1 = False
                    SetupInfoTemp.CascadeUsed1 = False
                End If
                If SetupEdit.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.Loop2 = "YES"
                    SetupInfoTemp.ZoneButton3 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox3 = 6
                    SetupInfoTemp.ZoneButton4 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox4 = 7
                    SetupEdit.Cascade2 = True
                    SetupInfoTemp.CascadeUsed2 = True
                    SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                    SetupInfoTemp.ZoneName4 = SetupEdit.InnerTxBx2.Text
                    SetupInfoTemp.CASInnerName2 = SetupEdit.InnerTxBx2.Text
                Else
                    SetupInfoTemp.Loop2 = "NO"
                    SetupInfoTemp.ZoneButton3 = "NO"
                    SetupInfoTemp.ZoneButton4 = "NO"
                    SetupEdit.Cascade2 = False
                    SetupInfoTemp.CascadeUsed2 = False
                End If
                If SetupEdit.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.Loop3 = "YES"
                    SetupInfoTemp.ZoneButton5 = "YES"
                    SetupInfoTemp.ZoneLoopComboBox5 = 0
                    SetupInfoTemp.ZoneName5 = SetupEdit.CntrlTxBx3.Text
                Else
                    SetupInfoTemp.Loop3 = "NO"
                    SetupInfoTemp.ZoneButton5 = "NO"
                    ' In this layout the zone name is stored even when its loop is turned off,
                    ' like the unconditional name copies that follow.
                    SetupInfoTemp.ZoneName5 = SetupEdit.CntrlTxBx3.Text
                End If
                If SetupEdit.LPBtn4.Text = "YES" Then
                    SetupInfoTemp.Loop4 = "YES"
                    SetupInfoTemp.ZoneButton6 = "YES"
                    ' Zone 6 gets an index only here, which makes index 1 the highest plain-loop
                    ' index used in the cascade layouts.
                    SetupInfoTemp.ZoneLoopComboBox6 = 1
                    SetupInfoTemp.ZoneName6 = SetupEdit.CntrlTxBx4.Text
                Else
                    SetupInfoTemp.Loop4 = "NO"
                    SetupInfoTemp.ZoneButton6 = "NO"
                    SetupInfoTemp.ZoneName6 = SetupEdit.CntrlTxBx4.Text
                End If
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.InnerTxBx1.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneName4 = SetupEdit.InnerTxBx2.Text
                SetupInfoTemp.ZoneName5 = SetupEdit.CntrlTxBx3.Text
                SetupInfoTemp.ZoneName6 = SetupEdit.CntrlTxBx4.Text

        End Select
        ' The inner names are copied for every layout, whether or not a cascade is in use, so they
        ' always match the dialog's inner text boxes.
        SetupInfoTemp.CASInnerName1 = SetupEdit.InnerTxBx1.Text
        SetupInfoTemp.CASInnerName2 = SetupEdit.InnerTxBx2.Text
        ' Units pass through ControlMain first. Each label's text becomes ControlMain's profile
        ' unit, and then SetupInfoTemp copies the adjusted value. This runs for all four loops,
        ' including loops the layout switched off.
        ControlMain.ProfileUnits1 = SetupEdit.CntrlUnitLbl1.Text
        ControlMain.ProfileUnits2 = SetupEdit.CntrlUnitLbl2.Text
        ControlMain.ProfileUnits3 = SetupEdit.CntrlUnitLbl3.Text
        ControlMain.ProfileUnits4 = SetupEdit.CntrlUnitLbl4.Text
        ' An empty unit is replaced by a single space, so ProfileUnits1 to ProfileUnits4 are never
        ' empty in ControlMain or SetupInfoTemp. Unit1 to Unit4 and LoopUnits1 to LoopUnits4 below
        ' take the raw label text and can still be empty.
        If ControlMain.ProfileUnits1 = "" Then ControlMain.ProfileUnits1 = " "
        If ControlMain.ProfileUnits2 = "" Then ControlMain.ProfileUnits2 = " "
        If ControlMain.ProfileUnits3 = "" Then ControlMain.ProfileUnits3 = " "
        If ControlMain.ProfileUnits4 = "" Then ControlMain.ProfileUnits4 = " "
        SetupInfoTemp.ProfileUnits1 = ControlMain.ProfileUnits1
        SetupInfoTemp.ProfileUnits2 = ControlMain.ProfileUnits2
        SetupInfoTemp.ProfileUnits3 = ControlMain.ProfileUnits3
        SetupInfoTemp.ProfileUnits4 = ControlMain.ProfileUnits4

        ' Loop types, units, limit settings and limit names are copied from the dialog for all
        ' four loops, whatever the layout code. This happens after the switch, so no layout branch
        ' changes them.
        SetupInfoTemp.LoopType1 = SetupEdit.LoopLbl1.Text
        SetupInfoTemp.LoopType2 = SetupEdit.LoopLbl2.Text
        SetupInfoTemp.LoopType3 = SetupEdit.LoopLbl3.Text
        SetupInfoTemp.LoopType4 = SetupEdit.LoopLbl4.Text
        SetupInfoTemp.Unit1 = SetupEdit.CntrlUnitLbl1.Text
        SetupInfoTemp.Unit2 = SetupEdit.CntrlUnitLbl2.Text
        SetupInfoTemp.Unit3 = SetupEdit.CntrlUnitLbl3.Text
        SetupInfoTemp.Unit4 = SetupEdit.CntrlUnitLbl4.Text
        ' The limit flags and slot numbers come from properties of the dialog rather than from its
        ' controls. Only two limits are carried over.
        SetupInfoTemp.LimitButton1 = SetupEdit.LimitUsed1
        SetupInfoTemp.LimitButton2 = SetupEdit.LimitUsed2
        SetupInfoTemp.LimitSlotComboBox1 = SetupEdit.LimitSlotNum1
        SetupInfoTemp.LimitSlotComboBox2 = SetupEdit.LimitSlotNum2
        SetupInfoTemp.LimitName1 = SetupEdit.LimitTxBx1.Text
        SetupInfoTemp.LimitName2 = SetupEdit.LimitTxBx2.Text
        SetupInfoTemp.LoopUnits1 = SetupEdit.CntrlUnitLbl1.Text
        SetupInfoTemp.LoopUnits2 = SetupEdit.CntrlUnitLbl2.Text
        SetupInfoTemp.LoopUnits3 = SetupEdit.CntrlUnitLbl3.Text
        SetupInfoTemp.LoopUnits4 = SetupEdit.CntrlUnitLbl4.Text
        ' ControlMain's cascade flags are synced from SetupInfoTemp at the end, so they hold the
        ' last value set in the switch. For a code that does not touch the cascade flags, such as
        ' "0", they take whatever SetupInfoTemp already held.
        ControlMain.Cascade1Used = SetupInfoTemp.CascadeUsed1
        ControlMain.Cascade2Used = SetupInfoTemp.CascadeUsed2
        ' The loop check boxes are stored as their Checked states, separately from the YES/NO loop
        ' buttons used by the switch.
        SetupInfoTemp.LP1CkBx = SetupEdit.LP1CkBx.Checked
        SetupInfoTemp.LP2CkBx = SetupEdit.LP2CkBx.Checked
        SetupInfoTemp.LP3CkBx = SetupEdit.LP3CkBx.Checked
        SetupInfoTemp.LP4CkBx = SetupEdit.LP4CkBx.Checked
        ' The PV numbers flow the other way: they come from ControlMain, not from the dialog, and
        ' are stored in the setup unchanged.
        SetupInfoTemp.PV1Number = ControlMain.PV1Number
        SetupInfoTemp.PV2Number = ControlMain.PV2Number
        SetupInfoTemp.PV3Number = ControlMain.PV3Number
        SetupInfoTemp.PV4Number = ControlMain.PV4Number
        ' The digital input texts are copied exactly as typed, without trimming or checking, and
        ' do not depend on the layout code.
        SetupInfoTemp.DigitalInTxBx1 = SetupEdit.DigitalInTxBx1.Text
        SetupInfoTemp.DigitalInTxBx2 = SetupEdit.DigitalInTxBx2.Text
        SetupInfoTemp.DigitalInTxBx3 = SetupEdit.DigitalInTxBx3.Text
        SetupInfoTemp.DigitalInTxBx4 = SetupEdit.DigitalInTxBx4.Text

    End Sub
End Class
