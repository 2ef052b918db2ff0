Imports System
Imports System.Net
Imports System.Drawing.Color
Imports System.Drawing.Image
Imports MBAXPLib
Imports System.Runtime.InteropServices
Imports System.Timers

Partial Public Class MCT4Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For n scanned entries, the first n labels are shown with entries 0 to n-1 and the rest are
    ''' hidden. For example, three addresses show IPLbl1F to IPLbl3F and hide IPLbl4F to IPLbl6F.
    ''' </summary>
    Public Sub PopulateIPAddresses()
        PopulateIPAddresses(ScannedArray, ScanErrorFlag, IPLbl1F, IPLbl2F, IPLbl3F, IPLbl4F, IPLbl5F, IPLbl6F, IpInfoLbl, IPNoteLblF, IPLabelGrpBx, OrLbl)
    End Sub

    ''' <summary>
    ''' The labels of a setup form (this one or Setup), as the instance method above hands them on.
    ''' </summary>
    Public Shared Sub PopulateIPAddresses(ScannedArray As String(), ByRef ScanErrorFlag As Boolean, IPLbl1F As Control, IPLbl2F As Control, IPLbl3F As Control,
                                          IPLbl4F As Control, IPLbl5F As Control, IPLbl6F As Control, IpInfoLbl As Control, IPNoteLblF As Control, IPLabelGrpBx As Control, OrLbl As Control)
        If ScanErrorFlag = False Then
            Try
                ' If ScannedArray is Nothing, reading Length throws, and the Catch block below
                ' switches the form to its error layout.
                Dim arraylength As Integer = ScannedArray.Length
                Select Case ScannedArray.Length
                    Case 0
                        IPLbl1F.Visible = False
                        IPLbl2F.Visible = False
                        IPLbl3F.Visible = False
                        IPLbl4F.Visible = False
                        IPLbl5F.Visible = False
                        IPLbl6F.Visible = False
                    Case 1
                        IPLbl1F.Visible = True
                        IPLbl2F.Visible = False
                        IPLbl3F.Visible = False
                        IPLbl4F.Visible = False
                        IPLbl5F.Visible = False
                        IPLbl6F.Visible = False

                        IPLbl1F.Text = ScannedArray(0)
                    Case 2
                        IPLbl1F.Visible = True
                        IPLbl2F.Visible = True
                        IPLbl3F.Visible = False
                        IPLbl4F.Visible = False
                        IPLbl5F.Visible = False
                        IPLbl6F.Visible = False

                        IPLbl1F.Text = ScannedArray(0)
                        IPLbl2F.Text = ScannedArray(1)
                    Case 3
                        IPLbl1F.Visible = True
                        IPLbl2F.Visible = True
                        IPLbl3F.Visible = True
                        IPLbl4F.Visible = False
                        IPLbl5F.Visible = False
                        IPLbl6F.Visible = False

                        IPLbl1F.Text = ScannedArray(0)
                        IPLbl2F.Text = ScannedArray(1)
                        IPLbl3F.Text = ScannedArray(2)
                    Case 4
                        IPLbl1F.Visible = True
                        IPLbl2F.Visible = True
                        IPLbl3F.Visible = True
                        IPLbl4F.Visible = True
                        IPLbl5F.Visible = False
                        IPLbl6F.Visible = False

                        IPLbl1F.Text = ScannedArray(0)
                        IPLbl2F.Text = ScannedArray(1)
                        IPLbl3F.Text = ScannedArray(2)
                        IPLbl4F.Text = ScannedArray(3)
                    Case 5
                        IPLbl1F.Visible = True
                        IPLbl2F.Visible = True
                        IPLbl3F.Visible = True
                        IPLbl4F.Visible = True
                        IPLbl5F.Visible = True
                        IPLbl6F.Visible = False

                        IPLbl1F.Text = ScannedArray(0)
                        IPLbl2F.Text = ScannedArray(1)
                        IPLbl3F.Text = ScannedArray(2)
                        IPLbl4F.Text = ScannedArray(3)
                        IPLbl5F.Text = ScannedArray(4)
                    Case 6
                        IPLbl1F.Visible = True
                        IPLbl2F.Visible = True
                        IPLbl3F.Visible = True
                        IPLbl4F.Visible = True
                        IPLbl5F.Visible = True
                        IPLbl6F.Visible = True

                        IPLbl1F.Text = ScannedArray(0)
                        IPLbl2F.Text = ScannedArray(1)
                        IPLbl3F.Text = ScannedArray(2)
                        IPLbl4F.Text = ScannedArray(3)
                        IPLbl5F.Text = ScannedArray(4)
                        IPLbl6F.Text = ScannedArray(5)
                    ' With more than six entries, only entries 0 to 5 are shown. For example,
                    ' eight addresses fill all six labels and entries 6 and 7 are not displayed.
                    Case Else
                        IPLbl1F.Visible = True
                        IPLbl1F.Text = ScannedArray(0)
                        IPLbl2F.Visible = True
                        IPLbl2F.Text = ScannedArray(1)
                        IPLbl3F.Visible = True
                        IPLbl3F.Text = ScannedArray(2)
                        IPLbl4F.Visible = True
                        IPLbl4F.Text = ScannedArray(3)
                        IPLbl5F.Visible = True
                        IPLbl5F.Text = ScannedArray(4)
                        IPLbl6F.Visible = True
                        IPLbl6F.Text = ScannedArray(5)
                End Select
                ' The info label appears only after the labels were filled without an exception.
                IpInfoLbl.Visible = True
            Catch ex As Exception
                ' Any failure hides the whole scan area and sets ScanErrorFlag, so later calls to
                ' this method return without touching the labels.
                IPNoteLblF.Visible = False
                IPLabelGrpBx.Visible = False
                IpInfoLbl.Visible = False
                OrLbl.Visible = False
                ScanErrorFlag = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs a WMI query for adapters that have IP enabled. It joins their addresses into one
    ''' comma-separated string and then splits that string back into an array.
    ''' </summary>
    Public Shared Function LocalIPs() As String()
        Dim IPObjects As Object = GetObject("winmgmts:{impersonationLevel=impersonate}!\\.\root\cimv2")
        Dim Adapters As Object = IPObjects.ExecQuery("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True")
        Dim IPString As String = ""
        Dim IPAddress As String = ""
        Dim Item As Object = Nothing

        ' IPObjects is reused as the loop variable, because the WMI service object is not needed
        ' once the query has returned its adapters.
        For Each IPObjects In Adapters
            ' Each adapter's IPAddress property is an array, so one adapter can give several
            ' addresses, IPv4 and IPv6 alike.
            For Each Item In IPObjects.IPAddress
                IPAddress = Item
                ' An address is added only if it is not already one of the joined addresses, so an
                ' address reported by two adapters is listed once.
                If ("," & IPString & ",").IndexOf("," & IPAddress & ",") < 0 Then
                    If IPString <> "" Then IPString &= ","
                    IPString &= IPAddress
                End If
            Next
        Next

        ' A comma separates the entries, which is why the same character is used to split them
        ' apart here.
        Return IPString.Split(",")
    End Function

    ''' <summary>
    ''' The return type is not declared, so callers receive the Boolean as an Object.
    ''' </summary>
    Public Function CheckIPAddress(index As Integer)

        'Compares the first three parts of the scanned IP address at index with the
        'currently displayed IP address and returns True if they all match.

        Dim i As Integer = 0
        Dim flag As Boolean = False


        ' The index must lie within ScannedArray, and both addresses need at least three
        ' dot-separated parts; otherwise the loop below throws IndexOutOfRangeException.
        Dim textArray() = ScannedArray(index).Split(".")
        Dim stringArray() = IPLabel.Text.Split(".")

        For i = 0 To 2
            If (textArray(i) = stringArray(i)) Then
                flag = True
            Else
                flag = False
            End If
            ' The loop stops at the first part that differs, so flag can be True at the end only
            ' if all three parts matched.
            If (flag = False) Then
                Exit For
            End If
        Next

        Return flag
    End Function


    ''' <summary>
    ''' The button's text is the only record of whether the output is used. Any text other than
    ''' "Used", including the text the button starts with, becomes "Used" on the first click.
    ''' </summary>
    Private Sub Out1Button_Click(sender As Object, e As EventArgs) Handles OutButton1.Click
        If OutButton1.Text = "Used" Then
            OutButton1.Text = "Not Used"
        Else
            OutButton1.Text = "Used"
        End If
    End Sub
    ''' <summary>
    ''' Flips output 2 in the same way as output 1, with the state kept in the button's text.
    ''' </summary>
    Private Sub OutButton2_Click(sender As Object, e As EventArgs) Handles OutButton2.Click
        If OutButton2.Text = "Used" Then
            OutButton2.Text = "Not Used"
        Else
            OutButton2.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Flips output 3 in the same way as output 1.
    ''' </summary>
    Private Sub OutButton3_Click(sender As Object, e As EventArgs) Handles OutButton3.Click
        If OutButton3.Text = "Used" Then
            OutButton3.Text = "Not Used"
        Else
            OutButton3.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Flips output 4 in the same way as output 1.
    ''' </summary>
    Private Sub OutButton4_Click(sender As Object, e As EventArgs) Handles OutButton4.Click
        If OutButton4.Text = "Used" Then
            OutButton4.Text = "Not Used"
        Else
            OutButton4.Text = "Used"
        End If
    End Sub
    ''' <summary>
    ''' Flips output 5 in the same way as output 1.
    ''' </summary>
    Private Sub OutButton5_Click(sender As Object, e As EventArgs) Handles OutButton5.Click
        If OutButton5.Text = "Used" Then
            OutButton5.Text = "Not Used"
        Else
            OutButton5.Text = "Used"
        End If
    End Sub

    ''' <summary>
    ''' Flips output 6 in the same way as output 1.
    ''' </summary>
    Private Sub OutButton6_Click(sender As Object, e As EventArgs) Handles OutButton6.Click
        If OutButton6.Text = "Used" Then
            OutButton6.Text = "Not Used"
        Else
            OutButton6.Text = "Used"
        End If
    End Sub
    Private Sub Button2_Click_1(sender As Object, e As EventArgs)
        ' The display is cleared before the keyboard is shown, so text left from an earlier use is
        ' not taken as a new entry.
        My.Forms.Keyboard1.Display1.Text = ""
        My.Forms.Keyboard1.ShowDialog() 'Show
        ' If the dialog closes with nothing typed, IPLabel keeps its previous address.
        If My.Forms.Keyboard1.Display1.Text <> "" Then
            Me.IPLabel.Text = My.Forms.Keyboard1.Display1.Text
        End If
    End Sub
    Private Sub Button1_Click_2(sender As Object, e As EventArgs)
        ' Closes the form; any changes to the button texts are not saved by this form.
        Me.Close()
    End Sub
End Class
