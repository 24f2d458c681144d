Imports System.Reflection
Imports System.Threading
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'Each test starts from the shipped settings and database, and starts the editor through the example, as the host would
Public MustInherit Class HostRun
    Protected ReadOnly IniPath As String = CerbObjs.GL.CerberusIniFile
    Protected ReadOnly DataPath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Cerberus.xml")
    Protected ReadOnly LogPath As String = IO.Path.ChangeExtension(IniPath, ".log")

    'The one UI thread of the tests: under Mono a window belongs to the thread that made it
    Private Shared ReadOnly UiWork As New Concurrent.BlockingCollection(Of Action)
    Private Shared ReadOnly UiThread As Thread = StartUiThread()

    Private Shared Function StartUiThread() As Thread
        Dim ui As New Thread(Sub()
                                 For Each work As Action In UiWork.GetConsumingEnumerable()
                                     work()
                                 Next
                             End Sub) With {.IsBackground = True}
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Return ui
    End Function

    Protected Sub New()
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Shipped", "Cerberus.ini"), IniPath, True)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Shipped", "Cerberus.xml"), DataPath, True)
        IO.File.Delete(LogPath)
    End Sub

    'What to do with the window whose title starts with Title, when it is the top one
    Protected Class Answer
        Public Title As String
        Public Act As Action(Of Form)
    End Class

    Protected Shared Function Upon(ByVal title As String, ByVal act As Action(Of Form)) As Answer
        Return New Answer With {.Title = title, .Act = act}
    End Function

    Protected Shared Function Reply(ByVal title As String, ByVal result As DialogResult) As Answer
        Return Upon(title, Sub(f) f.DialogResult = result)
    End Function

    'Runs the example with these arguments on the UI thread, answering each window in turn
    'from a timer; gives the lines that the example printed
    Protected Function Run(ByVal args As String, ByVal ParamArray answers() As Answer) As String()
        Dim pending As New Queue(Of Answer)(answers)
        Dim failure As Exception = Nothing
        Dim printed As New IO.StringWriter
        Dim ended As New ManualResetEventSlim
        Dim console As IO.TextWriter = System.Console.Out
        System.Console.SetOut(printed)
        UiWork.Add(
            Sub()
                Dim lastAnswer As DateTime = Now
                Dim quietUntil As DateTime = Now 'a window is answered once it has settled
                Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick,
                    Sub()
                        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
                        If failure Is Nothing AndAlso top IsNot Nothing AndAlso pending.Count > 0 AndAlso top.Text.StartsWith(pending.Peek().Title) Then
                            If Now < quietUntil Then Exit Sub
                            lastAnswer = Now
                            quietUntil = Now.AddMilliseconds(200)
                            'Mono's timer doesn't tick while its handler runs: the answer runs apart, so that windows it opens are answered too
                            Dim answer As Answer = pending.Dequeue()
                            top.BeginInvoke(Sub()
                                                Try
                                                    answer.Act(top)
                                                Catch ex As Exception
                                                    failure = ex
                                                End Try
                                            End Sub)
                        ElseIf failure IsNot Nothing OrElse Now - lastAnswer > TimeSpan.FromSeconds(10) Then
                            If failure Is Nothing Then failure = New TimeoutException("Left at '" & If(top Is Nothing, "no window", top.Text) & "' waiting for '" & If(pending.Count = 0, "nothing", pending.Peek().Title) & "' with " & pending.Count & " answers left")
                            If top Is Nothing Then
                                Application.ExitThread()
                            Else
                                top.DialogResult = DialogResult.No
                                top.Close()
                            End If
                        End If
                    End Sub
                timer.Start()
                Try
                    WirelineHost.Program.Main(args.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))
                Catch ex As Exception
                    failure = ex
                End Try
                timer.Dispose()
                ended.Set()
            End Sub)
        ended.Wait(60000)
        System.Console.SetOut(console)
        Assert.True(ended.IsSet, "The example did not end after " & If(failure Is Nothing, "no failure", failure.ToString()))
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Assert.Empty(pending.Select(Function(a) a.Title))
        Return printed.ToString().Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Protected Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Protected Shared Function Text(ByVal form As Form, ByVal name As String) As String
        Return Find(Of Control)(form, name).Text
    End Function

    Protected Shared Sub SetText(ByVal form As Form, ByVal name As String, ByVal value As String)
        Find(Of Control)(form, name).Text = value
    End Sub

    Protected Shared Sub Click(ByVal form As Form, ByVal name As String)
        Find(Of Button)(form, name).PerformClick()
    End Sub

    'A menu or toolbar item of the form
    Protected Shared Function Item(ByVal form As Form, ByVal name As String) As ToolStripItem
        Dim items As IEnumerable(Of ToolStripItem) = form.Controls.OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)())
        Return items.Concat(items.OfType(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem)())).Single(Function(i) i.Name = name)
    End Function

    'Key presses as the form or a text box receives them
    Protected Shared Sub Press(ByVal target As Control, ByVal keys As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {New KeyEventArgs(keys)})
    End Sub

    Protected Shared Function Typed(ByVal target As Control, ByVal c As Char) As Boolean
        Dim e As New KeyPressEventArgs(c)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
        Return Not e.Handled
    End Function

    'Types into a text box as the user does: a click in it, then key by key
    Protected Shared Sub TypeInto(ByVal form As Form, ByVal name As String, ByVal text As String)
        Dim box As TextBox = Find(Of TextBox)(form, name)
        box.Focus()
        For Each c As Char In text
            If Typed(box, c) Then box.AppendText(c)
        Next
    End Sub

    'The error that the editor's ErrorProvider1 flags the control with
    Protected Shared Function Flag(ByVal form As Form, ByVal name As String) As String
        Dim errors As ErrorProvider = form.GetType().GetProperty("ErrorProvider1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
        Return errors.GetError(Find(Of Control)(form, name))
    End Function

    'The text of a message box (the field of Mono's message box form)
    Protected Shared Function Message(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
    End Function

    'Picks a wireline in the selection dialog, or types a name, then presses its OK button
    Protected Shared Function Choose(ByVal title As String, ByVal name As String) As Answer
        Return Upon(title, Sub(f)
                               Dim tree As TreeView = Find(Of TreeView)(f, "tvwFiles")
                               Dim node As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().FirstOrDefault(Function(n) n.Text = name)
                               If node Is Nothing Then SetText(f, "txtName", name) Else tree.SelectedNode = node
                               Click(f, "btnOK")
                           End Sub)
    End Function

    'Adds a wireline to the database, as the program's object library writes one
    Protected Sub AddWireline(ByVal name As String, Optional ByVal editable As Boolean = True)
        Dim wl As New CerbObjs.WirelineClass With {.DataPath = DataPath}
        wl.Load("Default")
        wl.WLName = name
        wl.Weight = 0.5
        wl.Editable = editable
        wl.Save("", 0)
    End Sub

    'The wirelines of the database file, by name
    Protected Function Rows() As DataRow()
        Dim ds As New DataSet
        ds.ReadXml(DataPath)
        Return ds.Tables("wireline").Select("", "wlName")
    End Function
End Class
