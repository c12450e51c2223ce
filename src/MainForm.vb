' Drives a small always-on-top toolbar that captures the screen and passes the images to
' ExportImageToWord for a report held in a temporary Word document. It also has an edit mode where
' a captured image is annotated before it is added. Two timers poll in the background: one watches
' the capture hotkeys through GetAsyncKeyState, and the other keeps focus, honours the
' CloseProgram and Goto_Start_Menu flags and reopens the start page. Captures are taken on
' one-shot timer ticks after the form has been hidden. StandartSizeMode and PicturesEditMode
' switch the menus and shared flags between the two modes, and an array of bitmap copies serves as
' the undo and redo history of edits.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Threading
Imports System.Globalization
Imports System.Windows.Forms

Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Public Class MainForm

	''' <summary>
	''' BackupImagesMass holds up to 101 bitmap copies (indexes 0 to 100) as the edit history, and
	''' ID_BackupImagesMass points at the current one; StandartSizeMode empties it. WorkModus is
	''' read from the registry once, when the form is created, with "TXT" as the default. In this
	''' form only the value "WORD" leads to any capture or export work.
	''' </summary>
	Public WordProcess As Object, BackupImagesMass(100) As Image, ID_BackupImagesMass As Integer = 0, Goto_Start_Menu = False, AppUpdate = True, WorkModus As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "WorkModus", "TXT")
	''' <summary>
	''' These start as Nothing until a patient is chosen. The name-and-date value goes into window
	''' titles and is the suggested file name in the save dialog.
	''' </summary>
	Public SelectedPatient_ID = Nothing, SelectedPatient_Name_LastName_Date = Nothing, SelectedPatient_Date = Nothing

	Public curveCollection As Collection = New Collection

	''' <summary>
	''' Alpha is the first argument of Color.FromArgb, so 255 is opaque and lower values let the
	''' image show through. RedPen, 5 pixels wide, draws the red shapes and the arrow line.
	''' </summary>
	Public BluePen As Pen = New Pen(Color.FromArgb(255, 0, 0, 255), 2)
	Public RedPen As Pen = New Pen(Color.FromArgb(200, 255, 0, 0), 5)
	Public GreenPen As Pen = New Pen(Color.FromArgb(130, 0, 128, 0), 15)
	Public GelbPen As Pen = New Pen(Color.FromArgb(100, 255, 255, 0), 20)
	''' <summary>
	''' BeforeImage and BeforeImageForRestore receive fresh copies of the edited image just before a
	''' change is made.
	''' </summary>
	Public BeforeImage, BeforeImageForRestore As Bitmap, point1, point2, StartPoint

	''' <summary>
	''' EXPORT is a relative folder, so ExportImageToLocal resolves it against the process's current
	''' directory. The flags record which of the two modes is active and are switched together by
	''' PicturesEditMode and StandartSizeMode.
	''' </summary>
	Public Dir_To_Export_Images As String = "EXPORT", Flag_PicturesEditMode = False, Flag_StandartSizeMode = False, Flag_SchereTool = False
	''' <summary>
	''' While TempWordName equals DefaultTempWordName, the report has no name chosen by the user,
	''' and SaveFileOrNot relies on this comparison. Setting CloseProgram makes the next
	''' TimerFormMonitoring tick close the form without any save prompt.
	''' </summary>
	Public SystemChek = False, CloseProgram = False, DefaultTempWordName As String = "C:\Users\Public\Documents\TempWord.doc", TempWordName As String, TempWordShow As String = "C:\Users\Public\Documents\Vorschau.doc"

	Public LightBluePen As Pen = New Pen(Brushes.LightBlue, 2), DarkBluePen As Pen = New Pen(Brushes.Blue, 3)

	''' <summary>
	''' These texts are read once, at construction, from the settings key; each missing value
	''' becomes a single space.
	''' </summary>
	Public Message_Header = My.Resources.MyStrings.Message_Header, eX, eY As Object, Message_Title_Name = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title_Name", " "), Message_Title_Datum = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title_Datum", " "), Message_Title = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title", " "), Message_Footer = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Footer", " "), Message_Adresse_Footer = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Adresse", " "), Message_Phone_Footer = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Phone", " ")

	''' <summary>
	''' Hotkey defaults: PrintScreen takes a full capture and F12 starts the cut tool. The two
	''' KeyboardMonitoring flags latch a held key so that one press triggers one action. PointX and
	''' PointY keep the drag start point for the drawing tools.
	''' </summary>
	Public SurceImage As Bitmap, BackupImage As Bitmap, PointX As Integer, PointY As Integer, PointX1 As Integer, PointY1 As Integer, RechtangelWidth As Integer, RechtangelHeight As Integer, KeyboardMonitoringControl As Boolean = False, KeyboardMonitoringControlShere As Boolean = False, ButtonPress As Keys = Keys.Snapshot, ButtonPressShere As Keys = Keys.F12, ButtonCutPictures As Keys = Keys.F6, Page As Integer = 0, WordApp

	''' <summary>
	''' Filled in by MainForm_Load from the registry, with 0.42 and 1.25 as defaults.
	''' </summary>
	Public GlobalMinFood, GlobalMaxFood

	''' <summary>
	''' GetAsyncKeyState returns a negative value while the key is held (high bit set). It returns 0
	''' when the key is up and was not pressed since the previous query.
	''' </summary>
	<DllImport("user32.dll")> Public Shared Function GetAsyncKeyState(ByVal vKey As Keys) As Short

	End Function

	''' <summary>
	''' Shows the text for one of a fixed set of codes; an unknown code shows nothing. AddMessage
	''' goes before or after the resource text depending on the code. Most codes use a system-modal
	''' MsgBox, which stays above other applications' windows, while the two save errors use a plain
	''' MessageBox.
	''' </summary>
	Public Sub MessageGenerator(code As String, AddMessage As String)

		Select Case code

			Case "Error Word"
				MsgBox(AddMessage + My.Resources.MyStrings.ErrorWord_MsgBox, MsgBoxStyle.SystemModal)

			Case "Error 1 page PDF"
				MsgBox(My.Resources.MyStrings.Error1pagePDF_MsgBox + AddMessage, MsgBoxStyle.SystemModal)

			Case "First Reg Dll"
				MsgBox(My.Resources.MyStrings.FirstRegDll_MsgBox, MsgBoxStyle.SystemModal)

			Case "Choose settings"
				MsgBox(My.Resources.MyStrings.ChooseSettings_MsgBox, MsgBoxStyle.SystemModal)

			Case "Folder is not created"
				MsgBox(AddMessage + " " + My.Resources.MyStrings.FolderIsNotCreated_MsgBox, MsgBoxStyle.SystemModal)

			Case "ex"
				MsgBox(AddMessage, MsgBoxStyle.SystemModal)

			Case "Cannot save folder"
				MessageBox.Show(My.Resources.MyStrings.CannotSaveFolder_MsgBox + "" + AddMessage)

			Case "Cannot save file"
				MessageBox.Show(My.Resources.MyStrings.CannotSaveFile_MsgBox + "" + AddMessage)

			Case "Action is completed"
				MsgBox(My.Resources.MyStrings.ActionIsCompleted_MsgBox, MsgBoxStyle.SystemModal)

			Case "Error PDF"
				MsgBox(My.Resources.MyStrings.ErrorPDF_MsgBox, MsgBoxStyle.SystemModal)

			Case "Error No Select"
				MsgBox(My.Resources.MyStrings.ErrorNoSelect_MsgBox, MsgBoxStyle.SystemModal)

			Case "Acces Close"
				MsgBox(My.Resources.MyStrings.AccesClose_MsgBox, MsgBoxStyle.SystemModal)

		End Select

	End Sub

	''' <summary>
	''' Asks for a target path and copies the temporary report there by having Word open
	''' TempWordName and SaveAs the chosen path. Returns that path on success and the string "False"
	''' when the user cancels or gives no name, so callers compare against "False" rather than a
	''' Boolean. TempWordName is not changed, so later captures still go to the temporary document.
	''' </summary>
	Public Function OlpenSaveDialog()

		PlayAudioFormGo()

		Dim savefilename = Nothing

		Dim dlg As New SaveFileDialog()
		dlg.FileName = SelectedPatient_Name_LastName_Date
		dlg.Filter = "Microsoft Word|*.doc"
		Dim result As DialogResult = dlg.ShowDialog()

		If result = DialogResult.OK Then
			' Here save the files

			Try
				savefilename = dlg.FileName
			Catch ex As Exception
				MessageGenerator("Cannot save file", ex.Message)
				Return "False"
			End Try

			If savefilename = Nothing Then
				MsgBox(My.Resources.MyStrings.DirectoryIsNotSelected_MsgBox, MsgBoxStyle.SystemModal)
				Return "False"
			End If


			' A Word instance is started for each save and quit in the Finally block, so a failure
			' in Open or SaveAs still closes it before the exception leaves the method.
			WordApp = New Word.Application
			Try
				Dim WordDokument As Word.Document = WordApp.Documents.Open(TempWordName)


				WordApp.Visible = False
				WordDokument.Activate()
				WordDokument.SaveAs(savefilename)
				WordDokument.Close(True)
				WordDokument = Nothing
			Finally
				WordApp.Quit(True)
			End Try

			WordApp = Nothing


			Return savefilename

		ElseIf result = DialogResult.Cancel Then

			Return "False"
			' Here process cancel button click
		Else
			Return "False"
		End If


		Return "False"

	End Function

	''' <summary>
	''' Copies a screen rectangle into a new bitmap and returns it. A width or height of 0 means the
	''' full primary screen in that direction. For example, MakeSkreen(0, 0, 0, 0) on a 1920 x 1080
	''' primary screen copies the area from (0, 0) into a 1920 x 1080 bitmap.
	''' </summary>
	Public Function MakeSkreen(ByVal Width As Integer, ByVal Height As Integer, ByVal StartPointX As Integer, ByVal StartPointY As Integer)

		PlayAudioClickPhoto()

		If Width = 0 Then
			Width = Screen.PrimaryScreen.Bounds.Width
		End If
		If Height = 0 Then
			Height = Screen.PrimaryScreen.Bounds.Height
		End If

		' называем графический объект, куда будем переносить скриншот
		Dim gr = Me.CreateGraphics

		' назначаем площадь переноса
		Dim bm As New Bitmap(Width, Height)

		' задаем метод копировния
		' в нашем случае мы копируем часть изображения с монитора
		gr.Dispose()
		gr = Graphics.FromImage(bm)

		' CopyFromScreen reads from screen coordinates StartPointX, StartPointY and writes to the
		' bitmap's top-left corner, so the bitmap holds exactly the requested rectangle.
		gr.CopyFromScreen(StartPointX, StartPointY, 0, 0, New Size(Width, Height))
		gr.Dispose()

		Return bm

	End Function

	''' <summary>
	''' Shows OkCopyToReport over the whole primary screen without blocking, after resetting its
	''' Ticks counter and starting its TimerClose. This form drops TopMost while the notice comes up
	''' and takes TopMost back at the end.
	''' </summary>
	Public Sub ShowDialogFulScreen()

		Me.TopMost = False

		OkCopyToReport.Ticks = 0
		OkCopyToReport.Width = Screen.PrimaryScreen.Bounds.Width
		OkCopyToReport.Height = Screen.PrimaryScreen.Bounds.Height
		OkCopyToReport.TopMost = True
		OkCopyToReport.TimerClose.Enabled = True

		OkCopyToReport.Show()

		OkCopyToReport.TopMost = False

		Me.TopMost = True

	End Sub

	''' <summary>
	''' Enters the cut tool: hides the toolbar, switches to edit mode and starts
	''' TimerClippersScreenShot, whose tick takes the capture once the form is hidden. The four
	''' shape tools are unchecked and unhighlighted. Undo stays disabled until a mouse press in the
	''' picture box saves an image.
	''' </summary>
	Public Sub ShereGo()

		Me.Visible = False

		PicturesEditMode()

		BackToolStrip.Enabled = False

		Me.MaximizeBox = True

		TimerClippersScreenShot.Enabled = True

		RedRectangleTool.Checked = False
		BlueCircleTool.Checked = False
		RedCirkleTool.Checked = False
		BlueRectangleTool.Checked = False

		BlueCircleTool.BackColor = Color.White
		RedRectangleTool.BackColor = Color.White
		BlueRectangleTool.BackColor = Color.White
		RedCirkleTool.BackColor = Color.White

	End Sub

	''' <summary>
	''' Switches the menu to edit mode: report-level items are hidden, and the image tools, undo,
	''' redo and cancel items are shown. With Flag_PicturesEditMode set, closing the form asks
	''' whether to discard the screenshot instead of closing.
	''' </summary>
	Public Sub PicturesEditMode()

		Me.Text = My.Resources.MyStrings.Screenshot_Bearbeiten_Text + " - (" & SelectedPatient_Name_LastName_Date & ")"

		Flag_PicturesEditMode = True
		Flag_StandartSizeMode = False

		ReportWordToPDF.Visible = False
		Flag_SchereTool = True

		StartPageToolStripMenuItem.Visible = False
		QuickShotToolStripMenuItem.Visible = False
		ExportEpikriseMenuItem.Visible = False
		ToolSetting.Visible = False
		VorschauToolStripMenuItem.Visible = False
		ForwardToolStripMenuItem.Visible = True

		BildToolStrip.Visible = True

		FilzstiftToolStripMenuItem.Visible = True

		BackToolStrip.Visible = True

		ToolCancel.Visible = True
		PictureBoxClippers.Visible = True
		FarbwechselTool.Visible = True


	End Sub

	''' <summary>
	''' Returns to the small toolbar: empties the edit history, swaps the menus back and sizes the
	''' form to the menu. Fonts are rebuilt at 9 points times FontCoeff, so with FontCoeff 1.2 they
	''' become 10.8 points.
	''' </summary>
	Public Sub StandartSizeMode()

		Me.Text = My.Resources.MyStrings.MainMenu_Text + " - (" & SelectedPatient_Name_LastName_Date & ")"

		' The history is replaced with a new 101-slot array and the index is reset, so undo cannot
		' reach images from an earlier edit.
		ID_BackupImagesMass = 0
		BackupImagesMass = Nothing
		BackupImagesMass = New Image(100) {}

		FarbwechselTool.Visible = False

		Flag_PicturesEditMode = False
		Flag_StandartSizeMode = True
		PictureBoxClippers.Height = 2
		PictureBoxClippers.Width = 2
		ExportEpikriseMenuItem.Visible = True
		QuickShotToolStripMenuItem.Visible = True
		ToolSetting.Visible = True
		ReportWordToPDF.Visible = True
		StartPageToolStripMenuItem.Visible = True
		VorschauToolStripMenuItem.Visible = True
		ForwardToolStripMenuItem.Visible = False

		BildToolStrip.Visible = False

		FilzstiftToolStripMenuItem.Visible = False

		BackToolStrip.Visible = False

		ToolCancel.Visible = False
		PictureBoxClippers.Visible = False

		Me.WindowState = FormWindowState.Normal
		Me.MaximizeBox = False

		Dim MyFont As Font = MyToolMenu.Font
		MyToolMenu.Font = New Font(MyFont.Name, 9 * FontCoeff, FontStyle.Regular)
		MyFont = Label1.Font
		Label1.Font = New Font(MyFont.Name, 9 * FontCoeff, FontStyle.Regular)
		Me.Refresh()

		Me.Width = 1024

		' The window is the menu plus a margin, placed at the right edge 50 pixels above the
		' bottom of the primary screen. Example: a 600 x 30 menu on a 1920 x 1080 screen gives a
		' 620 x 70 form at (1300, 960).
		Dim Fenster_Hohe = 40 + MyToolMenu.Height
		Dim Fenster_Breite = 20 + MyToolMenu.Width
		Me.Height = Fenster_Hohe
		Me.Width = Fenster_Breite

		Me.SetDesktopLocation(Screen.PrimaryScreen.Bounds.Width - Me.Width, Screen.PrimaryScreen.Bounds.Height - (Me.Height + 50))


	End Sub

	''' <summary>
	''' Force-ends Word processes under several image names, each with /t so their child processes
	''' end too. It then runs an empty loop of 500,000,000 steps before returning. Callers try to
	''' delete the temporary document right after this call.
	''' </summary>
	Public Sub KillWordTask()

		Shell("taskkill /im WINWORD.exe /t /f", AppWinStyle.MinimizedFocus)
		Shell("taskkill /im winword.exe /t /f", AppWinStyle.MinimizedFocus)
		Shell("taskkill /im Microsoft Word.exe /t /f", AppWinStyle.MinimizedFocus)
		Shell("taskkill /im Microsoft Word (32 Bit) /t /f", AppWinStyle.MinimizedFocus)
		Shell("taskkill /im Microsoft Word (64 Bit) /t /f", AppWinStyle.MinimizedFocus)

		Dim i As Integer
		For i = 1 To 500000000
		Next

	End Sub

	''' <summary>
	''' Returns True only when the file exists and can be renamed to a temporary name and back. Any
	''' exception, such as the file being held open, gives False. The capture and preview commands
	''' use False to refuse with the access message.
	''' </summary>
	Public Function CheckFileProcess(LocalString)

		Dim FileName4 As String = My.Computer.FileSystem.GetName(LocalString)

		Try
			If System.IO.File.Exists(LocalString) = True Then

				My.Computer.FileSystem.RenameFile(LocalString, FileName4 + "§&&§&OberonReportTempFile§&§&§&")
				My.Computer.FileSystem.RenameFile(LocalString & "§&&§&OberonReportTempFile§&§&§&", FileName4)
				Return True
			End If

			Return False
		Catch ex As Exception
			Return False
		End Try

	End Function

	''' <summary>
	''' Installs the bundled DLLs when the registry marker is missing, when the main DLL is absent
	''' from the Windows folder, or when startmod is 1. The files are written from resources, and
	''' the first one is registered with regsvr32 through WScript.Shell. The third argument, True,
	''' waits for regsvr32 to finish, and only then is the marker set to "OK".
	''' </summary>
	Public Sub ibReg(Optional startmod = Nothing)

		If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "IBProvider", Nothing) = Nothing Or System.IO.File.Exists("C:\Windows\_IBProvider_v3_vc10_i.dll") = False Or startmod = 1 Then

			PlayAudioPung()
			MessageGenerator("First Reg Dll", "")

			File.WriteAllBytes("C:\Windows\_IBProvider_v3_vc10_i.dll", My.Resources._IBProvider_v3_vc10_i)
			File.WriteAllBytes("C:\Windows\_IBProvider_v3_vc10_lite_i.dll", My.Resources._IBProvider_v3_vc10_lite_i)
			File.WriteAllBytes("C:\Windows\msvcp100.dll", My.Resources.msvcp100)
			File.WriteAllBytes("C:\Windows\msvcr100.dll", My.Resources.msvcr100)

			CreateObject("WScript.Shell").Run("cmd /c regsvr32 C:\Windows\_IBProvider_v3_vc10_i.dll", 1, True)
			My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "IBProvider", "OK")

		End If

	End Sub

	''' <summary>
	''' Returns the temporary report's file name without its last four characters. It walks back
	''' from index Len - 5, prepends each character and stops early at a backslash. For "Report.doc"
	''' (length 10) the walk starts at index 5, "t", and yields "Report".
	''' </summary>
	Public Function GetFileName()

		Dim FileName = ""
		Dim FileName4 As String = My.Computer.FileSystem.GetName(TempWordName)

		For simv = Len(FileName4) - 5 To 0 Step -1

			If FileName4(simv) = "\" Then
				simv = 0
			Else
				FileName = FileName4(simv) + FileName
			End If

		Next

		Return FileName

	End Function

	''' <summary>
	''' Compares the key computed from FormSecureValidVersion's serial number with the KEY value in
	''' the registry. On a mismatch, the toolbar is hidden while that dialog is shown modally, then
	''' shown again. The check runs at load and on mouse moves over the form and its menu.
	''' </summary>
	Public Sub ChekKey()

		If FormSecureValidVersion.CreateKey(FormSecureValidVersion.CreateSerialNumber()) <> My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "KEY", "") Then
			Me.Visible = False
			FormSecureValidVersion.ShowDialog()
			Me.Visible = True
		End If

	End Sub

	Private Sub MainForm_MouseMove(sender As Object, e As EventArgs) Handles MyBase.MouseMove

		ChekKey()

	End Sub

	''' <summary>
	''' Each sound helper plays only when the SoundOn registry value is the string "True", and a
	''' missing value counts as "True". Background mode returns at once, so the sound does not delay
	''' the caller.
	''' </summary>
	Public Sub PlayAudioPung()

		If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "SoundOn", "True") = "True" Then
			My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
		End If

	End Sub

	Public Sub PlayAudioFormGo()

		If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "SoundOn", "True") = "True" Then
			My.Computer.Audio.Play(My.Resources.FormGo, AudioPlayMode.Background)
		End If

	End Sub

	Public Sub PlayAudioPungSend()

		If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "SoundOn", "True") = "True" Then
			My.Computer.Audio.Play(My.Resources.PungSend, AudioPlayMode.Background)
		End If

	End Sub

	Public Sub PlayAudioClickPhoto()

		If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "SoundOn", "True") = "True" Then
			My.Computer.Audio.Play(My.Resources.ClickPhoto, AudioPlayMode.Background)
		End If

	End Sub


	''' <summary>
	''' FontCoeff stays 1 until MainForm_Load replaces it with the size setting. FormPositionX and
	''' FormPositionY are set on a mouse press in the picture box.
	''' </summary>
	Public Shadows FormPositionX = 0, FormPositionY = 0, CompanyLogo = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "CompanyLogo", ""), FontCoeff = 1

	''' <summary>
	''' The UI culture must be set before InitializeComponent, because that call loads the localized
	''' control texts. A language setting that matches neither the en-GB nor the de-DE native name
	''' leaves the thread cultures unchanged.
	''' </summary>
	Public Sub New()

		If My.Settings.Language = CultureInfo.GetCultureInfo("en-GB").NativeName Then
			Thread.CurrentThread.CurrentUICulture = CultureInfo.GetCultureInfo("en-GB")
			Thread.CurrentThread.CurrentCulture = CultureInfo.GetCultureInfo("en-GB")
		End If
		If My.Settings.Language = CultureInfo.GetCultureInfo("de-DE").NativeName Then
			Thread.CurrentThread.CurrentUICulture = CultureInfo.GetCultureInfo("de-DE")
			Thread.CurrentThread.CurrentCulture = CultureInfo.GetCultureInfo("de-DE")
		End If

		InitializeComponent()

		AddHandler PictureBoxClippers.MouseUp, AddressOf PictureBoxClippers_MouseUp

	End Sub

	''' <summary>
	''' Tells the user the program will close, opens StartLocation through explorer and starts
	''' TimerSlowClose, whose tick calls Close. That close then runs through MainForm_Close like any
	''' other. Always returns True.
	''' </summary>
	Public Function StartUpdate(ByVal StartLocation)

		MsgBox(My.Resources.MyStrings.ProgramWillBeClosed, MsgBoxStyle.OkOnly)
		Shell("explorer " & StartLocation, AppWinStyle.MinimizedFocus)

		TimerSlowClose.Enabled = True
		Return True

	End Function

	''' <summary>
	''' Startup order: size factor, key check, temporary document, DLL setup, leftover cleanup,
	''' settings, Word page and start page, then the timers and the small toolbar. The form stays
	''' hidden until the start page dialog returns.
	''' </summary>
	Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

		' FontCoeff is a percentage divided by 100. With automatic sizing on a 1366-pixel-wide
		' screen, SizeConf gives 120, so FontCoeff is 1.2; otherwise the stored Size, default
		' "100", gives 1.
		If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "AutoSizeSettings", False) = True Then
			FontCoeff = SizeConf() / 100
		Else
			FontCoeff = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Size", "100") / 100
		End If

		Me.Visible = False

		ChekKey()

		TempWordName = DefaultTempWordName

		ibReg()

		' A leftover temporary document is removed so each run starts a new report. If the delete
		' fails, the code waits 500 ms, ends Word and deletes again; this second delete is outside
		' the Try.
		Try
			If System.IO.File.Exists(TempWordName) = True Then
				My.Computer.FileSystem.DeleteFile(TempWordName)
			End If
		Catch ex As Exception
			System.Threading.Thread.Sleep(500)
			KillWordTask()
			My.Computer.FileSystem.DeleteFile(TempWordName)
		End Try

		GlobalMinFood = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMinNorn", 0.42)
		GlobalMaxFood = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMaxNorn", 1.25)

		MyToolMenu.Location = New Point(0, 0)

		' A missing WorkModus value means no settings have been saved yet, so the settings dialog
		' is forced before first use.
		If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "WorkModus", Nothing) = Nothing Then
			PlayAudioPung()
			MessageGenerator("Choose settings", "")
			FormSetting.ShowDialog()
		End If

		BildToolStrip.Visible = False
		ToolCancel.Visible = False

		' Uses the WorkModus value read when the form was created. Only "WORD" creates a new main
		' Word page here, and its errors are shown rather than thrown.
		Select Case WorkModus

			Case "WORD"

				Try
					CreateMainWordPage("NEW", 0)
				Catch ex As Exception
					MessageGenerator("Error Word", ex.Message)
				End Try


		End Select

		' The start page is modal, so the timers start and the toolbar appears only after it
		' closes.
		StartPage.ShowDialog()

		TimerKeyboardMonitoring.Enabled = True
		TimerFormMonitoring.Enabled = True

		Me.Visible = True

		Me.TopMost = True
		SystemChek = True

		StandartSizeMode()

	End Sub

	''' <summary>
	''' Reapplies the given culture's localized resources to each direct child control of the form.
	''' Nested controls and the form's own text are untouched, since Controls lists only top-level
	''' children.
	''' </summary>
	Private Sub ChangeLanguage(ByVal lang As String)
		Dim c As Control
		Dim resources As System.ComponentModel.ComponentResourceManager = _
			 New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		For Each c In Controls
			resources.ApplyResources(c, c.Name, New System.Globalization. _
				  CultureInfo(lang))
		Next c

	End Sub

	''' <summary>
	''' Returns "Cancel" only when the user cancels, in the question or in the save dialog; every
	''' other path returns Nothing. If the report already has its own name, the user is only told
	''' where it is and nothing is asked.
	''' </summary>
	Public Function SaveFileOrNot(ByVal AskMessage)

		Select Case WorkModus

			Case "WORD"

				If TempWordName <> DefaultTempWordName Then

					PlayAudioPung()
					MessageBox.Show(My.Resources.MyStrings.BoxSave_MessageBox + vbNewLine + TempWordName + vbNewLine, System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName), MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Select

				End If


				Try
					PlayAudioPung()
					Dim result As DialogResult = MessageBox.Show(AskMessage, My.Resources.MyStrings.BoxSave_BerichtSpeichern_MessageBox, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
					' Determine action based on the result.
					If (result = DialogResult.Cancel) Then
						' User pressed Cancel button.
						Return "Cancel"

					ElseIf (result = DialogResult.No) Then
						' User pressed No button.

						Try
							' On No, the temporary document is opened and saved onto itself, then
							' deleted along with C:\TempWordLook.doc. Errors in each step are
							' ignored.
							WordApp = New Word.Application
							Dim WordDokument As Word.Document = WordApp.Documents.Open(TempWordName)


							WordApp.Visible = False
							WordDokument.Activate()
							WordDokument.SaveAs(TempWordName)
							WordDokument.Close(True)
							WordDokument = Nothing
							WordApp.Quit(True)

							WordApp = Nothing
						Catch ex As Exception
						End Try

						If TempWordName <> DefaultTempWordName Then
							Exit Select
						End If


						Try
							If System.IO.File.Exists(TempWordName) = True Then
								System.IO.File.Delete(TempWordName)
							End If
						Catch ex As Exception
						End Try

						Try
							If System.IO.File.Exists("C:\TempWordLook.doc") = True Then
								System.IO.File.Delete("C:\TempWordLook.doc")
							End If
						Catch ex As Exception
						End Try

					ElseIf (result = DialogResult.Yes) Then
						' User pressed Yes button. Cancelling the save dialog cancels the close too.
						If OlpenSaveDialog() = "False" Then
							Return "Cancel"
						End If

						' After the copy is saved to the chosen path, the temporary document is
						' saved again and then deleted along with C:\TempWordLook.doc. Errors in
						' each step are ignored.
						Try
							WordApp = New Word.Application
							Dim WordDokument As Word.Document = WordApp.Documents.Open(TempWordName)


							WordApp.Visible = False
							WordDokument.Activate()
							WordDokument.SaveAs(TempWordName)
							WordDokument.Close(True)
							WordDokument = Nothing
							WordApp.Quit(True)

							WordApp = Nothing
						Catch ex As Exception
						End Try

						Try
							If System.IO.File.Exists(TempWordName) = True Then
								System.IO.File.Delete(TempWordName)
							End If
						Catch ex As Exception
						End Try

						Try
							If System.IO.File.Exists("C:\TempWordLook.doc") = True Then
								System.IO.File.Delete("C:\TempWordLook.doc")
							End If
						Catch ex As Exception
						End Try

					End If

				Catch ex As Exception
				End Try

		End Select

	End Function

	''' <summary>
	''' Has three paths. If CloseProgram is set, the form closes at once after both timers stop. In
	''' edit mode the close is always cancelled, and Yes only leaves edit mode. Otherwise
	''' SaveFileOrNot decides, and only a "Cancel" answer keeps the form open.
	''' </summary>
	Private Sub MainForm_Close(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


		If CloseProgram = True Then

			TimerKeyboardMonitoring.Enabled = False
			TimerFormMonitoring.Enabled = False
			Exit Sub
		End If

		If Flag_PicturesEditMode = True Then

			PlayAudioPung()
			Dim result As DialogResult = MessageBox.Show(My.Resources.MyStrings.ScreenshotVerwerfen_MessageBox, System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
			If (result = DialogResult.Yes) Then
				Call StandartSizeMode()
				e.Cancel = True
				Exit Sub
			ElseIf (result = DialogResult.No) Then
				e.Cancel = True
				Exit Sub
			End If
		Else
			' check is last file save
			If SaveFileOrNot(My.Resources.MyStrings.SaveFileOrNot0_MessageBox + vbNewLine + My.Resources.MyStrings.SaveFileOrNot1_MessageBox + vbNewLine + My.Resources.MyStrings.SaveFileOrNot2_MessageBox + vbNewLine + My.Resources.MyStrings.SaveFileOrNot3_MessageBox) = "Cancel" Then
				e.Cancel = True
				' The form stays open, so the hotkeys and form checks stay on.
				Exit Sub
			End If

			TimerKeyboardMonitoring.Enabled = False
			TimerFormMonitoring.Enabled = False

		End If
	End Sub

	''' <summary>
	''' With no button held, each move stores the cursor as PointX, PointY, so the spot where the
	''' left button goes down becomes the anchor. While the button is held, the first checked tool
	''' in the order below draws a preview from the anchor to the cursor directly on the control.
	''' This does not change the control's Image, and the Refresh before drawing wipes the previous
	''' preview. The last position is kept in eX and eY.
	''' </summary>
	Private Sub PictureBoxClippers_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxClippers.MouseMove

		If e.Button = Windows.Forms.MouseButtons.Left Then

			' 1 –----------------------------------------- BlueRectangleTool
			If BlueRectangleTool.Checked Then

				' запоминаем расположение по х нашего курсора
				PointX1 = e.X
				PointY1 = e.Y

				Me.Cursor = Cursors.PanSE

				PictureBoxClippers.Refresh()

				' рисуем квадрат
				Using g = PictureBoxClippers.CreateGraphics
					' The blue outlines start 1 pixel up and left and are 2 pixels larger than the
					' dragged area. Anchor (10, 10) and cursor (50, 30) give a rectangle at (9, 9)
					' sized 42 x 22, where the red tools would use (10, 10) sized 40 x 20.
					g.DrawRectangle(DarkBluePen, PointX - 1, PointY - 1, e.X + 2 - PointX, e.Y + 2 - PointY)
				End Using

				eX = e.X
				eY = e.Y

				Exit Sub
			End If
			' 2 –-------------------------------------------- RedRectangleTool
			If RedRectangleTool.Checked Then

				PictureBoxClippers.Refresh()


				' запоминаем расположение по х нашего курсора
				PointX1 = e.X
				PointY1 = e.Y

				Me.Cursor = Cursors.PanSE

				PictureBoxClippers.Refresh()

				' рисуем квадрат
				Using g = PictureBoxClippers.CreateGraphics
					g.DrawRectangle(RedPen, PointX, PointY, e.X - PointX, e.Y - PointY)
				End Using

				eX = e.X
				eY = e.Y

				Exit Sub
			End If
			' 3 –-------------------------------------------- BlueCircleTool
			If BlueCircleTool.Checked Then

				PictureBoxClippers.Refresh()


				' запоминаем расположение по х нашего курсора
				PointX1 = e.X
				PointY1 = e.Y

				Me.Cursor = Cursors.PanSE

				PictureBoxClippers.Refresh()

				' рисуем овал
				Using g = PictureBoxClippers.CreateGraphics
					g.DrawEllipse(DarkBluePen, PointX - 1, PointY - 1, e.X + 2 - PointX, e.Y + 2 - PointY)
				End Using

				eX = e.X
				eY = e.Y

				Exit Sub
			End If
			' 4 –----------------------------------------- RedCirkleTool 
			If RedCirkleTool.Checked Then

				PictureBoxClippers.Refresh()


				' запоминаем расположение по х нашего курсора
				PointX1 = e.X
				PointY1 = e.Y

				Me.Cursor = Cursors.PanSE

				PictureBoxClippers.Refresh()

				' рисуем овал
				Using g = PictureBoxClippers.CreateGraphics
					g.DrawEllipse(RedPen, PointX, PointY, e.X - PointX, e.Y - PointY)
				End Using

				eX = e.X
				eY = e.Y

				Exit Sub
			End If
			' 5 –----------------------------------------- ArrowToolStripMenuItem 
			If ArrowToolStripMenuItem.Checked Then

				PictureBoxClippers.Refresh()

				' запоминаем расположение по х нашего курсора
				PointX1 = e.X
				PointY1 = e.Y

				PictureBoxClippers.Refresh()

				Using g = PictureBoxClippers.CreateGraphics
					g.DrawLine(RedPen, PointX, PointY, e.X, e.Y)
				End Using

				eX = e.X
				eY = e.Y

				Exit Sub
			End If
			' 6 •_----------------------------------------- GelbStiftToolStripMenuItem
			If GelbStiftToolStripMenuItem.Checked Then

				' The marker has no preview to wipe, so no Refresh is called and segments
				' accumulate. Each move adds the point to curveCollectionXY and draws a segment
				' from the previous point. OldX or OldY at -1 means there is no previous point, so
				' the first segment runs from the cursor to itself.
				Me.Cursor = Cursors.Cross

				Dim p As New Point(e.X, e.Y)

				' Add the current point to the curve collection.
				curveCollectionXY.Add(p)


				Dim Points(1) As Point

				If OldX = -1 Or OldY = -1 Then
					OldX = e.X
					OldY = e.Y
				End If


				Points(0) = New Point(OldX, OldY)
				Points(1) = New Point(e.X, e.Y)

				OldX = e.X
				OldY = e.Y

				Using g = PictureBoxClippers.CreateGraphics
					g.DrawCurve(YellowPen, Points)
				End Using

				Exit Sub
			End If

		Else
			PointX = e.X
			PointY = e.Y
		End If

	End Sub

	''' <summary>
	''' One-shot tick started by ToolQuickShot_Click after the toolbar is hidden. In "WORD" mode a
	''' full-screen capture goes to ExportImageToWord: True shows the copy notice, and False sounds
	''' an error and shows the access message. In other modes FlagFile stays True and the toolbar
	''' simply reappears.
	''' </summary>
	Private Sub TimerFullScreenShot_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerFullScreenShot.Tick

		Dim FlagFile As Boolean = True

		Select Case WorkModus

			Case "WORD"

				FlagFile = ExportImageToWord(MakeSkreen(0, 0, 0, 0), " ")

				If FlagFile = False Then

					TimerFullScreenShot.Enabled = False
					PlayAudioPung()

				Else
					ShowDialogFulScreen()
				End If

		End Select


		Me.Visible = True

		TimerFullScreenShot.Enabled = False

		If FlagFile = False Then
			My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
			MessageGenerator("Acces Close", "")
		End If


	End Sub

	''' <summary>
	''' Saves the bitmap as a PNG under Dir_To_Export_Images, named "Image N, Date -
	''' day.month.year.png" with the first free N; colons and slashes become dots. It returns True
	''' in every case; a failure only shows a message and stops TimerFullScreenShot.
	''' </summary>
	Public Function ExportImageToLocal(ByVal SomeImage As Bitmap)

		' convert time to Name export part
		Dim TimeToName = "Date - " & System.DateTime.Today.Day & "." & Date.Today.Month & "." & Date.Today.Year
		Dim MinID As Integer = 1
		Dim LocalDir = Dir_To_Export_Images + "\Image " & MinID & ", " + TimeToName + ".png"
		LocalDir = Replace(LocalDir, ":", ".")
		LocalDir = Replace(LocalDir, "/", ".")

		' The loop rebuilds the name with the current MinID and then increments it, which takes
		' one extra pass but still picks the first free number. With Image 1 and Image 2 present:
		' 1 exists, so rebuild 1 and MinID becomes 2; 1 exists, so rebuild 2 and MinID becomes 3;
		' 2 exists, so rebuild 3 and MinID becomes 4; 3 is free and is used.
		While Chek_File(LocalDir) = True

			LocalDir = Dir_To_Export_Images + "\Image " & MinID & ", " + TimeToName + ".png"
			LocalDir = Replace(LocalDir, ":", ".")
			LocalDir = Replace(LocalDir, "/", ".")
			MinID += 1

		End While

		'bild saven
		Try
			If IO.Directory.Exists(Dir_To_Export_Images) = False Then
				' директория не существует, давайте её создадим
				IO.Directory.CreateDirectory(Dir_To_Export_Images)
			End If
			SomeImage.Save(LocalDir)

		Catch ex As Exception
			TimerFullScreenShot.Enabled = False
			PlayAudioPung()
			MessageGenerator("Folder is not created", ex.Message)
		End Try

		TimeToName = Nothing
		LocalDir = Nothing

		Return True
	End Function

	''' <summary>
	''' Gives the same result as File.Exists for the given path.
	''' </summary>
	Public Function Chek_File(ByVal Name_Dir_File)

		If System.IO.File.Exists(Name_Dir_File) = True Then
			Return True

		Else
			Return False

		End If

	End Function

	''' <summary>
	''' One-shot tick started by ShereGo once the toolbar is hidden. The full-screen capture is
	''' shown in FormScreen's picture box, which is sized to the capture, and FormScreen is placed
	''' at (0, 0) and sized to the primary screen. SurceImage is a separate copy, so drawing on the
	''' displayed image leaves it unchanged.
	''' </summary>
	Private Sub TimerClippersScreenShot_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerClippersScreenShot.Tick


		BackupImage = MakeSkreen(0, 0, 0, 0)
		SurceImage = New Bitmap(BackupImage)

		FormScreen.Visible = True

		FormScreen.PictureBoxClippers.Height = BackupImage.Height
		FormScreen.PictureBoxClippers.Width = BackupImage.Width

		FormScreen.PictureBoxClippers.Image = BackupImage


		FormScreen.SetDesktopLocation(0, 0)
		FormScreen.PictureBoxClippers.Visible = True
		FormScreen.Height = Screen.PrimaryScreen.Bounds.Height
		FormScreen.Width = Screen.PrimaryScreen.Bounds.Width

		PlayAudioFormGo()

		TimerClippersScreenShot.Enabled = False

	End Sub

	''' <summary>
	''' Polls both hotkeys on each tick. A key fires only on a tick where it reads as held while its
	''' latch is False. The latch is cleared only when the key reads 0, so holding the key down
	''' fires once. A reading that is neither 0 nor negative leaves the latch as it is.
	''' </summary>
	Private Sub TimerKeyboardMonitoring_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerKeyboardMonitoring.Tick


		If GetAsyncKeyState(ButtonPress) = 0 Then
			KeyboardMonitoringControl = False
		Else
			If GetAsyncKeyState(ButtonPress) < 0 And KeyboardMonitoringControl = False Then

				KeyboardMonitoringControl = True

				Select Case WorkModus

					Case "WORD"

						ExportImageToWord(MakeSkreen(0, 0, 0, 0), " ")

						ShowDialogFulScreen()

				End Select

			End If
		End If

		If GetAsyncKeyState(ButtonPressShere) = 0 Then
			KeyboardMonitoringControlShere = False
		Else
			If GetAsyncKeyState(ButtonPressShere) < 0 And KeyboardMonitoringControlShere = False Then

				KeyboardMonitoringControlShere = True
				Select Case WorkModus

					Case "WORD"
						ShereGo()

				End Select

			End If
		End If

	End Sub

	''' <summary>
	''' Refuses with the access message when the temporary report cannot be renamed. Otherwise it
	''' hides the toolbar and leaves the capture to TimerFullScreenShot's next tick, which shows the
	''' toolbar again.
	''' </summary>
	Private Sub ToolQuickShot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolQuickShot.Click

		If CheckFileProcess(TempWordName) = False Then
			My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
			MessageGenerator("Acces Close", "")
		Else
			Me.Visible = False
			TimerFullScreenShot.Enabled = True
		End If


	End Sub

	Private Sub ToolClippers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolClippers.Click

		ShereGo()

	End Sub

	Private Sub ToolCancel_Click(sender As System.Object, e As System.EventArgs) Handles ToolCancel.Click

		FormScreen.Close()
		StandartSizeMode()
		PlayAudioFormGo()

	End Sub

	''' <summary>
	''' TopMost is dropped so the modal settings dialog can come to the front; it is not restored in
	''' this handler.
	''' </summary>
	Private Sub ToolSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolSetting.Click

		PlayAudioFormGo()


		Me.TopMost = False
		FormSetting.ShowDialog()
		FormSetting.Focus()

	End Sub

	''' <summary>
	''' OldX and OldY hold the marker's previous point, with -1 for none, and curveCollectionXY
	''' collects every marker point. YellowPen is 20 pixels wide with alpha 100, so the image shows
	''' through the stroke.
	''' </summary>
	Public OldX = -1, OldY = -1, curveCollectionXY As Collection = New Collection, YellowPen As Pen = New Pen(Color.FromArgb(100, 255, 255, 0), 20)

	Private Sub PictureBoxClippers_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxClippers.MouseLeave

		Me.Cursor = Cursors.Arrow

	End Sub

	''' <summary>
	''' Stores the mouse's screen position shifted 7 pixels left and 85 pixels up: a press at (500,
	''' 400) gives (493, 315).
	''' </summary>
	Private Sub PictureBoxClippers_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxClippers.MouseDown

		FormPositionX = System.Windows.Forms.Control.MousePosition.X - 7
		FormPositionY = System.Windows.Forms.Control.MousePosition.Y - 85

	End Sub

	''' <summary>
	''' Replaces each of a fixed set of letters with the letter paired with it, one Replace per pair
	''' from the innermost call outwards. So "Цд" becomes "Öä", and both "Я" and "я" become "ß". Any
	''' exception returns an empty string.
	''' </summary>
	Public Function Chek_String(ByVal String_For_Chek) As String

		Try

			Return Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(String_For_Chek, "Ц", "Ö"), "Д", "Ä"), "Я", "ß"), "Ь", "Ü"), "ц", "ö"), "д", "ä"), "я", "ß"), "ь", "ü"), "Б", "Á"), "И", "Č"), "П", "Ď"), "Й", "É"), "М", "Ě"), "Н", "Í"), "Т", "Ň"), "У", "Ó"), "Ш", "Ř"), "Љ", "Š"), "Ќ", "Ť"), "Ъ", "Ú"), "Щ", "Ů"), "Э", "Ý"), "Ћ", "Ž"), "б", "á"), "и", "č"), "п", "ď"), "й", "é"), "м", "ě"), "н", "í"), "т", "ň"), "у", "ó"), "ш", "ř"), "љ", "š"), "ќ", "ť"), "ъ", "ú"), "щ", "ů"), "э", "ý"), "ћ", "ž")

		Catch ex As Exception
			Return ""
		End Try

	End Function

	''' <summary>
	''' Shows the given message with Yes, No and Cancel. Cancel, or cancelling the save dialog after
	''' Yes, returns False. Yes returns True after the copy is saved. No deletes the temporary
	''' document, ending Word and retrying once if the delete fails, then creates a new main Word
	''' page and returns True.
	''' </summary>
	Public Function RefreshData(ByVal message, ByVal title, ByVal DeleteMod)

		PlayAudioPung()
		Dim result As DialogResult = MessageBox.Show(message, title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

		If result = DialogResult.Cancel Then
			' User pressed Cancel button.
			Return False

		ElseIf result = DialogResult.Yes Then
			' User pressed Yes button.

			If OlpenSaveDialog() = "False" Then
				Return False
			Else
				Return True
			End If

		ElseIf result = DialogResult.No Then
			' User pressed No button.

			Try
				If System.IO.File.Exists(TempWordName) = True Then
					System.IO.File.Delete(TempWordName)
				End If
			Catch ex As Exception
				KillWordTask()
				If System.IO.File.Exists(TempWordName) = True Then
					System.IO.File.Delete(TempWordName)
				End If
			End Try

			Try
				CreateMainWordPage("NEW", 0)
			Catch ex As Exception
				MessageGenerator("Error Word", ex.Message)
			End Try


			Return True
		Else
			Return True
		End If

	End Function

	''' <summary>
	''' In "WORD" mode, opens the temporary report through explorer, so it appears in the
	''' application registered for .doc files. Shell's return value, the started process's ID, is
	''' kept in WordProcess.
	''' </summary>
	Public Sub Vorschau()


		Select Case WorkModus

			Case "WORD"

				Try
					WordProcess = Shell("explorer " & TempWordName, AppWinStyle.MinimizedFocus)
				Catch ex As Exception
					My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
					MessageGenerator("Acces Close", "")

				End Try
		End Select

	End Sub

	''' <summary>
	''' Makes the blue rectangle the only checked drawing tool and the only one highlighted in light
	''' blue.
	''' </summary>
	Private Sub BlueRectangleTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BlueRectangleTool.Click

		ArrowToolStripMenuItem.Checked = False

		RedRectangleTool.Checked = False
		BlueCircleTool.Checked = False
		RedCirkleTool.Checked = False

		BlueRectangleTool.Checked = True

		GelbStiftToolStripMenuItem.Checked = False

		BlueCircleTool.BackColor = Color.White
		RedRectangleTool.BackColor = Color.White
		BlueRectangleTool.BackColor = Color.White
		RedCirkleTool.BackColor = Color.White

		BlueRectangleTool.BackColor = Color.LightBlue
		ArrowToolStripMenuItem.BackColor = Color.White
		GelbStiftToolStripMenuItem.BackColor = Color.White

	End Sub

	''' <summary>
	''' One-shot: the timer disables itself before Close, so a cancelled close does not bring a
	''' second tick. The close still runs through MainForm_Close and its prompts.
	''' </summary>
	Private Sub TimerSlowClose_Tick(sender As System.Object, e As System.EventArgs) Handles TimerSlowClose.Tick

		TimerSlowClose.Enabled = False
		Me.Close()


	End Sub

	Private Sub ReportWordToPDF_Click(sender As System.Object, e As System.EventArgs) Handles ReportWordToPDF.Click

		ConvertWordToPDF.ShowDialog()

	End Sub

	Private Sub GelbStiftToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GelbStiftToolStripMenuItem.Click

		ArrowToolStripMenuItem.Checked = False

		BlueRectangleTool.Checked = False
		BlueCircleTool.Checked = False
		RedCirkleTool.Checked = False
		RedRectangleTool.Checked = False

		GelbStiftToolStripMenuItem.Checked = True

		BlueCircleTool.BackColor = Color.White
		BlueRectangleTool.BackColor = Color.White
		RedCirkleTool.BackColor = Color.White
		RedRectangleTool.BackColor = Color.White
		ArrowToolStripMenuItem.BackColor = Color.White
		GelbStiftToolStripMenuItem.BackColor = Color.LightBlue

	End Sub

	Private Sub RedRectangleTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RedRectangleTool.Click

		ArrowToolStripMenuItem.Checked = False

		BlueRectangleTool.Checked = False
		BlueCircleTool.Checked = False
		RedCirkleTool.Checked = False

		RedRectangleTool.Checked = True

		BlueCircleTool.BackColor = Color.White
		RedRectangleTool.BackColor = Color.White
		BlueRectangleTool.BackColor = Color.White
		RedCirkleTool.BackColor = Color.White

		RedRectangleTool.BackColor = Color.LightBlue
		ArrowToolStripMenuItem.BackColor = Color.White

	End Sub

	Private Sub BlueCircleTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BlueCircleTool.Click

		ArrowToolStripMenuItem.Checked = False

		BlueRectangleTool.Checked = False
		RedRectangleTool.Checked = False
		RedCirkleTool.Checked = False

		BlueCircleTool.Checked = True

		GelbStiftToolStripMenuItem.Checked = False

		BlueCircleTool.BackColor = Color.White
		RedRectangleTool.BackColor = Color.White
		BlueRectangleTool.BackColor = Color.White
		RedCirkleTool.BackColor = Color.White

		BlueCircleTool.BackColor = Color.LightBlue

		ArrowToolStripMenuItem.BackColor = Color.White
		GelbStiftToolStripMenuItem.BackColor = Color.White

	End Sub

	Private Sub RedCirkleTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RedCirkleTool.Click

		ArrowToolStripMenuItem.Checked = False

		BlueRectangleTool.Checked = False
		RedRectangleTool.Checked = False
		BlueCircleTool.Checked = False

		RedCirkleTool.Checked = True

		GelbStiftToolStripMenuItem.Checked = False

		BlueCircleTool.BackColor = Color.White
		RedRectangleTool.BackColor = Color.White
		BlueRectangleTool.BackColor = Color.White
		RedCirkleTool.BackColor = Color.White

		RedCirkleTool.BackColor = Color.LightBlue

		ArrowToolStripMenuItem.BackColor = Color.White
		GelbStiftToolStripMenuItem.BackColor = Color.White

	End Sub

	Private Sub ArrowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArrowToolStripMenuItem.Click

		ArrowToolStripMenuItem.Checked = True

		BlueRectangleTool.Checked = False
		RedRectangleTool.Checked = False
		BlueCircleTool.Checked = False
		RedCirkleTool.Checked = False

		GelbStiftToolStripMenuItem.Checked = False

		BlueCircleTool.BackColor = Color.White
		RedRectangleTool.BackColor = Color.White
		BlueRectangleTool.BackColor = Color.White
		RedCirkleTool.BackColor = Color.White

		ArrowToolStripMenuItem.BackColor = Color.LightBlue
		GelbStiftToolStripMenuItem.BackColor = Color.White

	End Sub

	''' <summary>
	''' Unchecks all six drawing tools and clears their highlights, so a drag with the left button
	''' draws nothing.
	''' </summary>
	Private Sub SchereToolStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs)

		RedRectangleTool.Checked = False
		BlueCircleTool.Checked = False
		RedCirkleTool.Checked = False
		BlueRectangleTool.Checked = False

		ArrowToolStripMenuItem.Checked = False

		GelbStiftToolStripMenuItem.Checked = False

		BlueCircleTool.BackColor = Color.White
		RedRectangleTool.BackColor = Color.White
		BlueRectangleTool.BackColor = Color.White
		RedCirkleTool.BackColor = Color.White
		ArrowToolStripMenuItem.BackColor = Color.White
		GelbStiftToolStripMenuItem.BackColor = Color.White

	End Sub

	''' <summary>
	''' In "WORD" mode, sends the edited image to ExportImageToWord and plays the send sound on
	''' success; False gives the alert sound and the Word error message. Other modes do nothing.
	''' </summary>
	Public Sub ExportCutPicture()

		Select Case WorkModus

			Case "WORD"

				If ExportImageToWord(PictureBoxClippers.Image, " ") = False Then
					PlayAudioPung()
					MessageGenerator("Error Word", "")
				Else
					PlayAudioPungSend()
				End If

		End Select


	End Sub

	''' <summary>
	''' On each press, keeps two independent copies of the current image and enables undo.
	''' </summary>
	Private Sub PictureBoxClippers_MouseDownKeepImage(sender As Object, e As System.EventArgs) Handles PictureBoxClippers.MouseDown

		BeforeImage = New Bitmap(PictureBoxClippers.Image)
		BeforeImageForRestore = New Bitmap(PictureBoxClippers.Image)

		BackToolStrip.Enabled = True
	End Sub

	''' <summary>
	''' Steps back one slot in the edit history and shows a copy of that bitmap. An empty slot or
	''' index -1 makes the copy or the array access throw, and the catch restores the index. With
	''' images in slots 1 to 3 and the index at 3, three clicks show slots 2 and 1, then hit empty
	''' slot 0, and the index returns to 1.
	''' </summary>
	Private Sub BackToolStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BackToolStrip.Click

		Try
			ID_BackupImagesMass -= 1
			PictureBoxClippers.Image = New Bitmap(BackupImagesMass(ID_BackupImagesMass))
		Catch ex As Exception
			ID_BackupImagesMass += 1
		End Try


	End Sub

	''' <summary>
	''' Focuses the form whenever the cursor is strictly inside its bounds and closes it when
	''' CloseProgram is set. A Goto_Start_Menu request is handled once: the flag is cleared, the
	''' toolbar hidden and StartPage shown on top. Any exception ends the tick quietly, and the next
	''' tick tries again.
	''' </summary>
	Private Sub TimerFormMonitoring_Tick(sender As System.Object, e As System.EventArgs) Handles TimerFormMonitoring.Tick

		Try
			If System.Windows.Forms.Control.MousePosition.X > Me.Location.X And System.Windows.Forms.Control.MousePosition.X < Me.Location.X + Me.Width And System.Windows.Forms.Control.MousePosition.Y > Me.Location.Y And System.Windows.Forms.Control.MousePosition.Y < Me.Location.Y + Me.Height Then
				If Me.Focus() = False Then
					Me.Focus()
				End If
			End If

			If CloseProgram = True Then
				Call Me.Close()
			End If

			If Goto_Start_Menu = True Then
				Goto_Start_Menu = False
				Me.Visible = False
				StartPage.Visible = True
				StartPage.TopMost = True
			End If

		Catch ex As Exception
			Exit Sub
		End Try

	End Sub

	''' <summary>
	''' A negative or zero Delta means the wheel turned toward the user, which scrolls PanelPics
	''' down.
	''' </summary>
	Private Sub MyBase_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

		If PanelPics.VerticalScroll.Visible = True Then
			' Scrolls in steps of 50 pixels. Scrolling down stops at Maximum, up at 0.
			If e.Delta <= 0 Then
				PanelPics.VerticalScroll.Value = Math.Min(PanelPics.VerticalScroll.Value + 50, PanelPics.VerticalScroll.Maximum)
			Else
				If PanelPics.VerticalScroll.Value - 50 < 0 Then
					PanelPics.VerticalScroll.Value = 0
				Else
					PanelPics.VerticalScroll.Value = PanelPics.VerticalScroll.Value - 50
				End If

			End If
		End If

	End Sub

	''' <summary>
	''' Only while FormScreen is hidden, saves copies for undo and then rotates the image 90 degrees
	''' clockwise. The picture box takes the swapped size, so an 800 x 600 image becomes 600 x 800.
	''' </summary>
	Private Sub BildDrehenToolStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs)

		If FormScreen.Visible = False Then
			BeforeImage = New Bitmap(PictureBoxClippers.Image)
			BeforeImageForRestore = New Bitmap(PictureBoxClippers.Image)
			BackToolStrip.Enabled = True
			Dim BufImagas As Bitmap

			BufImagas = New Bitmap(PictureBoxClippers.Image)
			BufImagas.RotateFlip(RotateFlipType.Rotate90FlipNone)

			PictureBoxClippers.Height = BufImagas.Height
			PictureBoxClippers.Width = BufImagas.Width

			PictureBoxClippers.Image = BufImagas
		End If

	End Sub

	''' <summary>
	''' Shows the key dialog modally with the toolbar hidden, then shows the toolbar again.
	''' </summary>
	Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)

		Me.Visible = False
		FormSecureValidVersion.ShowDialog()
		Me.Visible = True

	End Sub


	''' <summary>
	''' Mouse moves over the menu go to the menu rather than the form, so the key check is wired
	''' here as well.
	''' </summary>
	Private Sub MyToolMenu_MouseMove(sender As Object, e As System.EventArgs) Handles MyToolMenu.MouseMove

		ChekKey()

	End Sub


	''' <summary>
	''' Shows PanelLoadMenu over the menu and forces a repaint so the panel is visible while the
	''' epicrisis form is prepared. Select-all is offered only in "WORD" mode.
	''' </summary>
	Private Sub ExportEpikriseMenuItem_Click(sender As Object, e As EventArgs) Handles ExportEpikriseMenuItem.Click

		FormEpicrisis.TopMost = True

		PanelLoadMenu.Width = MyToolMenu.Width
		PanelLoadMenu.Height = MyToolMenu.Height


		PanelLoadMenu.Location = New Point(0, 0)
		PanelLoadMenu.Visible = True
		Me.Refresh()


		If WorkModus <> "WORD" Then
			FormEpicrisis.CheckBoxSelectAll.Visible = False
		Else
			FormEpicrisis.CheckBoxSelectAll.Visible = True
		End If

		Me.TopMost = False

		' Comparing these Object fields with Nothing uses the value's default, so an ID of 0 or an
		' empty name counts as no selection. With a patient, the patient list is hidden and the
		' epicrisis panel gets width W - 183, so 1017 for a 1200-wide form. If RegistrationCheck
		' leaves no patient, the list stays visible and the panel starts at x 365 with width W -
		' 546, so 654.
		If SelectedPatient_ID <> Nothing And SelectedPatient_Name_LastName_Date <> Nothing Then
			'---------------------------------------------------------------------------------
			FormEpicrisis.PanelEpic.Location = New Point(3, 7)
			FormEpicrisis.PanelEpic.Width = FormEpicrisis.Width - 186 + 3

			FormEpicrisis.PanelPacient.Visible = False

			FormEpicrisis.TakeAlredySelectedPacient(SelectedPatient_ID, SelectedPatient_Name_LastName_Date)
		Else
			'---------------------------------------------------------------------------------
			PlayAudioFormGo()

			RegistrationCheck.ShowDialog()

			If SelectedPatient_ID <> Nothing And SelectedPatient_Name_LastName_Date <> Nothing Then
				'---------------------------------------------------------------------------------
				FormEpicrisis.PanelEpic.Location = New Point(3, 7)
				FormEpicrisis.PanelEpic.Width = FormEpicrisis.Width - 186 + 3

				FormEpicrisis.PanelPacient.Visible = False

				FormEpicrisis.TakeAlredySelectedPacient(SelectedPatient_ID, SelectedPatient_Name_LastName_Date)
			Else
				'---------------------------------------------------------------------------------
				FormEpicrisis.PanelEpic.Location = New Point(373 - 8, 7)
				FormEpicrisis.PanelEpic.Width = FormEpicrisis.Width - 546

				FormEpicrisis.PanelPacient.Visible = True
			End If

		End If

		PlayAudioFormGo()

		FormEpicrisis.Text = My.Resources.MyStrings.FormEpicrisis_Text + " - (" & SelectedPatient_Name_LastName_Date & ")"
		PanelLoadMenu.Visible = False
		Me.Refresh()
		FormEpicrisis.ShowDialog()

	End Sub

	''' <summary>
	''' Steps forward one slot in the history. A slot never filled is Nothing, so the copy throws
	''' and the index goes back.
	''' </summary>
	Private Sub ForwardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ForwardToolStripMenuItem.Click

		Try
			ID_BackupImagesMass += 1
			PictureBoxClippers.Image = New Bitmap(BackupImagesMass(ID_BackupImagesMass))
		Catch ex As Exception
			ID_BackupImagesMass -= 1
		End Try

	End Sub

	''' <summary>
	''' Recolours the image pixel by pixel into a new bitmap. Pure black becomes white and pure
	''' white becomes black. (0, 128, 0) and (89, 89, 89) become (228, 228, 228), and every other
	''' pixel is copied with alpha forced to 255. The form is disabled during the loop, ProgressBar1
	''' advances one step per row, and the result is then added to the edit history.
	''' </summary>
	Private Sub FarbwechselTool_Click(sender As Object, e As EventArgs) Handles FarbwechselTool.Click

		Me.Refresh()

		BeforeImageForRestore = New Bitmap(PictureBoxClippers.Image)

		BackToolStrip.Enabled = True

		Me.Enabled = False

		Dim OldBitm As Bitmap = PictureBoxClippers.Image
		Dim NewBitm As Bitmap = New Bitmap(OldBitm.Width, OldBitm.Height)

		ProgressBar1.Value = 0
		ProgressBar1.Maximum = OldBitm.Height - 1

		' xy walks the rows and yx the columns; GetPixel and SetPixel take (x, y), hence the order
		' (yx, xy).
		For xy = 0 To OldBitm.Height - 1

			For yx = 0 To OldBitm.Width - 1

				If OldBitm.GetPixel(yx, xy).R = 0 And OldBitm.GetPixel(yx, xy).G = 0 And OldBitm.GetPixel(yx, xy).B = 0 Then
					NewBitm.SetPixel(yx, xy, Color.FromArgb(255, 255 - OldBitm.GetPixel(yx, xy).R, 255 - OldBitm.GetPixel(yx, xy).G, 255 - OldBitm.GetPixel(yx, xy).B))
				ElseIf OldBitm.GetPixel(yx, xy).R = 255 And OldBitm.GetPixel(yx, xy).G = 255 And OldBitm.GetPixel(yx, xy).B = 255 Then
					NewBitm.SetPixel(yx, xy, Color.FromArgb(255, 255 - OldBitm.GetPixel(yx, xy).R, 255 - OldBitm.GetPixel(yx, xy).G, 255 - OldBitm.GetPixel(yx, xy).B))
				ElseIf OldBitm.GetPixel(yx, xy).R = 0 And OldBitm.GetPixel(yx, xy).G = 128 And OldBitm.GetPixel(yx, xy).B = 0 Then
					NewBitm.SetPixel(yx, xy, Color.FromArgb(255, 228, 228, 228))
				ElseIf OldBitm.GetPixel(yx, xy).R = 89 And OldBitm.GetPixel(yx, xy).G = 89 And OldBitm.GetPixel(yx, xy).B = 89 Then
					NewBitm.SetPixel(yx, xy, Color.FromArgb(255, 228, 228, 228))
				Else
					NewBitm.SetPixel(yx, xy, Color.FromArgb(255, OldBitm.GetPixel(yx, xy).R, OldBitm.GetPixel(yx, xy).G, OldBitm.GetPixel(yx, xy).B))
				End If

				PictureBoxClippers.Image = NewBitm

			Next

			ProgressBar1.Value = xy
			Me.Refresh()

		Next

		Me.Enabled = True
		Me.Refresh()

		BackupImagesMassAdd()


		LoadPanel.Visible = False

	End Sub

	''' <summary>
	''' Stores a copy of the current image in the next history slot. A negative index is raised to 0
	''' and then incremented, so this method never writes slot 0. At index 99 nothing is stored, so
	''' the highest slot written is 99. If the copy fails, the index is moved back.
	''' </summary>
	Public Sub BackupImagesMassAdd()

		Try

			If ID_BackupImagesMass <> 99 Then
				If ID_BackupImagesMass < 0 Then ID_BackupImagesMass = 0
				ID_BackupImagesMass += 1
				BackupImagesMass(ID_BackupImagesMass) = New Bitmap(PictureBoxClippers.Image)
			End If
		Catch ex As Exception
			ID_BackupImagesMass -= 1
		End Try

	End Sub

	''' <summary>
	''' Maps the primary screen width to a size percentage. Up to 1024 gives 100, up to 1280 gives
	''' 110, up to 1366 gives 120 and up to 1400 gives 130. Up to 1680 gives 140, up to 2560 gives
	''' 150 and anything wider gives 160. For example, a width of 1600 falls in the 1401 to 1680
	''' band and gives 140.
	''' </summary>
	Public Function SizeConf()

		If Screen.PrimaryScreen.Bounds.Width <= 1024 Then
			Return 100
		ElseIf Screen.PrimaryScreen.Bounds.Width <= 1280 Then
			Return 110
		ElseIf Screen.PrimaryScreen.Bounds.Width <= 1366 Then
			Return 120
		ElseIf Screen.PrimaryScreen.Bounds.Width <= 1400 Then
			Return 130
		ElseIf Screen.PrimaryScreen.Bounds.Width <= 1680 Then
			Return 140
		ElseIf Screen.PrimaryScreen.Bounds.Width <= 1920 Then
			Return 150
		ElseIf Screen.PrimaryScreen.Bounds.Width <= 2560 Then
			Return 150
		ElseIf Screen.PrimaryScreen.Bounds.Width > 2560 Then
			Return 160
		Else
			Return 100
		End If

	End Function

	''' <summary>
	''' After the access check, sends the cut picture to the report and shows the copy notice
	''' modally at this form's size. The notice's label is placed at half the form's height, so y 35
	''' for a 70-pixel-high form.
	''' </summary>
	Private Sub BildToolStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BildToolStrip.Click

		If CheckFileProcess(TempWordName) = False Then
			My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
			MessageGenerator("Acces Close", "")
		Else

			ExportCutPicture()

			Me.TopMost = False

			OkCopyToReport.Ticks = 0
			OkCopyToReport.Width = Me.Width
			OkCopyToReport.Height = Me.Height
			OkCopyToReport.TopMost = True
			OkCopyToReport.LabelTest.Location = New Point(OkCopyToReport.LabelTest.Location.X, Me.Height / 2)

			OkCopyToReport.ShowDialog()

			OkCopyToReport.TopMost = False


			Me.TopMost = True
		End If

	End Sub

	''' <summary>
	''' Previews the report only if the temporary document passes the rename check.
	''' </summary>
	Private Sub VorschauToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VorschauToolStripMenuItem.Click

		If CheckFileProcess(TempWordName) = False Then
			My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
			MessageGenerator("Acces Close", "")
		Else
			Vorschau()
		End If

	End Sub


	''' <summary>
	''' Hides the toolbar and shows the start page modally; this handler does not show the toolbar
	''' again.
	''' </summary>
	Private Sub StartPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartPageToolStripMenuItem.Click

		Me.Visible = False
		PlayAudioFormGo()
		StartPage.ShowDialog()

	End Sub

End Class
