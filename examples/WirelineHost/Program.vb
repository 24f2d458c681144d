'-------------------------------------------------------------------------------
' Plays the host program's part: creates the wireline editor, hands it a name,
' shows it and prints the wireline that each of its events hands over.
' Arguments: [wireline name] [--select-only] [--modeless]
'-------------------------------------------------------------------------------
Public Module Program
    Private WithEvents Editor As ZenneNex.WirelineEditor

    <STAThread()>
    Sub Main(ByVal args() As String)
        Editor = New ZenneNex.WirelineEditor
        Editor.WirelineName = args.FirstOrDefault(Function(a) Not a.StartsWith("--"))
        Editor.SelectWLOnly = args.Contains("--select-only")
        If args.Contains("--modeless") Then
            AddHandler Editor.FormClosed, Sub() Application.ExitThread()
            Editor.ShowFromVB6()
            If Editor.Visible Then Application.Run()
        Else
            Editor.ShowDialogFromVB6()
        End If
        Editor.Dispose()
    End Sub

    Private Sub Editor_WLUpdated(ByVal Wireline As CerbObjs.WirelineClass) Handles Editor.WLUpdated
        Console.WriteLine("WLUpdated: " & Wireline.WLName)
    End Sub

    Private Sub Editor_WLClosed(ByVal Wireline As CerbObjs.WirelineClass) Handles Editor.WLClosed
        Console.WriteLine("WLClosed: " & Wireline.WLName)
    End Sub
End Module
