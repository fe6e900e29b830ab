Namespace Selvirix
''' <summary>
''' Resource keys of the messages the data-source editor writes into AppGlobal.LastError.
''' </summary>
Friend Module Lang
    Public Const ID_E_populatingcombobox As String = "ID_E_populatingcombobox"
    Public Const ID_E_savingconfig As String = "ID_E_savingconfig"
End Module
End Namespace
