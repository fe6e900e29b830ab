''' <summary>
''' Constants that the main window and the options dialog use unqualified. The module sits in the
''' global namespace, where frmMain's Imports DataObjects and the unqualified uses find it.
''' </summary>
Public Module DataObjects

    ''' <summary>
    ''' Line break between the parts of a window title or a message box caption.
    ''' </summary>
    Public Const LINE_BREAK As String = vbCrLf

    ''' <summary>
    ''' Separator between the product name and a resource text in captions and dialog titles.
    ''' </summary>
    Public Const CAPTION_SEPARATOR As String = " "

    ''' <summary>
    ''' Character codes written into the placeholder link of the topic bar: the Ctrl modifier key
    ''' and the key of the open command.
    ''' </summary>
    Public Const gucCtrlMod As Integer = Keys.ControlKey
    Public Const gucCtrlOpen As Integer = Keys.O

    ''' <summary>
    ''' Font family the options dialog puts back on reset; the same family the table font falls
    ''' back to in MainFormSettings.
    ''' </summary>
    Public Const myFontName As String = "Verdana"

    ' Keys of the main resource set read by the options dialog.
    Public Const STR_OPTIONSFORM_TITLE As String = "STR_OPTIONSFORM_TITLE"
    Public Const STR_OPTIONSFORM_TAB1 As String = "STR_OPTIONSFORM_TAB1"
    Public Const STR_OPTIONSFORM_TAB2 As String = "STR_OPTIONSFORM_TAB2"
    Public Const STR_OPTIONSFORM_TAB3 As String = "STR_OPTIONSFORM_TAB3"

    ' Keys of the error resource set read by the options dialog.
    Public Const STR_SELVIRIX As String = "STR_SELVIRIX"
    Public Const ERR_OPTIONTYPE_ACCESS_FORM As String = "ERR_OPTIONTYPE_ACCESS_FORM"
    Public Const ERR_OPTIONTYPE_ACCESS_DATA As String = "ERR_OPTIONTYPE_ACCESS_DATA"
    Public Const ERR_OPTIONTYPE_ACCESS_COMPARE As String = "ERR_OPTIONTYPE_ACCESS_COMPARE"
    Public Const ERR_OPTIONTYPE_CHANGE As String = "ERR_OPTIONTYPE_CHANGE"
    Public Const ERR_OPTIONTYPE_GET_DEFAULTS As String = "ERR_OPTIONTYPE_GET_DEFAULTS"
    Public Const ERR_OPTIONTYPE_GET_ALL_DEFAULTS As String = "ERR_OPTIONTYPE_GET_ALL_DEFAULTS"

End Module
