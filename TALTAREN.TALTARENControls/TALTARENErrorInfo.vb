'-------------------------------------------------------------------------------
' How an error is to be noticed
'-------------------------------------------------------------------------------
Public Class TALTARENErrorInfo
    Public Enum E_Error_Level
        kLog 'recorded in the error log, with no dialog
    End Enum
End Class
