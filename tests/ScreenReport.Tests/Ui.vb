Imports System.Reflection

''' <summary>
''' Drives the program's forms as a user would: calls their handlers and answers the modal
''' dialogs that they open (message boxes, file dialogs, the program's own dialogs) from a timer
''' on the test's thread.
''' </summary>
Module Ui

    Public Const Key As String = "HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting"

    Public StartTexts As List(Of String)

    Public ReadOnly Property Forms As Global.ScreenReport.My.MyProject.MyForms
        Get
            Return Global.ScreenReport.My.MyProject.Forms
        End Get
    End Property

    Public ReadOnly Property Main As MainForm
        Get
            Return Global.ScreenReport.My.MyProject.Forms.MainForm
        End Get
    End Property

    ''' <summary>
    ''' Starts the program as a user does, once for all tests: the licence dialog is closed
    ''' without a key, the first-run notices are confirmed, the settings closed, and the start
    ''' page closed with its question answered Yes; the tests then keep the main form open.
    ''' </summary>
    Public Sub EnsureStarted()
        If StartTexts IsNot Nothing Then Exit Sub
        ' The runner works in the test's folder; the program's files go into the test HOME.
        Environment.CurrentDirectory = Environment.GetEnvironmentVariable("HOME")
        My.Computer.Registry.SetValue(Key, "SoundOn", "False")
        StartTexts = Answering(Sub() Main.Show(), DialogResult.Cancel, DialogResult.OK, DialogResult.OK, DialogResult.Cancel, DialogResult.Cancel, DialogResult.Yes)
        Main.CloseProgram = False
    End Sub

    ''' <summary>A new report holding the title page alone, at the program's default place.</summary>
    Public Sub Fresh()
        EnsureStarted()
        Main.WorkModus = "WORD"
        Main.TempWordName = Main.DefaultTempWordName
        Main.CreateMainWordPage("NEW", 0)
    End Sub

    ''' <summary>Calls a handler or member of the form, private ones too.</summary>
    Public Function CallOn(target As Object, name As String, ParamArray args As Object()) As Object
        Dim m = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>A grid that the form keeps protected.</summary>
    Public Function Grid(form As Object, name As String) As DataGridView
        Return form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(form)
    End Function

    Public Sub Click(target As Object, handler As String)
        CallOn(target, handler, Nothing, EventArgs.Empty)
    End Sub

    Public Function Mouse(button As MouseButtons, x As Integer, y As Integer) As MouseEventArgs
        Return New MouseEventArgs(button, 1, x, y, 0)
    End Function

    ''' <summary>
    ''' Runs the action; every dialog that opens meanwhile gets the next answer, a DialogResult
    ''' or an Action(Of Form) that works the dialog. Returns the texts of the dialogs answered.
    ''' </summary>
    Public Function Answering(action As Action, ParamArray answers As Object()) As List(Of String)
        Return AnsweringFile(Nothing, action, answers)
    End Function

    ''' <summary>The same, and a file dialog answered OK gets the file name.</summary>
    Public Function AnsweringFile(fileName As String, action As Action, ParamArray answers As Object()) As List(Of String)
        Dim texts As New List(Of String)
        Dim queue As New Queue(Of Object)(answers)
        Dim answered As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick, Sub()
                               ' Only the dialog on top: the one under it waits for it.
                               Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Modal AndAlso o.Visible AndAlso Not TypeOf o Is OkCopyToReport)
                               If f Is Nothing OrElse answered.Contains(f) OrElse queue.Count = 0 Then Exit Sub
                               answered.Add(f)
                               texts.Add(DialogText(f))
                               Dim answer = queue.Dequeue()
                               ' Answered after the tick, so that a dialog which the answer opens is answered too.
                               f.BeginInvoke(Sub()
                                                 If TypeOf answer Is Action(Of Form) Then
                                                     DirectCast(answer, Action(Of Form))(f)
                                                 ElseIf fileName IsNot Nothing AndAlso answer = DialogResult.OK AndAlso f.GetType().Assembly Is GetType(Form).Assembly AndAlso Not f.GetType().Name.Contains("MessageBox") Then
                                                     ChooseFile(f, fileName)
                                                 Else
                                                     f.DialogResult = answer
                                                 End If
                                             End Sub)
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return texts
    End Function

    Private Function DialogText(f As Form) As String
        Dim msg = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If msg IsNot Nothing Then Return CStr(msg.GetValue(f))
        Return f.Text
    End Function

    ''' <summary>Types the name into the file dialog and presses its Save or Open button.</summary>
    Private Sub ChooseFile(f As Form, fileName As String)
        Dim all = AllControls(f).ToList()
        all.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
        DirectCast(all.First(Function(c) TypeOf c Is Button AndAlso (c.Text.Contains("Save") OrElse c.Text.Contains("Open"))), Button).PerformClick()
    End Sub

    Private Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each cc In AllControls(c)
                Yield cc
            Next
        Next
    End Function

    ''' <summary>Lets the program's timers and events run until the condition holds or time is up.</summary>
    Public Sub Pump(milliseconds As Integer, Optional until As Func(Of Boolean) = Nothing)
        Dim stopAt = DateTime.Now.AddMilliseconds(milliseconds)
        While DateTime.Now < stopAt AndAlso (until Is Nothing OrElse Not until())
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>The report as the Word stand-in keeps it: its blocks in order.</summary>
    Public Function Report(Optional fileName As String = Nothing) As XElement
        Return XElement.Load(If(fileName, Main.TempWordName))
    End Function

    Public Function Texts(report As XElement) As List(Of String)
        Return report.Elements("p").Select(Function(p) p.@text).ToList()
    End Function

    Public Function Pictures(report As XElement) As List(Of Bitmap)
        Return report.Elements("picture").Select(Function(p) New Bitmap(New MemoryStream(Convert.FromBase64String(p.Value)))).ToList()
    End Function

End Module
