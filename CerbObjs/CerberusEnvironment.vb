'-------------------------------------------------------------------------------
' Where the launched program and its active database are
'-------------------------------------------------------------------------------
Public Class CerberusEnvironment
    Public Property ExePath As String 'folder of the program that was launched
    Public Property DataPath As String 'the active database file

    'The database is named under [Cerberus] in the settings ini; a relative path counts from ExePath
    Public Sub Initialize(ByVal Index As Integer, ByVal Version As String)
        ExePath = GL.ExeFolder
        DataPath = IO.Path.Combine(ExePath, Api.GetIniString("Cerberus", "Database", GL.CerberusIniFile))
    End Sub
End Class
