'-------------------------------------------------------------------------------
' Program-wide values of the launched program
'-------------------------------------------------------------------------------
Public Module GL

    'The folder of the program that was launched
    Friend ReadOnly Property ExeFolder() As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar)
        End Get
    End Property

    'The version of the program that was launched
    Public Function GetInstallVersion() As String
        Return FileVersionInfo.GetVersionInfo(Environment.GetCommandLineArgs()(0)).FileVersion
    End Function

    'The settings ini file, beside the launched program
    Public ReadOnly Property CerberusIniFile() As String
        Get
            Return IO.Path.Combine(ExeFolder, "Cerberus.ini")
        End Get
    End Property

    'Makes text safe inside a single-quoted criteria string
    Public Function TextToDataBase(ByVal text As String) As String
        Return text.Replace("'", "''")
    End Function

End Module
