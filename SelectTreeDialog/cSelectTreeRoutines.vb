'-------------------------------------------------------------------------------
' What the selection dialog is asked to do
'-------------------------------------------------------------------------------
Public Class cSelectTreeRoutines
    ''' <summary>
    ''' The dialog's FileFunction picks the title, whether the name is typed, which name checks
    ''' apply and whether OK deletes.
    ''' </summary>
    Public Enum E_TreeDialogFileFunctions
        kWirelineDialogOpenFile
        kWirelineDialogSaveFileAs
        kWirelineDialogSelectNewFile
        kWirelineDialogDeleteCurrentFile
    End Enum

    Public Enum E_TreeDialogComponentTypes
        kWirelineType
    End Enum

    Public Enum E_TreeDialogProjectTypes
        kNotApplicable
    End Enum
End Class
