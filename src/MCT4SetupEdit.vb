''' <summary>
''' Edits the setup of an MCT4 controller. It is the MCT4Setup form: Load fills the controls
''' through SetupEditInit.MCT4SetupInit, and Exit applies them through SetupExit2.MCT4InitEdit and
''' SaveSettings.MCT4SaveSetupEditValues, then saves the settings file.
''' </summary>
Partial Public Class MCT4SetupEdit
    Inherits MCT4Setup
End Class
