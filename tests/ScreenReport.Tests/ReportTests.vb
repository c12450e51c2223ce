''' <summary>
''' The report jobs: start, new report, open a report, quick shot, crop, mark-up, scrolling the
''' picture, sending it, settings, PDF and the close question.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' Each instance begins from a report holding only its title page at the default temporary
    ''' name. Fresh starts the program only on its first call, so the main form and its flags carry
    ''' over from one test to the next.
    ''' </summary>
    Public Sub New()
        Fresh()
    End Sub

    <Fact>
    Public Sub Start_GoesFromLicenceDialogThroughFirstRunSettingsToStartPage()
        ' StartTexts keeps the dialog texts in the order EnsureStarted answered them: licence
        ' dialog, first-run notice, settings prompt, settings form, then the close question at
        ' index 5; index 4 is not checked.
        Assert.Equal(Forms.FormSecureValidVersion.Text, StartTexts(0))
        Assert.Equal(ScreenReport.My.Resources.MyStrings.FirstRegDll_MsgBox, StartTexts(1))
        Assert.Equal(ScreenReport.My.Resources.MyStrings.ChooseSettings_MsgBox, StartTexts(2))
        ' StartsWith leaves room for more text after the resource string in the settings form's
        ' title.
        Assert.StartsWith(ScreenReport.My.Resources.MyStrings.Setting_Text, StartTexts(3))
        Assert.Equal(ScreenReport.My.Resources.MyStrings.RealyClose, StartTexts(5))
        ' The first run leaves WorkModus stored as "WORD" under the same registry key the settings
        ' use.
        Assert.Equal("WORD", My.Computer.Registry.GetValue(Key, "WorkModus", Nothing))
        Assert.True(Main.Visible)
    End Sub

    <Fact>
    Public Sub NewReport_HoldsTitlePage_AndIsSavedUnderChosenName()
        Main.Message_Title_Name = "Befund Müller"
        ' The footer is a single space, which is checked below to give no paragraph of its own in
        ' the report.
        Main.Message_Footer = " "
        Main.CreateMainWordPage("NEW", 0)
        Dim r = Report()
        Assert.Contains("Befund Müller", Texts(r))
        Assert.DoesNotContain(" ", Texts(r))
        ' A new report holds exactly one picture and ends with a break element, so every later
        ' picture lands after the title page.
        Assert.Single(r.Elements("picture"))
        Assert.Equal("break", r.Elements().Last().Name.LocalName)

        Dim chosen = Path.Combine(Environment.CurrentDirectory, "Bericht.doc")
        Dim saved As Object = Nothing
        ' AnsweringFile types the chosen path into the save dialog and presses its button;
        ' OlpenSaveDialog returns that path.
        AnsweringFile(chosen, Sub() saved = Main.OlpenSaveDialog(), DialogResult.OK)
        Assert.Equal(chosen, saved)
        ' The saved copy must carry the same paragraph texts, in the same order, as the temporary
        ' report.
        Assert.Equal(Texts(r), Texts(Report(chosen)))

        ' From the start page: a patient picked, then the report held while the title dialog is
        ' open (a name beside it makes the rename test fail). The start page comes back after the
        ' message.
        Dim blocker = Main.DefaultTempWordName & "§&&§&OberonReportTempFile§&§&§&"
        Try
            ' Two dialogs are worked by actions: the first selects the first patient row and
            ' confirms it, the second writes the blocking file and then closes the title dialog
            ' with OK. The final OK answers the message box, whose text must be the access-closed
            ' warning.
            Dim texts = Answering(Sub() Click(Forms.StartPage, "ButtonDatenbank_Click"),
                                  New Action(Of Form)(Sub(f)
                                                          Grid(f, "DataGridViewPacients").CurrentCell = Grid(f, "DataGridViewPacients").Rows(0).Cells("NAME")
                                                          Click(f, "ButtonSelection_Click")
                                                      End Sub),
                                  New Action(Of Form)(Sub(f)
                                                          File.WriteAllText(blocker, "")
                                                          f.DialogResult = DialogResult.OK
                                                      End Sub),
                                  DialogResult.OK)
            Assert.Equal(ScreenReport.My.Resources.MyStrings.AccesClose_MsgBox, texts.Last())
            Assert.True(Forms.StartPage.Visible)
        Finally
            ' Removing the blocking file lets later renames of the report succeed; the main form
            ' is shown again so later tests find it visible.
            File.Delete(blocker)
            Forms.StartPage.StartPageRealyClose = False
            Forms.StartPage.Close()
            Main.Visible = True
        End Try
    End Sub

    <Fact>
    Public Sub OpenReport_RenewsTitlePage_KeepsWhatFollows()
        Main.Message_Title_Name = "Alter Titel"
        Main.CreateMainWordPage("NEW", 0)
        ' ExportImageToWord returns True once the 40 by 30 picture is written after the title
        ' page.
        Assert.True(Main.ExportImageToWord(New Bitmap(40, 30), " "))
        Main.Message_Title_Name = "Neuer Titel"
        ' "REBUT" rebuilds only the title page: the new title replaces the old one, a single break
        ' remains, and the 40-pixel-wide picture is still the last one.
        Main.CreateMainWordPage("REBUT", 0)
        Dim r = Report()
        Assert.Contains("Neuer Titel", Texts(r))
        Assert.DoesNotContain("Alter Titel", Texts(r))
        Assert.Equal(1, r.Elements("break").Count())
        Assert.Equal(40, Pictures(r).Last().Width)
    End Sub

    <Fact>
    Public Sub TitleFromTitleDialog_IsReadFromTheKeyEveryOtherSettingUses()
        ' A MainForm built afterwards reads the title only from storage, so the value typed here
        ' has to be stored where the form looks.
        Forms.StartSettingForTitle.TextBox_Message_Name.Text = "Kontrolle"
        Click(Forms.StartSettingForTitle, "ButtonOk_Click")
        Dim later As New MainForm
        Assert.Equal("Kontrolle", later.Message_Title_Name)
    End Sub

    <Fact>
    Public Sub QuickShot_PutsFullScreenPictureIntoReport()
        ' Calls the tick handler directly instead of waiting for the timer's interval; the pump
        ' then waits until the copy confirmation has hidden again.
        Click(Main, "TimerFullScreenShot_Tick")
        Pump(3000, Function() Not Forms.OkCopyToReport.Visible)
        Dim shot = Pictures(Report()).Last()
        Assert.Equal(Screen.PrimaryScreen.Bounds.Size, shot.Size)
    End Sub

    ''' <summary>Holds a key on the X server while the program's own timer watches the keyboard.</summary>
    Private Shared Sub HoldKey(key As String, until As Func(Of Boolean))
        ' The key stays down for about 1.5 seconds, long enough for the program's keyboard timer
        ' to see it during the pump. WaitForExit makes sure the key is released before the next
        ' test starts.
        Using press = Process.Start("xdotool", "keydown " & key & " sleep 1.5 keyup " & key)
            Pump(5000, until)
            press.WaitForExit()
        End Using
    End Sub

    <Fact>
    Public Sub PrintKey_PutsFullScreenShotIntoReport()
        ' Two pictures means the title-page picture plus the new shot.
        HoldKey("Print", Function() Pictures(Report()).Count = 2)
        Pump(3000, Function() Not Forms.OkCopyToReport.Visible)
        Assert.Equal(Screen.PrimaryScreen.Bounds.Size, Pictures(Report()).Last().Size)
    End Sub

    <Fact>
    Public Sub F12Key_OpensCropScreen()
        HoldKey("F12", Function() Forms.FormScreen.Visible)
        Assert.True(Forms.FormScreen.Visible)
        Assert.Equal(Screen.PrimaryScreen.Bounds.Size, Forms.FormScreen.PictureBoxClippers.Image.Size)
        ' The crop screen is cancelled and the main form shown again, leaving the state the other
        ' tests expect.
        Click(Main, "ToolCancel_Click")
        Main.Visible = True
    End Sub

    <Fact>
    Public Sub ReportHeldOrMissing_QuickShotWarnsAccessClosed()
        ' With the report file gone, the quick shot shows exactly one message, the access-closed
        ' warning, and exporting a picture returns False.
        File.Delete(Main.TempWordName)
        Dim texts = Answering(Sub() Click(Main, "ToolQuickShot_Click"), DialogResult.OK)
        Assert.Equal({ScreenReport.My.Resources.MyStrings.AccesClose_MsgBox}, texts)
        Assert.False(Main.ExportImageToWord(New Bitmap(5, 5), " "))
    End Sub

    ''' <summary>FormScreen's crop in each drag direction gives the same region.</summary>
    <Theory>
    <InlineData(20, 10, 120, 60)>
    <InlineData(120, 60, 20, 10)>
    <InlineData(120, 10, 20, 60)>
    Public Sub Crop_GivesEditPictureOfTheDraggedRegion(x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer)
        ' All three drags cover x 20 to 120 and y 10 to 60, so the crop is 100 by 50 whatever the
        ' direction. Its pixel (0, 0) must be the red one at (20, 10), which shows the corners are
        ' sorted before the cut.
        Dim source As New Bitmap(200, 100)
        source.SetPixel(20, 10, Color.Red)
        Main.Flag_SchereTool = True
        Forms.FormScreen.PictureBoxClippers.Image = source
        ' A move without a button sets the start point, a move with Left sets the end point, and
        ' the release makes the cut and clears Flag_SchereTool.
        CallOn(Forms.FormScreen, "PictureBoxClippers_MouseMove", Nothing, Mouse(MouseButtons.None, x0, y0))
        CallOn(Forms.FormScreen, "PictureBoxClippers_MouseMove", Nothing, Mouse(MouseButtons.Left, x1, y1))
        CallOn(Forms.FormScreen, "PictureBoxClippers_MouseUp", Nothing, Mouse(MouseButtons.Left, x1, y1))
        Dim crop As Bitmap = Main.PictureBoxClippers.Image
        Assert.Equal(New Size(100, 50), crop.Size)
        Assert.Equal(Color.Red.ToArgb(), crop.GetPixel(0, 0).ToArgb())
        Assert.False(Main.Flag_SchereTool)
    End Sub

    ''' <summary>
    ''' Edit mode gets a white picture, and history slot 0 holds a separate copy of it, so drawing
    ''' on the shown image leaves the undo base untouched.
    ''' </summary>
    Private Sub StartEditing(width As Integer, height As Integer)
        Main.PicturesEditMode()
        Dim white As New Bitmap(width, height)
        Graphics.FromImage(white).Clear(Color.White)
        Main.PictureBoxClippers.Image = white
        Main.BackupImagesMass(0) = New Bitmap(white)
        Main.ID_BackupImagesMass = 0
    End Sub

    ''' <summary>
    ''' The midpoint move gives freehand tools such as the pen a path; shapes are drawn into the
    ''' picture only on release.
    ''' </summary>
    Private Sub Drag(tool As ToolStripMenuItem, x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer)
        tool.PerformClick()
        CallOn(Main, "PictureBoxClippers_MouseMove", Nothing, Mouse(MouseButtons.None, x0, y0))
        CallOn(Main, "PictureBoxClippers_MouseMove", Nothing, Mouse(MouseButtons.Left, (x0 + x1) \ 2, (y0 + y1) \ 2))
        CallOn(Main, "PictureBoxClippers_MouseMove", Nothing, Mouse(MouseButtons.Left, x1, y1))
        CallOn(Main, "PictureBoxClippers_MouseUp", Nothing, Mouse(MouseButtons.Left, x1, y1))
    End Sub

    Private Function PixelAt(x As Integer, y As Integer) As Color
        Return DirectCast(Main.PictureBoxClippers.Image, Bitmap).GetPixel(x, y)
    End Function

    <Fact>
    Public Sub MarkUp_EachToolDrawsIntoPictureOnRelease_BackAndForwardStep()
        StartEditing(200, 120)
        ' The blue frame's left edge is at x 10, yet pixel 9 is blue, so the stroke is wider than
        ' one pixel.
        Drag(Main.BlueRectangleTool, 10, 10, 60, 50)
        Assert.Equal(Color.Blue.ToArgb(), PixelAt(9, 30).ToArgb())
        Drag(Main.RedRectangleTool, 100, 10, 150, 50)
        ' Colour channels are checked against thresholds rather than exact values, because these
        ' tools need not draw pure colours.
        Assert.True(PixelAt(100, 30).R > 200 AndAlso PixelAt(100, 30).G < 100)
        Drag(Main.ArrowToolStripMenuItem, 10, 100, 190, 100)
        Assert.True(PixelAt(100, 100).R > 200 AndAlso PixelAt(100, 100).B < 100)
        Drag(Main.GelbStiftToolStripMenuItem, 10, 80, 190, 80)
        Assert.True(PixelAt(100, 80).B < 200 AndAlso PixelAt(100, 80).R > 200)
        ' A release resets OldX to -1. Four drawings advance the history index from 0 to 4, one
        ' step for each.
        Assert.Equal(-1, Main.OldX)
        Assert.Equal(4, Main.ID_BackupImagesMass)

        ' Three steps back land on index 1, the blue frame alone: blue stays and the red frame's
        ' edge is white again. One step forward brings the red frame back.
        Click(Main, "BackToolStrip_Click")
        Click(Main, "BackToolStrip_Click")
        Click(Main, "BackToolStrip_Click")
        Assert.Equal(Color.Blue.ToArgb(), PixelAt(9, 30).ToArgb())
        Assert.Equal(Color.White.ToArgb(), PixelAt(100, 30).ToArgb())
        Click(Main, "ForwardToolStripMenuItem_Click")
        Assert.NotEqual(Color.White.ToArgb(), PixelAt(100, 30).ToArgb())
    End Sub

    <Fact>
    Public Sub UndoHistory_StopsAtBothEnds()
        StartEditing(50, 50)
        ' One drawing moves the index to 1. A second Back cannot go below 0, and a second Forward
        ' cannot pass 1.
        Drag(Main.BlueCircleTool, 10, 10, 40, 40)
        Click(Main, "BackToolStrip_Click")
        Click(Main, "BackToolStrip_Click")
        Assert.Equal(0, Main.ID_BackupImagesMass)
        Click(Main, "ForwardToolStripMenuItem_Click")
        Click(Main, "ForwardToolStripMenuItem_Click")
        Assert.Equal(1, Main.ID_BackupImagesMass)
    End Sub

    <Fact>
    Public Sub ColourSwap_TurnsBlackWhite_AndKeepsItInHistory()
        StartEditing(20, 10)
        ' The swap turns the one black pixel white and its white neighbour black, and it counts as
        ' one history step.
        DirectCast(Main.PictureBoxClippers.Image, Bitmap).SetPixel(3, 3, Color.Black)
        Main.FarbwechselTool.PerformClick()
        Assert.Equal(Color.White.ToArgb(), PixelAt(3, 3).ToArgb())
        Assert.Equal(Color.Black.ToArgb(), PixelAt(4, 3).ToArgb())
        Assert.Equal(1, Main.ID_BackupImagesMass)
    End Sub

    <Fact>
    Public Sub SendEditedPicture_ReportGainsIt()
        StartEditing(70, 30)
        ' Sending the edited picture makes it the last picture in the report, at its 70 by 30
        ' size.
        Click(Main, "BildToolStrip_Click")
        Assert.Equal(New Size(70, 30), Pictures(Report()).Last().Size)
    End Sub

    <Fact>
    Public Sub Settings_LimitChecksRefuse_ThenSaveRenewsTitleOfReport()
        Forms.FormSetting.Show()
        Dim refused As New List(Of String)
        ' Three refused pairs are tried: an empty minimum gives the empty-value error; a minimum
        ' of 0, and a minimum of 1.3 above a maximum of 1.25, both give the coefficient error.
        ' Each refusal shows one message.
        For Each limits In {({"", "1.25"}), ({"0", "1.25"}), ({"1.3", "1.25"})}
            Forms.FormSetting.TextBoxMinNorn.Text = limits(0)
            Forms.FormSetting.TextBoxMaxNorm.Text = limits(1)
            refused.AddRange(Answering(Sub() Click(Forms.FormSetting, "ButtonOk_Click"), DialogResult.OK))
        Next
        Assert.Equal({ScreenReport.My.Resources.MyStrings.Error_Coefficient_Empty, ScreenReport.My.Resources.MyStrings.Error_Coefficient, ScreenReport.My.Resources.MyStrings.Error_Coefficient}, refused)

        ' A valid pair with 0.4 below 1.3 is stored in the registry as text, and saving also
        ' rewrites the report's title page with the new title.
        Forms.FormSetting.TextBoxMinNorn.Text = "0.4"
        Forms.FormSetting.TextBoxMaxNorm.Text = "1.3"
        Forms.FormSetting.TextBoxTitle.Text = "Praxis Sonnenschein"
        Click(Forms.FormSetting, "ButtonOk_Click")
        Assert.Equal("0.4", My.Computer.Registry.GetValue(Key, "TextBoxMinNorn", Nothing))
        Assert.Contains("Praxis Sonnenschein", Texts(Report()))
    End Sub

    <Fact>
    Public Sub Shutdown_SavesSettings_ValuesAtTheirDefaultToo()
        ' The handler counts the saves and reads the serialized BadColorColor; "Red" must be
        ' written even when that value is still at its default.
        Dim saving = 0
        Dim written As Object = Nothing
        Dim handler As System.Configuration.SettingsSavingEventHandler = Sub(s, e)
                                                                             saving += 1
                                                                             written = ScreenReport.My.MySettings.Default.PropertyValues("BadColorColor").SerializedValue
                                                                             ' The runner's own user.config stays untouched.
                                                                             e.Cancel = True
                                                                         End Sub
        AddHandler ScreenReport.My.MySettings.Default.SettingsSaving, handler
        Try
            ' The program's end: the main form's message loop is over and the application raises Shutdown.
            CallOn(ScreenReport.My.MyProject.Application, "OnShutdown")
        Finally
            RemoveHandler ScreenReport.My.MySettings.Default.SettingsSaving, handler
        End Try
        Assert.Equal(1, saving)
        Assert.Equal("Red", written)
    End Sub

    <Fact>
    Public Sub Pdf_OfReport_HasTitlePageAndScreenshotPage()
        ' One screenshot after the title page gives a two-page PDF.
        Main.ExportImageToWord(New Bitmap(300, 200), "Notiz")
        Dim pdf = Path.Combine(Environment.CurrentDirectory, "Bericht.pdf")
        Assert.True(Forms.ConvertWordToPDF.SaveAsPDF(pdf))
        Assert.Equal(2, PdfSharp.Pdf.IO.PdfReader.Open(pdf, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
    End Sub

    <Fact>
    Public Sub CloseQuestion_NoDiscardsReport_YesSavesCopy()
        ' Answering No drops the temporary report file.
        Answering(Sub() Main.SaveFileOrNot("?"), DialogResult.No)
        Assert.False(File.Exists(Main.TempWordName))

        Fresh()
        Dim chosen = Path.Combine(Environment.CurrentDirectory, "Kopie.doc")
        ' Yes, then OK in the save dialog, writes the copy under the chosen name and removes the
        ' temporary file.
        AnsweringFile(chosen, Sub() Main.SaveFileOrNot("?"), DialogResult.Yes, DialogResult.OK)
        Assert.True(File.Exists(chosen))
        Assert.False(File.Exists(Main.TempWordName))

        ' Closing the program, Yes, then the save dialog cancelled: the program stays with its
        ' report, and the hotkeys stay on.
        Fresh()
        Main.Flag_PicturesEditMode = False
        Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
        ' The close handler is called directly with UserClosing. Yes, then Cancel in the save
        ' dialog, must set Cancel on the event and leave the report file and both monitoring
        ' timers as they were.
        Answering(Sub() CallOn(Main, "MainForm_Close", Nothing, closing), DialogResult.Yes, DialogResult.Cancel)
        Assert.True(closing.Cancel)
        Assert.True(File.Exists(Main.TempWordName))
        Assert.True(Main.TimerKeyboardMonitoring.Enabled)
        Assert.True(Main.TimerFormMonitoring.Enabled)
    End Sub

    <Fact>
    Public Sub MouseWheel_ScrollsTallPictureToTheBottomAndBackToTheTop()
        StartEditing(100, 3000)
        ' The picture box is made 3000 high inside the panel. PerformLayout brings the panel's
        ' scroll state up to date before its visibility is checked.
        Main.PictureBoxClippers.Size = New Size(100, 3000)
        Main.PanelPics.Visible = True
        Main.PerformLayout()
        Assert.True(Main.PanelPics.VerticalScroll.Visible)
        ' Each call is one wheel notch down (delta -120); 80 notches are enough to reach the
        ' bottom, where Value must equal Maximum exactly. Eighty notches up then return Value to
        ' 0.
        For i = 1 To 80
            CallOn(Main, "MyBase_MouseWheel", Nothing, New MouseEventArgs(MouseButtons.None, 0, 10, 10, -120))
        Next
        Assert.Equal(Main.PanelPics.VerticalScroll.Maximum, Main.PanelPics.VerticalScroll.Value)
        For i = 1 To 80
            CallOn(Main, "MyBase_MouseWheel", Nothing, New MouseEventArgs(MouseButtons.None, 0, 10, 10, 120))
        Next
        Assert.Equal(0, Main.PanelPics.VerticalScroll.Value)
    End Sub

End Class
