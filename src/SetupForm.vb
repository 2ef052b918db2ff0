Imports System.IO
Imports System.Text

''' <summary>
''' Settings dialog for the soak timers. A constructor stores the controller, the parent form and
''' the setup record, and LoadCurrentSettings fills the controls from them. Load then applies the
''' saved field labels and the report folder. ExitButton_Click validates the input, copies it into
''' the controller and the setup record, and writes that record to an XML file. listBoxUnits is kept
''' parallel to the PVLstBx items so that a selected index can be mapped to its units.
''' </summary>
Public Class SetupForm
    Inherits Form

    ' Reference to the oven controller and parent form
    Private oven As OvenController
    ''' <summary>
    ''' Only the three-argument constructor sets this; ExtractUnitsFromParentForm and
    ''' LoadCurrentSettings read the parent's zone labels through it.
    ''' </summary>
    Private parentForm As Main1
    ''' <summary>
    ''' The dialog's handlers write the operator's choices into this record field by field, and the
    ''' record is what gets serialized on save.
    ''' </summary>
    Private currentSetup As SetupInfo

    ''' <summary>
    ''' Gets the current temperature unit symbol (°F or °C) from parent form
    ''' </summary>
    Private _temperatureUnits As String = "°F"
    ''' <summary>
    ''' Holds one units string per PVLstBx item, added in the same order as the items, so index i of
    ''' the list box maps to listBoxUnits(i). An entry is empty when the value label had no units
    ''' after its number.
    ''' </summary>
    Dim listBoxUnits As New List(Of String)
    ''' <summary>
    ''' Stays °F until ExtractUnitsFromParentForm, or a list box selection whose units are not
    ''' empty, replaces it.
    ''' </summary>
    Public ReadOnly Property TemperatureUnits As String
        Get
            Return _temperatureUnits
        End Get
    End Property

    ''' <summary>
    ''' Leaves oven, parentForm and currentSetup as Nothing, so only the designer layout is set up.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' With no parent form, the setpoint, deviation and alarm are loaded from the controller.
    ''' LoadCurrentSettings does this before it reaches the parent's labels, so the process-value
    ''' list stays empty.
    ''' </summary>
    Public Sub New(ByVal controller As OvenController)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Store reference to controller
            oven = controller

            ' Load current settings from controller (will use controller's default values)
            LoadCurrentSettings()
        Catch ex As Exception
        End Try
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub New(ByVal controller As OvenController, ByVal parent As Main1, ByVal setupData As SetupInfo)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Store reference to controller and parent form
            oven = controller
            ' Both fields must be assigned before ExtractUnitsFromParentForm and
            ' LoadCurrentSettings run, because both methods read them.
            parentForm = parent
            currentSetup = setupData
            ' Extract temperature units from parent form's display labels
            ExtractUnitsFromParentForm()

            ' Load current settings from controller (will use controller's default values)
            LoadCurrentSettings()
        Catch ex As Exception
        End Try
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Extracts temperature unit symbol from parent form's zone labels
    ''' </summary>
    Private Sub ExtractUnitsFromParentForm()
        Try
            If parentForm IsNot Nothing Then
                ' Try to get units from ZoneValue1 label text (e.g., "325.0°F" or "162.8°C")
                If parentForm.ZoneValue1 IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(parentForm.ZoneValue1.Text) Then
                    ' For a value text of "162.8°C", ExtractNumericValue returns ("162.8", "°C"),
                    ' so the units become °C.
                    Dim parsed = ExtractNumericValue(parentForm.ZoneValue1.Text)
                    If Not String.IsNullOrEmpty(parsed.Item2) Then
                        _temperatureUnits = parsed.Item2
                        ' When the value label already gave units, the fallback to the zone label
                        ' is skipped.
                        Exit Sub
                    End If
                End If

                ' Fall back to checking if Fahrenheit or Celsius label is visible
                If parentForm.Zone1Lbl IsNot Nothing AndAlso parentForm.Zone1Lbl.Visible AndAlso Not String.IsNullOrWhiteSpace(parentForm.Zone1Lbl.Text) Then
                    ' Used only when the value label gave no units. A zone name such as "Zone 1"
                    ' parses to ("1", ""), so it changes nothing and °F remains.
                    Dim parsed = ExtractNumericValue(parentForm.Zone1Lbl.Text)
                    If Not String.IsNullOrEmpty(parsed.Item2) Then
                        _temperatureUnits = parsed.Item2
                    End If
                End If
            End If
        Catch ex As Exception
            ' Keep defaults on error
        End Try
    End Sub

    ''' <summary>
    ''' Loads the current temperature setpoint and deviation settings from controller
    ''' </summary>
    Private Sub LoadCurrentSettings()
        Try
            If oven IsNot Nothing Then
                ' The controller's values fill the boxes first. When a setup record exists, its
                ' values overwrite these below, so saved monitor settings take precedence.
                txtSetpoint.Text = oven.TemperatureSetpoint.ToString()
                txtDeviation.Text = oven.TemperatureDeviation.ToString()
                chkAlarmEnabled.Checked = oven.AlarmEnabled

                ' Clear units list before populating
                listBoxUnits.Clear()

                ' Populate the list box with visible zone labels and add to listBoxUnits based on their corresponding value labels
                If parentForm.Zone1Lbl.Visible Then
                    ' Each visible label adds one list item and, in the same step, the units
                    ' parsed from its value label, which keeps the indices aligned. The order is
                    ' zone 1, cascade inner 1, zone 2, cascade inner 2, zone 3, zone 4. For
                    ' example, if only zones 1 and 3 are visible, index 1 maps to zone 3's units.
                    PVLstBx.Items.Add(parentForm.Zone1Lbl.Text)
                    Dim parsed = ExtractNumericValue(parentForm.ZoneValue1.Text)
                    listBoxUnits.Add(parsed.Item2)
                End If
                ' Cascade inner entries take their units from their own value labels, not from the
                ' zone value labels.
                If parentForm.CascadeInner1.Visible Then
                    PVLstBx.Items.Add(parentForm.CascadeInner1.Text)
                    Dim parsed = ExtractNumericValue(parentForm.CascadeInnerValueLbl1.Text)
                    listBoxUnits.Add(parsed.Item2)
                End If
                If parentForm.Zone2Lbl.Visible Then
                    PVLstBx.Items.Add(parentForm.Zone2Lbl.Text)
                    Dim parsed = ExtractNumericValue(parentForm.ZoneValue2.Text)
                    listBoxUnits.Add(parsed.Item2)
                End If
                If parentForm.CascadeInner2.Visible Then
                    PVLstBx.Items.Add(parentForm.CascadeInner2.Text)
                    Dim parsed = ExtractNumericValue(parentForm.CascadeInnerValueLbl2.Text)
                    listBoxUnits.Add(parsed.Item2)
                End If
                If parentForm.Zone3Lbl.Visible Then
                    PVLstBx.Items.Add(parentForm.Zone3Lbl.Text)
                    Dim parsed = ExtractNumericValue(parentForm.ZoneValue3.Text)
                    listBoxUnits.Add(parsed.Item2)
                End If
                If parentForm.Zone4Lbl.Visible Then
                    PVLstBx.Items.Add(parentForm.Zone4Lbl.Text)
                    Dim parsed = ExtractNumericValue(parentForm.ZoneValue4.Text)
                    listBoxUnits.Add(parsed.Item2)
                End If

            End If

            ' If setup info exists, load monitor settings from it
            If currentSetup IsNot Nothing Then
                ' This runs after the items are added, so a matching item can be selected. The
                ' selection can fire PVLstBx_SelectedIndexChanged, which copies that item's units
                ' into _temperatureUnits and the setup record.
                PVLstBx.SelectedItem = currentSetup.MonitorPV
                ' The setup record stores these as text, so they are shown exactly as they were
                ' last saved.
                txtSetpoint.Text = currentSetup.MonitorTempSP
                txtDeviation.Text = currentSetup.MonitorDev
                chkAlarmEnabled.Checked = currentSetup.MonitorAudible
            End If

            ' Update all temperature unit labels with current units
            UpdateTemperatureUnitLabels()
        Catch ex As Exception
            ' Handle any errors silently or log if needed
        End Try
    End Sub
    ''' <summary>
    ''' Walks the controls of this form; label texts are left unchanged
    ''' </summary>
    Public Sub UpdateTemperatureUnitLabels()
        Try
            For Each ctrl As Control In Me.Controls
            Next
        Catch ex As Exception
            ' Ignore label update errors
        End Try
    End Sub
    ''' <summary>
    ''' Form Load event - populate dialog with existing settings
    ''' </summary>
    Private Sub SetupForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Apply theme to match application appearance
        ThemeManager.ApplyTheme(Me)

        ' Apply DPI scaling for high-DPI displays (Windows laptops)
        FormScaler.ScaleForm(Me)

        ' Keeps the dialog above other windows while it is open.
        Me.TopMost = True

        ' The saved field labels are applied only when the first label is non-empty. Otherwise the
        ' designer texts, such as "Operator ID", remain.
        If currentSetup IsNot Nothing AndAlso currentSetup.MonitorLabel1 <> "" Then
            OpLbl.Text = currentSetup.MonitorLabel1
            JobLbl.Text = currentSetup.MonitorLabel2
            PartLbl.Text = currentSetup.MonitorLabel3
            SerialLbl.Text = currentSetup.MonitorLabel4
            FolderBrowserDialog1.SelectedPath = currentSetup.PDFTimerFolder
        End If


        ' setting default location for pdfs in program data folder if setupinfo file pdf folder value is nothing
        Dim folderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Reports")
        ' When no report folder is recorded, the default Reports folder under the common
        ' application data folder is used. It is created if absent and then stored in the setup
        ' record, so the folder button and the save both see it.
        If currentSetup Is Nothing OrElse currentSetup.PDFTimerFolder Is Nothing Then
            ' Create the directory if it doesn't exist
            Try
                If Not Directory.Exists(folderPath) Then
                    Directory.CreateDirectory(folderPath)

                    ' Remove ReadOnly attribute if it exists
                    Dim dirInfo As New DirectoryInfo(folderPath)
                    ' The And Not mask clears only the ReadOnly bit and keeps the directory's
                    ' other attributes. This step runs only for a directory that was just created.
                    dirInfo.Attributes = dirInfo.Attributes And Not FileAttributes.ReadOnly
                End If
            Catch ex As Exception
                MessageBox.Show(ReadException(ex) & "Directory Create Error")
            End Try
            ' The label and the record take the default path even if the directory could not be
            ' created.
            PDFFolderPathLbl.Text = folderPath
            If currentSetup IsNot Nothing Then currentSetup.PDFTimerFolder = folderPath
        Else
            PDFFolderPathLbl.Text = currentSetup.PDFTimerFolder
        End If


    End Sub

    ''' <summary>
    ''' Save button - validate input and update controller settings
    ''' </summary>
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click
        ' The checks run in order: setpoint, then deviation, then the relation between them. The
        ' first failure shows a warning, focuses the bad box and returns with the dialog still
        ' open and nothing changed.
        Try
            ' Validate and parse setpoint
            Dim setpoint As Double
            ' Double.TryParse uses the current culture. "0", negative values and non-numeric text
            ' are all rejected.
            If Not Double.TryParse(txtSetpoint.Text, setpoint) OrElse setpoint <= 0 Then
                MessageBox.Show("Please enter a valid temperature setpoint greater than 0.",
                              "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtSetpoint.Focus()
                Exit Sub
            End If

            ' Validate and parse deviation
            Dim deviation As Double
            ' A deviation of 0 is accepted, which makes the band a single temperature.
            If Not Double.TryParse(txtDeviation.Text, deviation) OrElse deviation < 0 Then
                MessageBox.Show("Please enter a valid temperature deviation (0 or greater).",
                              "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDeviation.Focus()
                Exit Sub
            End If

            ' Check if deviation is reasonable (not greater than setpoint to avoid negative temps)
            If deviation > setpoint Then
                ' For example, setpoint 100 with deviation 150 is rejected because the low end of
                ' the band would be -50. Equal values pass.
                MessageBox.Show("Temperature deviation cannot be greater than the setpoint.",
                              "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDeviation.Focus()
                Exit Sub
            End If

            ' Update OvenController settings with validated inputs
            oven.TemperatureSetpoint = setpoint
            ' The controller is updated before the file is written, so it holds the new values
            ' whatever the save returns.
            oven.TemperatureDeviation = deviation
            oven.AlarmEnabled = chkAlarmEnabled.Checked

            If currentSetup IsNot Nothing Then
                ' The raw text box strings are stored, not the parsed doubles, so "350.0" is saved
                ' exactly as typed. MonitorPV becomes Nothing when no item is selected.
                currentSetup.MonitorPV = PVLstBx.SelectedItem
                currentSetup.MonitorTempSP = txtSetpoint.Text
                currentSetup.MonitorDev = txtDeviation.Text
                currentSetup.MonitorAudible = chkAlarmEnabled.Checked
                currentSetup.MonitorLabel1 = OpLbl.Text
                currentSetup.MonitorLabel2 = JobLbl.Text
                currentSetup.MonitorLabel3 = PartLbl.Text
                currentSetup.MonitorLabel4 = SerialLbl.Text
            End If

            ' There is one settings file per WelvimexNumber; for example, WelvimexNumber 2 gives
            ' "SettingsWELVIMEX2.xml".
            Dim xmlFileName As String = "SettingsWELVIMEX" & currentSetup.WelvimexNumber & ".xml"


            ' Combine the folder path and file name to get the full path
            Dim folderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Dim xmlFilePath As String = Path.Combine(folderPath, xmlFileName)
            ' Check if the folder exists before saving
            If Not Directory.Exists(folderPath) Then
                ' CreateDirectory also creates any missing parent folders.
                Directory.CreateDirectory(folderPath) ' Create the folder if it doesn't exist
            End If
            ' SaveXML receives the target path, the setup record and its type. A False result
            ' shows the error message.
            If File1.SaveXML(xmlFilePath, currentSetup, GetType(SetupInfo)) = False Then
                MessageBox.Show("Save Error!")
                Exit Sub
            End If
            MessageBox.Show("Settings saved successfully!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Close the form with DialogResult.OK
            Me.DialogResult = DialogResult.OK
            ' DialogResult is set before Close, so a caller using ShowDialog receives OK.
            Me.Close()

        Catch ex As Exception
            ' Report the error and keep the dialog open
            MessageBox.Show("Save Error!" & vbCrLf & ReadException(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Splits a display string into a numeric prefix and a units suffix in one pass. Digits, the
    ''' first dot and a leading minus go to the value while the number is being read. The first
    ''' other non-space character after the value switches to units for good, and later digits and
    ''' spaces are added to the units. Characters before the number are dropped. For example, "Zone
    ''' 1 °F" gives ("1", "°F").
    ''' </summary>
    Private Function ExtractNumericValue(input As String) As (value As String, units As String)
        ' This function extracts the numeric value even if the string contains unit symbols (e.g., °F, %, PPM)
        Try
            If String.IsNullOrWhiteSpace(input) Then
                ' Blank input returns the same ("0", "") as a failure does.
                Return ("0", "")
            End If

            Dim valueBuilder As New StringBuilder()
            Dim unitsBuilder As New StringBuilder()
            Dim hasDecimalPoint As Boolean = False
            ' Once this is False it never turns True again. So "1.2.3" gives ("1.2", ".3"), and
            ' "5-3" gives ("5", "-3").
            Dim isReadingNumber As Boolean = True

            For Each c As Char In input
                If Char.IsDigit(c) Then
                    ' Handle digits in the numeric part
                    If isReadingNumber Then
                        valueBuilder.Append(c)
                    Else
                        ' If we encounter a digit after reading the units part, treat it as units
                        unitsBuilder.Append(c)
                    End If
                ElseIf c = "."c AndAlso Not hasDecimalPoint AndAlso isReadingNumber Then
                    ' Allow the first decimal point in the numeric part
                    valueBuilder.Append(c)
                    hasDecimalPoint = True
                ElseIf c = "-"c AndAlso valueBuilder.Length = 0 AndAlso isReadingNumber Then
                    ' Allow negative sign at the very beginning of the numeric part
                    valueBuilder.Append(c)
                ElseIf valueBuilder.Length > 0 AndAlso Not Char.IsWhiteSpace(c) Then
                    ' Switch to reading unit part after numeric value is collected
                    isReadingNumber = False
                    unitsBuilder.Append(c)
                ElseIf Char.IsWhiteSpace(c) AndAlso valueBuilder.Length > 0 AndAlso unitsBuilder.Length > 0 Then
                    ' Preserve spaces within units if they are already part of the unit string
                    unitsBuilder.Append(c)
                End If
            Next

            ' Ensure we return at least "0" if no valid numeric value was found
            Dim resultValue As String = If(valueBuilder.Length = 0, "0", valueBuilder.ToString())
            ' Trim only removes trailing spaces, because the units always start with a non-space
            ' character. A lone "-" returns "-" as the value, not "0".
            Dim resultUnits As String = unitsBuilder.ToString().Trim()

            Return (resultValue, resultUnits)
        Catch ex As Exception
            ' If anything goes wrong, return "0" with empty units
            Return ("0", "")
        End Try
    End Function
    ''' <summary>
    ''' Maps the selected index through listBoxUnits to update the units in use. Empty units keep
    ''' the previous _temperatureUnits and MonitorUnits.
    ''' </summary>
    Private Sub PVLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PVLstBx.SelectedIndexChanged
        Try
            ' Get the units for the selected item from our stored list
            Dim selectedIndex As Integer = PVLstBx.SelectedIndex
            ' The bounds check also covers index -1, which occurs when the selection is cleared.
            If selectedIndex >= 0 AndAlso selectedIndex < listBoxUnits.Count Then
                Dim unitsFromList As String = listBoxUnits(selectedIndex)
                If Not String.IsNullOrEmpty(unitsFromList) Then
                    ' Update temperature units based on selected item
                    _temperatureUnits = unitsFromList
                    currentSetup.MonitorUnits = unitsFromList
                End If
            End If
            ' MonitorPV is updated even when the units were empty, and becomes Nothing when
            ' nothing is selected.
            currentSetup.MonitorPV = PVLstBx.SelectedItem
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same default-folder creation as the Load handler. The dialog starts at the recorded
    ''' folder, or at the default when none is recorded.
    ''' </summary>
    Private Sub FileLocationBtn_Click(sender As Object, e As EventArgs) Handles FileLocationBtn.Click
        ' Folder Path
        Dim folderPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Reports")
        Dim initialPath As String

        If currentSetup.PDFTimerFolder Is Nothing Then
            ' Create the directory if it doesn't exist
            Try
                If Not Directory.Exists(folderPath) Then
                    Directory.CreateDirectory(folderPath)

                    ' Remove ReadOnly attribute if it exists
                    Dim dirInfo As New DirectoryInfo(folderPath)
                    dirInfo.Attributes = dirInfo.Attributes And Not FileAttributes.ReadOnly
                End If
            Catch ex As Exception
                MessageBox.Show(ReadException(ex) & "Directory Create Error")
            End Try
            initialPath = folderPath
        Else
            initialPath = currentSetup.PDFTimerFolder
        End If

        ' Set the default selected folder path to the folder
        FolderBrowserDialog1.SelectedPath = initialPath
        ' With My Computer as the root, any drive can be browsed while SelectedPath is still
        ' preselected.
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        ' Show the dialog and check if the user selected a folder
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            ' Get the selected folder path
            folderPath = FolderBrowserDialog1.SelectedPath

            ' Update the label to display the selected folder path
            PDFFolderPathLbl.Text = folderPath
            ' Cancelling leaves the label and the record unchanged. The chosen folder reaches disk
            ' only when Save And Exit writes the record.
            currentSetup.PDFTimerFolder = folderPath
        End If

    End Sub
    ''' <summary>
    ''' Recursively joins each inner exception's message under its parent's, with a dashed line
    ''' between them. For example, outer "A" with inner "B" gives "A", a newline, dashes, a newline,
    ''' then "B". No trailing separator is added, so text that callers append follows directly.
    ''' </summary>
    Public Function ReadException(ByVal ex As Exception) As String
        Dim errorMessage As String = ex.Message
        If ex.InnerException IsNot Nothing Then
            errorMessage &= vbCrLf & "---------" & vbCrLf & ReadException(ex.InnerException)
        End If
        Return errorMessage
    End Function
End Class
