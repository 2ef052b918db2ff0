Imports System.Drawing.Printing
Imports System.Data.SQLite
Imports System.Math
Imports ChartDirector
Imports MBAXPLib
Imports Profile.Utility.SerialPort


Partial Public Class Send

    ''' <summary>
    ''' Returns the lowest slot from 1 to 40 not claimed by a "number:" prefix in the profile list
    ''' box, or -1 when none is free. Example: items "1:A" and "3:B" mark slots 1 and 3, so the
    ''' search below returns 2.
    ''' </summary>
    Public Shared Function FindAvailableProfileSlot(ByVal ProfileEditor As IProfileEditor) As Integer
        Try
            ' Check if we've reached the total maximum limit (40 profiles)
            If ProfileEditor.ProfileLstBx.Items.Count >= 40 Then
                ' The count test runs before any parsing, so 40 entries of any text, even ones
                ' without valid prefixes, block a new slot and show this warning.
                MessageBox.Show("Maximum number of profiles (40) reached. Please select a profile to overwrite.",
                              "Profile Limit Reached",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Warning)
                Return -1
            End If

            ' Create a tracking array for used slots (index 0-41, we will use 1-40)
            Dim usedSlots(41) As Boolean

            ' Mark used slots based on existing profile names
            For Each item In ProfileEditor.ProfileLstBx.Items
                Dim itemText As String = item.ToString()
                ' Only the text before the first colon counts as the slot number; an item with no
                ' colon, or with the colon at position 0, marks nothing.
                Dim colonIndex As Integer = itemText.IndexOf(":")
                If colonIndex > 0 Then
                    Dim slotNumber As Integer
                    If Integer.TryParse(itemText.Substring(0, colonIndex), slotNumber) Then
                        ' Numbers outside 1 to 40, such as "0:" or "55:", are skipped, which keeps
                        ' the array index in range.
                        If slotNumber >= 1 AndAlso slotNumber <= 40 Then
                            usedSlots(slotNumber) = True
                        End If
                    End If
                End If
            Next

            ' Find first available slot (PLC doesn't care, just needs number 1-40)
            For i As Integer = 1 To 40
                If Not usedSlots(i) Then
                    Return i
                End If
            Next

            Return -1 ' No available slots

        Catch ex As Exception
        End Try
    End Function

    Public Sub SaveNewProfile(ByVal profileName As String)
        ' The slot search has to finish before anything is added, because the new entry's name is
        ' built from the returned number.
        Dim availableSlot As Integer = FindAvailableProfileSlot(ProfileEditor)

        ' On -1 nothing is added, so a full list leaves the list box unchanged after the user has
        ' seen the warning.
        If availableSlot <> -1 Then
            ' Create the new profile name with slot number
            Dim newProfileName As String = availableSlot.ToString() & ":" & profileName

            'Handle Adding the new profile to the list 
            ProfileEditor.ProfileLstBx.Items.Add(newProfileName)

            ' Add appends at the end, so re-sorting restores numeric order. For example, adding
            ' "2:New" after "3:B" moves it ahead of "3:B".
            SortProfileListBox()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list box in ascending slot order by copying each item's ToString text, sorting
    ''' that text, then clearing and re-adding it. Items end up as plain strings whatever type they
    ''' were before.
    ''' </summary>
    Private Sub SortProfileListBox()
        ' Create a list to store items for sorting
        Dim itemList As New List(Of String)

        ' Copy items from listbox to a list
        For Each item In ProfileEditor.ProfileLstBx.Items
            itemList.Add(item.ToString())
        Next

        ' Sort based on numbers at start of strings (up to the colon)
        itemList.Sort(Function(x, y)
                          ' Comparing parsed integers instead of text puts "10:x" after "9:y",
                          ' where an ordinal string sort would put it first.
                          Dim numX As Integer = GetProfileNumber(x)
                          Dim numY As Integer = GetProfileNumber(y)
                          ' Items with equal numbers, including every unnumbered item (all 0),
                          ' compare as equal, and List.Sort does not keep their relative order.
                          Return numX.CompareTo(numY)
                      End Function)

        ' Clear and re-add items in sorted order
        ProfileEditor.ProfileLstBx.Items.Clear()
        For Each item In itemList
            ProfileEditor.ProfileLstBx.Items.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' Gives the integer before the first colon, or 0 when there is no colon, the colon comes
    ''' first, or the prefix is not an integer. Such items therefore sort ahead of slot 1.
    ''' </summary>
    Private Function GetProfileNumber(ByVal item As String) As Integer
        Dim result As Integer = 0
        Dim colonIndex = item.IndexOf(":")
        If colonIndex > 0 Then
            If Integer.TryParse(item.Substring(0, colonIndex), result) Then
                Return result
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Repeats the slot search without any message box and reports the outcome as a tuple, so the
    ''' caller decides what to show. A full list gives (-1, False, True), and a list holding only
    ''' "1:A" gives (2, True, False).
    ''' </summary>
    Private Function GetAvailableSlotInfo() As (SelectedIndex As Integer, CanAddNew As Boolean, ShowWarning As Boolean)
        ' Check total maximum limit first
        If ProfileEditor.ProfileLstBx.Items.Count >= 40 Then
            Return (-1, False, True) ' No slot available, don't allow adding, show warning
        End If

        ' Create a tracking array for used slots (index 0-41, we'll use 1-40)
        Dim usedSlots(41) As Boolean

        ' Mark used slots based on existing profile names
        For Each item In ProfileEditor.ProfileLstBx.Items
            Dim itemText As String = item.ToString()
            Dim colonIndex As Integer = itemText.IndexOf(":")
            If colonIndex > 0 Then
                Dim slotNumber As Integer
                If Integer.TryParse(itemText.Substring(0, colonIndex), slotNumber) Then
                    If slotNumber >= 1 AndAlso slotNumber <= 40 Then
                        usedSlots(slotNumber) = True
                    End If
                End If
            End If
        Next

        ' Find first available slot
        For i As Integer = 1 To 40
            If Not usedSlots(i) Then
                Return (i, True, False)
            End If
        Next

        Return (-1, False, True) ' No slots available
    End Function

End Class

Public Class SensorInput

    ''' <summary>
    ''' No return type is declared, so the flag is returned unchanged as Object.
    ''' </summary>
    Public Shared Function Check(ByVal Flag1 As Boolean)
        Return Flag1
    End Function
    Public Shared Function CheckEdit(ByVal Flag1 As Boolean, ByVal Setup As SetupEdit)
        ' CheckEdit always returns False, whatever flag or Setup is passed.
        Flag1 = False
        Return Flag1
    End Function

End Class

' Class to store series mapping information
Public Class SeriesMappingEntry
    Public Property InternalName As String      ' e.g., "Series_1" or "Series_7HC"
    Public Property SetupInfoProperty As String ' e.g., "ResidualCl" or "HighCL1"
    Public Property DisplayName As String       ' e.g., "Chamber Pressure" or "HC Injection Valve 1"
    Public Property Category As String          ' e.g., "Combustion", "Propellant", "HC Injection"

    ''' <summary>
    ''' Stores the four arguments as given without checking them, so Nothing or empty strings pass
    ''' straight into the properties.
    ''' </summary>
    Public Sub New(internalName As String, setupInfoProperty As String, displayName As String, category As String)
        Me.InternalName = internalName
        Me.SetupInfoProperty = setupInfoProperty
        Me.DisplayName = displayName
        Me.Category = category
    End Sub
End Class
