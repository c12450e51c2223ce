' Start screen that hides MainForm and lets the user either begin a new document or open an
' existing .DOC file, then hands control to MainForm. Both paths run the RegistrationCheck dialog
' and then MainForm.CreateMainWordPage("REBUT", 0). The new-document path also runs
' StartSettingForTitle and asks for a save path. StartPageRealyClose links the button handlers to
' the FormClosing handler.
Imports Microsoft.Office.Interop
Public Class StartPage

    ''' <summary>
    ''' True means a close is the user quitting, which triggers the exit confirmation. Handlers set
    ''' it False just before calling Me.Close() to hand off to MainForm.
    ''' </summary>
    Public StartPageRealyClose = True
    Private Sub ButtonDatenbank_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDatenbank.Click
        Me.Visible = False
        ' When SystemChek is True, a working page is built from the default name first; a failure
        ' is only reported and the flow continues.
        If MainForm.SystemChek = True Then
            MainForm.TempWordName = MainForm.DefaultTempWordName
            Try
                MainForm.CreateMainWordPage("NEW", 0)
            Catch ex As Exception
                MainForm.MessageGenerator(My.Resources.MyStrings.ErrorInFile, ex.Message)
            End Try

        End If
        RegistrationCheck.TopMost = True
        RegistrationCheck.ShowDialog()
        RegistrationCheck.TopMost = False

        ' Either flag set while the registration dialog ran ends the handler before the title
        ' dialog.
        If MainForm.CloseProgram = True Or MainForm.Goto_Start_Menu = True Then

            Return
        End If

        StartSettingForTitle.TopMost = True
        StartSettingForTitle.ShowDialog()
        StartSettingForTitle.TopMost = False

        MainForm.CreateMainWordPage("REBUT", 0)




        If MainForm.CheckFileProcess(MainForm.TempWordName) = False Then
            MainForm.MessageGenerator("Acces Close", "")
            ' The start page is shown again, so the user can try again.
            Me.Visible = True

        Else

            ' OlpenSaveDialog yields the string "False" on cancel, otherwise the chosen path.
            Dim Newfile = MainForm.OlpenSaveDialog
            If Newfile <> "False" Then
                MainForm.TempWordName = Newfile
                MainForm.CloseProgram = False
                StartPageRealyClose = False
                If MainForm.SystemChek = True Then
                    MainForm.Visible = True
                End If
                Me.Visible = False
                Me.Close()
            Else

                ' On cancel the flag stays True, so a later close of the start page still asks for
                ' confirmation.
                MainForm.CloseProgram = False
                StartPageRealyClose = True
                Me.Visible = True

            End If


        End If
       

    End Sub

    Private Sub ButtonOpenFile_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOpenFile.Click
        Dim opendialog As New OpenFileDialog()

        ' Only files with the .DOC extension are listed.
        opendialog.Filter = "MS Word DOC|*.DOC"


        Dim DialogAnswer = opendialog.ShowDialog()
        If DialogAnswer = DialogResult.OK Then
            Try
                ' The chosen path is stored before CreateMainWordPage runs, which reads
                ' MainForm.TempWordName.
                MainForm.TempWordName = opendialog.FileName
                RegistrationCheck.TopMost = True
                RegistrationCheck.ShowDialog()
                RegistrationCheck.TopMost = False
                MainForm.CreateMainWordPage("REBUT", 0)
                Me.Visible = False

                MainForm.TopMost = True

                MainForm.Show()
                MainForm.Visible = True
                Me.Visible = False
                StartPageRealyClose = False
                Me.Close()

            Catch ex As Exception
                ' An exception from the registration check, page creation or showing MainForm
                ' lands here, and the start page is not closed.
                MainForm.PlayAudioPung()
                MessageBox.Show(My.Resources.MyStrings.ErrorInFile & ex.Message)

            End Try
        End If
        ' If no name is set at this point, for example after a cancelled dialog with no earlier
        ' name, the default name is restored.
        If MainForm.TempWordName = Nothing Then
            MainForm.TempWordName = MainForm.DefaultTempWordName
            MessageBox.Show(My.Resources.MyStrings.ErrorInFile)
        End If
    End Sub

    Private Sub StartPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim theFonts = Me.Font
        ' The font is scaled from 8.25 pt, so a FontCoeff of 1.2 gives 9.9 pt.
        Me.Font = New Drawing.Font(theFonts.Name, 8.25 * MainForm.FontCoeff, FontStyle.Regular)
        ' This centers the form on the primary screen: a width of 1920 and a form width of 400
        ' give x = 960 - 200 = 760.
        Me.SetDesktopLocation(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2, System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2)
        MainForm.PlayAudioFormGo()
        MainForm.Visible = False
        Me.TopMost = True
    End Sub

    Private Sub StartPage_close(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A programmatic hand-off with the flag False skips the prompt. Yes lets the close go
        ' through and marks the whole program for exit, and No cancels the close.
        If StartPageRealyClose <> False Then

            MainForm.PlayAudioPung()

            Dim informText = MessageBox.Show(My.Resources.MyStrings.RealyClose, My.Resources.MyStrings.OberonStartMenu, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If informText = DialogResult.Yes Then

                MainForm.CloseProgram = True

            ElseIf informText = DialogResult.No Then
                e.Cancel = True


            End If
        End If
       
        ' The flag is reset on every close attempt, so a cancelled close or a later one asks
        ' again.
        StartPageRealyClose = True
    End Sub
    Private Sub ToolStripDropDownButton1_Click(sender As Object, e As System.EventArgs) Handles ToolStripDropDownButton1.Click

        ' The settings dialog is modal, so Focus runs only after it has been dismissed.
        FormSetting.ShowDialog()

        FormSetting.Focus()


    End Sub

    Private Sub ToolStripDropDownButton1_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStripDropDownButton1.MouseEnter
        ToolStripDropDownButton1.BackColor = Color.Aqua
        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStripDropDownButton1_MouseLeave(sender As Object, e As System.EventArgs) Handles ToolStripDropDownButton1.MouseLeave
        ToolStripDropDownButton1.BackColor = Color.Transparent
        Cursor = Cursors.Arrow

    End Sub
End Class
