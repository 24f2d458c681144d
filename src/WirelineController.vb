Imports TALTAREN.TALTARENControls
'-------------------------------------------------------------------------------
' Takes the editor's error notices
'-------------------------------------------------------------------------------
Public Class WirelineController

    'kLog: the text and the exception's message go to the program's error log, Cerberus.log beside the settings, with no dialog
    Public Sub ErrNotice(ByVal ex As Exception, ByVal level As TALTARENErrorInfo.E_Error_Level, ByVal text As String)
        IO.File.AppendAllText(IO.Path.ChangeExtension(CerbObjs.GL.CerberusIniFile, ".log"),
                              Now.ToString("s") & " " & text & " " & ex.Message & Environment.NewLine)
    End Sub

End Class
