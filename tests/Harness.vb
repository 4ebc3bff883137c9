Imports System.Reflection

''' <summary>
''' Drives the forms as the program does: creates them, answers their modal dialogs, and reaches
''' their Private handlers by reflection.
''' </summary>
Friend Module Harness

    Private Const AnyMember As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Runs the action while every modal dialog it shows is answered (after typing into its text
    ''' box, where one is given). Returns each dialog's caption and message.
    ''' </summary>
    Friend Function Answering(ByVal answer As DialogResult, ByVal action As Action, Optional ByVal typed As String = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New List(Of Form)
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
                                     If Not frm.Modal OrElse answered.Contains(frm) Then Continue For
                                     answered.Add(frm)
                                     Dim msg As FieldInfo = frm.GetType.GetField("msgbox_text", AnyMember)
                                     seen.Add(frm.Text & ": " & If(msg Is Nothing, "", CStr(msg.GetValue(frm))))
                                     Dim txt As TextBox = frm.Controls.OfType(Of TextBox).FirstOrDefault
                                     If typed IsNot Nothing AndAlso txt IsNot Nothing Then txt.Text = typed
                                     Dim btn As Button = frm.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = answer.ToString)
                                     If btn Is Nothing Then frm.DialogResult = answer Else btn.PerformClick()
                                 Next
                             End Sub
        tmr.Start()
        Try
            action()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Creates and shows a main form as the program starts it, answering its start dialogs.</summary>
    Friend Function Started(Of T As {Form, New})(Optional ByVal answer As DialogResult = DialogResult.No) As T
        ' Mono gives every PrinterSettings after the first in a process a fixed A4 of kind Custom
        ' as its default paper. Forgetting the printers it has read lets each form read the
        ' default printer as a newly started program does.
        Dim unix As Type = GetType(Printing.PrintDocument).Assembly.GetType("System.Drawing.Printing.PrintingServicesUnix")
        If unix IsNot Nothing Then CType(unix.GetField("installed_printers", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing), Collections.IDictionary).Clear()
        Dim frm As New T
        Answering(answer, Sub()
                              frm.Show()
                              Application.DoEvents()
                          End Sub)
        Return frm
    End Function

    ''' <summary>Pumps messages, answering dialogs, until the condition holds (at most 30 seconds).</summary>
    Friend Function WaitFor(ByVal answer As DialogResult, ByVal start As Action, ByVal done As Func(Of Boolean)) As List(Of String)
        Return Answering(answer, Sub()
                                     start()
                                     Dim sw As Stopwatch = Stopwatch.StartNew
                                     Do Until done() OrElse sw.Elapsed.TotalSeconds > 30
                                         Application.DoEvents()
                                         Threading.Thread.Sleep(10)
                                     Loop
                                 End Sub)
    End Function

    Friend Function GetField(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType.GetField(name, AnyMember).GetValue(obj)
    End Function

    Friend Sub SetField(ByVal obj As Object, ByVal name As String, ByVal value As Object)
        obj.GetType.GetField(name, AnyMember).SetValue(obj, value)
    End Sub

    ''' <summary>A control of the form by its designer name.</summary>
    Friend Function Ctl(Of T)(ByVal frm As Object, ByVal name As String) As T
        Return CType(frm.GetType.GetProperty(name, AnyMember).GetValue(frm), T)
    End Function

    Friend Function CallPrivate(ByVal obj As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return obj.GetType.GetMethods(AnyMember).First(Function(m) m.Name = name AndAlso m.GetParameters.Length = args.Length).Invoke(obj, args)
    End Function

    ''' <summary>Clicks a button or menu item through the form's own handler of that event.</summary>
    Friend Sub Click(ByVal frm As Object, ByVal handler As String, ByVal control As String)
        CallPrivate(frm, handler, Ctl(Of Object)(frm, control), EventArgs.Empty)
    End Sub

    Friend Function Grid(ByVal frm As Object) As ListView
        Return Ctl(Of ListView)(frm, "Grd")
    End Function

    ''' <summary>Copies of the sample reports in a new folder of their own.</summary>
    Friend Function Samples(ByVal ParamArray names() As String) As String()
        Dim dir As String = Path.Combine(Path.GetTempPath, "crtest" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Return names.Select(Function(n)
                                Dim strFile As String = Path.Combine(dir, n)
                                File.Copy(InRepo("stubs", "samples", n), strFile)
                                Return strFile
                            End Function).ToArray
    End Function

    ''' <summary>A path in the repository the tests were built in.</summary>
    Friend Function InRepo(ByVal ParamArray parts() As String) As String
        Dim strRoot As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(strRoot, "stubs"))
            strRoot = Path.GetDirectoryName(strRoot)
        Loop
        Return Path.Combine({strRoot}.Concat(parts).ToArray)
    End Function

    ''' <summary>The settings file the forms read and write beside the running executable.</summary>
    Friend Function IniPath() As String
        Return Path.Combine(Application.StartupPath, Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")
    End Function

    Friend Function Dropped(ByVal ParamArray files() As String) As DragEventArgs
        Dim data As New DataObject(DataFormats.FileDrop, files)
        Return New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
    End Function
End Module
