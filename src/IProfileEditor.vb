''' <summary>
''' Gives other code access to a profile editor's controls, its working TempProfile table and its
''' delete and edit flags. Only TempProfile and the two flags can be set; every control property is
''' read-only.
''' </summary>
Public Interface IProfileEditor
    ReadOnly Property ProfileLstBx As ListBox
    ReadOnly Property StepLstBx As ListBox
    Property TempProfile As DataTable
    ReadOnly Property ProfileProgressBar1 As ProgressBar
    ReadOnly Property ProfileNameTxBx As TextBox
    ReadOnly Property LogDataCkBx As CheckBox
    ReadOnly Property ProfileNumberLbl As Label
    ReadOnly Property StepTypeCmboBx As ComboBox
    ReadOnly Property DayOfWeekCmboBx As ComboBox
    ReadOnly Property WaitCondCmboBx1 As ComboBox
    ''' <summary>
    ''' Four numbered label and text box pairs hold the wait values.
    ''' </summary>
    ReadOnly Property WaitValueLbl1 As Label
    ReadOnly Property WaitValueTxBx1 As TextBox
    ReadOnly Property WaitValueLbl2 As Label
    ReadOnly Property WaitValueTxBx2 As TextBox
    ReadOnly Property WaitValueLbl3 As Label
    ReadOnly Property WaitValueTxBx3 As TextBox
    ReadOnly Property WaitValueLbl4 As Label
    ReadOnly Property WaitValueTxBx4 As TextBox
    ReadOnly Property FileLbl As Label
    ReadOnly Property DOWLbl As Label
    Property DeleteProfileFlag As Boolean
    Property EditProfileFlag As Boolean
    ReadOnly Property PMProfCmBx As ComboBox
    ''' <summary>
    ''' Returns a DataTable through a call, apart from the settable TempProfile property.
    ''' </summary>
    Function GetProfile() As DataTable
End Interface
