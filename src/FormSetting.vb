Imports System.IO
Imports System.Net

Public Class FormSetting

    ''' <summary>
    ''' Checks three registry "Meta Run String" paths in a fixed order and returns the name of the
    ''' last one whose file exists, or "NO" if none does. A later match overwrites an earlier one,
    ''' so with two packages present the one checked later wins.
    ''' </summary>
    Public Function ChekinstallSoft()
        Dim ReturnValue As String = "NO"
        Dim MetaRunString As String = ""
        MetaRunString = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\Indagatr\1.0\Path", "Meta Run String", "")
        If My.Computer.FileSystem.FileExists(MetaRunString) Then ReturnValue = "Indagator"
        MetaRunString = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\Mediator\1.0\Path", "Meta Run String", "")
        If My.Computer.FileSystem.FileExists(MetaRunString) Then ReturnValue = "Mediator"
        MetaRunString = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\PathFinder\1.0\Path", "Meta Run String", "")
        If My.Computer.FileSystem.FileExists(MetaRunString) Then ReturnValue = "Pathfinder"
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Writes every dialog value to the registry and to My.Settings, then refreshes MainForm's
    ''' message fields from what was just stored. The caller shows PanelSave first, because this
    ''' ends with a MakeProgress animation that blocks the UI thread.
    ''' </summary>
    Public Sub SaveSetting()
        If CheckBoxSound.Checked = True Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "SoundOn", "True")
        Else
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "SoundOn", "False")
        End If
        ' These value names are the same ones CheckFoodlistColors reads back, with the misspelling
        ' included, so both sides must change together.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMaxNorn", TextBoxMaxNorm.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMinNorn", TextBoxMinNorn.Text)

        ' The detected package sets Soft and FormEpicrisis.Soft_Version. Only the four branches
        ' below compare the result, so a value none of them lists leaves Soft unchanged.
        Dim NewSoft = ChekinstallSoft()
        If NewSoft = "Pathfinder" Or NewSoft = "Equin Basic" Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "InstallPack", "Pathfinder")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "Pathfinder")
            FormEpicrisis.Soft_Version = "Pathfinder"
        End If

        If NewSoft = "Indagator Psyche" Or NewSoft = "Indagator" Or NewSoft = "Indagator/Indagator Psyche" Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "InstallPack", "Indagator")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "Indagatr")
            FormEpicrisis.Soft_Version = "Indagatr"
        End If
        If NewSoft = "Mediator" Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "InstallPack", "Mediator")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "Mediator")
            FormEpicrisis.Soft_Version = "Mediator"
        End If
        If NewSoft = "NO" Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "NO")
            FormEpicrisis.Soft_Version = "NO"
        End If
        ' This write runs unconditionally after the branches, so InstallPack always ends up
        ' holding the detection result itself, including "NO".
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "InstallPack", NewSoft)

        ' An empty box is replaced by a single space before it is stored, which matches the " "
        ' default used when MainForm's fields are read back below.
        If TextBoxTitle.Text = "" Then TextBoxTitle.Text = " "
        If TextBoxFooter.Text = "" Then TextBoxFooter.Text = " "
        If TextBox_Message_Adresse_Footer.Text = "" Then TextBox_Message_Adresse_Footer.Text = " "
        If TextBox_Message_Phone_Footer.Text = "" Then TextBox_Message_Phone_Footer.Text = " "
        Dim Check_Title As Integer
        ' The length of the Title stored before this save is read before the new Title is written,
        ' and CreateMainWordPage receives it below.
        Check_Title = Len(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title", ""))
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title", TextBoxTitle.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Footer", TextBoxFooter.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Adresse", TextBox_Message_Adresse_Footer.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Phone", TextBox_Message_Phone_Footer.Text)
        ' The font-size choice goes only to My.Settings, not the registry, and is copied into
        ' FormEpicrisis at once.
        My.Settings.TextSize = ComboBoxFount.Text
        FormEpicrisis.TTFount = My.Settings.TextSize
        ' MainForm's header and footer fields are reloaded from the registry rather than copied
        ' from the text boxes, so they match exactly what was persisted.
        MainForm.Message_Header = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Header", " ")
        MainForm.Message_Title = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title", " ")
        MainForm.Message_Footer = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Footer", " ")
        MainForm.Message_Adresse_Footer = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Adresse", " ")
        MainForm.Message_Phone_Footer = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Phone", " ")

        ' Both branches end in WORD mode, and the Else branch also re-checks the radio button, so
        ' any other selection is reset here.
        If RadioButtonWord.Checked = True Then
            MainForm.WorkModus = "WORD"
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "WorkModus", "WORD")
        Else
            RadioButtonWord.Checked = True
            MainForm.WorkModus = "WORD"
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "WorkModus", "WORD")
        End If
        ' The main page is rebuilt only when the temporary document already exists. A failure is
        ' reported with a message instead of ending the save.
        If My.Computer.FileSystem.FileExists(MainForm.TempWordName) Then
            Try
                MainForm.CreateMainWordPage("REBUT", Check_Title)
            Catch ex As Exception
                MsgBox(My.Resources.MyStrings.NoWord_MsgBox, MsgBoxStyle.SystemModal)
            End Try
        End If
        ' At 20 ms per step this is the longest pause in the save path. Refresh then repaints the
        ' overlay before the combo box is reloaded from the just-written InstallPack.
        MakeProgress(20)
        Me.Refresh()
        ComboBoxSoftTyp.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "InstallPack", "NO")

    End Sub

    ''' <summary>
    ''' Validates the two threshold boxes, refuses to continue while the temporary document is held
    ''' by another process, then saves with the overlay shown and closes the form.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        If DBNull.Value.Equals(TextBoxMaxNorm.Text) Then
            MsgBox(My.Resources.MyStrings.Error_Coefficient_Empty)
            Return
        End If
        Try
            ' Rules for the thresholds: both must be filled in, both must be above zero, and min
            ' must be strictly below max. For example, 0.43 and 0.75 pass, while 0.75 and 0.43
            ' fail. Text that CDbl cannot parse throws, and the Catch shows the exception message.
            If TextBoxMaxNorm.Text = "" Or TextBoxMinNorn.Text = "" Then
                MsgBox(My.Resources.MyStrings.Error_Coefficient_Empty)
                Exit Sub
            End If
            If (CDbl(TextBoxMinNorn.Text) >= CDbl(TextBoxMaxNorm.Text)) Or (TextBoxMinNorn.Text <= 0) Or (TextBoxMaxNorm.Text <= 0) Then
                MsgBox(My.Resources.MyStrings.Error_Coefficient)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' The save is blocked only when the document exists and CheckFileProcess returns False. A
        ' missing file does not block it.
        If MainForm.CheckFileProcess(MainForm.TempWordName) = False And My.Computer.FileSystem.FileExists(MainForm.TempWordName) = True Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
            MainForm.MessageGenerator("Acces Close", "")
            Exit Sub
        End If

        ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Blocks
        MakePanelSave(True)
        LabelSaveSetting.Text = My.Resources.MyStrings.Save_Text
        Me.Refresh()
        SaveSetting()
        ' The bar is forced to full, and the short sleep keeps the completed bar visible before
        ' the overlay is hidden.
        ProgressBar1.Value = ProgressBar1.Maximum
        Me.Refresh()
        System.Threading.Thread.Sleep(250)
        MakePanelSave(False)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The chosen path is stored in My.Settings before any attempt to load it. If the file is not a
    ''' valid image, the setting still holds the path and only the picture box stays unchanged.
    ''' </summary>
    Public Sub DialogBrowser()
        Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog()

        OpenFileDialog1.Filter = "Bild|*.png; *.jpg; *.bmp"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                My.Settings.DirToMainImage = OpenFileDialog1.FileName
            Catch ex As Exception
                MainForm.PlayAudioPung()
                MessageBox.Show(My.Resources.MyStrings.ErrorInFile & ex.Message)
            End Try
        End If

        ' This also runs after a cancelled dialog, so an earlier stored path is loaded again. An
        ' empty string counts as Nothing in a VB string comparison and skips the load.
        If My.Settings.DirToMainImage <> Nothing Then
            Try
                PictureBoxMainImage.Image = Image.FromFile(My.Settings.DirToMainImage)
            Catch ex As Exception
                MainForm.PlayAudioPung()
                MsgBox(My.Resources.MyStrings.InvalidFormatFile, MsgBoxStyle.SystemModal)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the package's registry path value is present and points to an
    ''' existing file. A missing value or a missing file gives False.
    ''' </summary>
    Public Function GetInstalProgramms(ByVal SoftTyp)
        Dim ReturnValue
        Dim MetaRunString = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" & SoftTyp & "\1.0\Path", "Meta Run String", Nothing)
        If MetaRunString <> Nothing Then
            If File.Exists(MetaRunString) Then
                ReturnValue = True
            Else
                ReturnValue = False
            End If
        Else
            ReturnValue = False
        End If
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Rebuilds the package list. Each package found is appended, written to Soft, copied to
    ''' FormEpicrisis and selected, so the last one found stays selected and persisted.
    ''' </summary>
    Public Sub GetListInstallProgramms()
        ComboBoxSoftTyp.Items.Clear()
        If GetInstalProgramms("Indagatr") = True Then
            ComboBoxSoftTyp.Items.Add("Indagator/Indagator Psyche")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "Indagatr")
            FormEpicrisis.Soft_Version = "Indagatr"
            ComboBoxSoftTyp.SelectedIndex = ComboBoxSoftTyp.Items.Count - 1
        End If
        If GetInstalProgramms("Mediator") = True Then
            ComboBoxSoftTyp.Items.Add("Mediator")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "Mediator")
            FormEpicrisis.Soft_Version = "Mediator"
            ComboBoxSoftTyp.SelectedIndex = ComboBoxSoftTyp.Items.Count - 1
        End If
        If GetInstalProgramms("PathFinder") = True Then
            ComboBoxSoftTyp.Items.Add("Pathfinder")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "Pathfinder")
            FormEpicrisis.Soft_Version = "Pathfinder"
            ComboBoxSoftTyp.SelectedIndex = ComboBoxSoftTyp.Items.Count - 1
        End If
        ' Count - 1 = 0 holds only for exactly one entry, which disables the choice. With zero
        ' entries the value is -1 and the combo stays enabled.
        If ComboBoxSoftTyp.Items.Count - 1 = 0 Then
            ComboBoxSoftTyp.Enabled = False
        Else
            ComboBoxSoftTyp.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the food-list colour options and thresholds only when the FoodlistColors flag reads
    ''' "True". Otherwise it unchecks the box and disables the group, leaving its controls as they
    ''' are.
    ''' </summary>
    Public Sub CheckFoodlistColors()
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodlistColors", "False") = "True" Then
            CheckBoxColors.Checked = True
            GroupBoxFoodlist.Enabled = True
            ComboBoxGood.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodListGoodColor", "Grün")
            ComboBoxNormal.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodListNormalColor", "Dunkelorange")
            ComboBoxBeed.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodListBedColor", "Rote")
            ' The defaults 0.75 and 0.43 are used until SaveSetting has stored values. They
            ' satisfy the min < max rule in ButtonOk.
            TextBoxMaxNorm.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMaxNorn", 0.75)
            TextBoxMinNorn.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMinNorn", 0.43)
        Else
            CheckBoxColors.Checked = False
            GroupBoxFoodlist.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the controls from the registry, My.Settings and MainForm. Setting Checked or Text here
    ''' can raise the matching change handlers, which write the same value back.
    ''' </summary>
    Private Sub FormSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "AutoSizeSettings", False) = True Then
            CheckBoxAutoSizeSettings.Checked = True
        Else
            CheckBoxAutoSizeSettings.Checked = False
        End If

        Dim CurFont As Font
        CurFont = Me.Font
        ' The base size 8.25 is scaled by MainForm.FontCoeff. For example, a coefficient of 1.25
        ' gives 10.3125 pt.
        Me.Font = New Font(CurFont.Name, 8.25 * MainForm.FontCoeff, FontStyle.Regular)
        ' Centres the form on the screen using half the screen size minus half the form size.
        Me.SetDesktopLocation((My.Computer.Screen.Bounds.Width / 2) - (Me.Width / 2), (My.Computer.Screen.Bounds.Height / 2) - (Me.Height / 2))
        TextBoxSize.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Size", "100") & "%"

        ' The Size value is a percentage, 100 by default, and the TrackBar takes it unchanged, so
        ' it must lie inside the bar's Minimum..Maximum range.
        TrackBarSize.Value = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Size", "100")

        ' Each delete button is re-parented onto its picture box, so the transparent background
        ' shows the image, and it is placed 2 px from the top-right corner.
        ButtonDeletePraxisLogo.Parent = PictureBoxPraxisLogo
        ButtonDeletePraxisLogo.BackColor = Color.Transparent
        ButtonDeletePraxisLogo.Location = New Point(PictureBoxPraxisLogo.Width - (ButtonDeletePraxisLogo.Width + 2), 2)

        ButtonDeletePraxisImage.Parent = PictureBoxMainImage
        ButtonDeletePraxisImage.BackColor = Color.Transparent
        ButtonDeletePraxisImage.Location = New Point(PictureBoxMainImage.Width - (ButtonDeletePraxisImage.Width + 2), 2)

        ' The list shows the native names of English and German, and the stored
        ' My.Settings.Language text selects the matching entry.
        ComboBoxLocalis.Items.Clear()
        ComboBoxLocalis.Items.Add(System.Globalization.CultureInfo.GetCultureInfo("en-GB").NativeName)  'Select English
        ComboBoxLocalis.Items.Add(System.Globalization.CultureInfo.GetCultureInfo("de-DE").NativeName) 'Select German
        ComboBoxLocalis.Text = My.Settings.Language

        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "SoundOn", "True") = "True" Then
            CheckBoxSound.Checked = True
        Else
            CheckBoxSound.Checked = False
        End If

        Me.TopMost = True

        Me.Text = My.Resources.MyStrings.Setting_Text & " " & System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName) & _
     ", " & String.Format("Version {0}", My.Application.Info.Version.ToString)
        ' Runs before the remaining fields are filled, and writes Soft to the registry as a side
        ' effect of listing the packages.
        GetListInstallProgramms()
        Select Case MainForm.WorkModus
            Case "WORD"
                RadioButtonWord.Checked = True
        End Select
        ComboBoxFount.Text = My.Settings.TextSize
        CheckFoodlistColors()
        Me.MaximizeBox = False
        TextBoxTitle.Text = MainForm.Message_Title
        TextBoxFooter.Text = MainForm.Message_Footer
        TextBox_Message_Adresse_Footer.Text = MainForm.Message_Adresse_Footer
        TextBox_Message_Phone_Footer.Text = MainForm.Message_Phone_Footer


        ' With no stored path the built-in default image is shown. A stored path whose file is
        ' gone leaves the box as designed. Load errors are ignored.
        If My.Settings.DirToMainImage = Nothing Then
            Try
                PictureBoxMainImage.Image = My.Resources.DefaultTitleImage
            Catch ex As Exception

            End Try
        ElseIf File.Exists(My.Settings.DirToMainImage) Then
            Try
                PictureBoxMainImage.Image = Image.FromFile(My.Settings.DirToMainImage)
            Catch ex As Exception

            End Try
        End If

        ' The logo path is held on MainForm, not in My.Settings, and it is loaded only when the
        ' file still exists.
        If MainForm.CompanyLogo <> Nothing Then
            If File.Exists(MainForm.CompanyLogo) Then
                Try
                    PictureBoxPraxisLogo.Image = Image.FromFile(MainForm.CompanyLogo)
                Catch ex As Exception

                End Try
            End If
        End If

        ' DefaultColor picks the radio button. Only the custom-colour branch copies the three
        ' stored colours into the swatches.
        If My.Settings.DefaultColor = True Then
            RadioButtonStandard.Checked = True
        Else
            If My.Settings.DefaultColor = False Then
                RadioButtonColor.Checked = True
                GutColor.BackColor = My.Settings.GutColorColor
                NormalColor.BackColor = My.Settings.NormalColorColor
                BadColor.BackColor = My.Settings.BadColorColor
            End If
        End If
    End Sub

    ''' <summary>
    ''' On every close, including after ButtonOk, the colour options are reloaded from the registry,
    ''' MainForm is made topmost again, and WORD mode is written once more.
    ''' </summary>
    Private Sub FormSetting_FormClosing(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosing
        CheckFoodlistColors()
        MainForm.TopMost = True
        MainForm.PlayAudioFormGo()
        RadioButtonWord.Checked = True
        MainForm.WorkModus = "WORD"
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "WorkModus", "WORD")
    End Sub

    Private Sub ButtonAnotherImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnotherImage.Click
        DialogBrowser()
    End Sub

    ''' <summary>
    ''' Clears the stored image path to an empty string. Load treats that the same as Nothing and
    ''' falls back to the default image.
    ''' </summary>
    Private Sub ButtonEmpty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEmpty.Click
        My.Settings.DirToMainImage = ""
        PictureBoxMainImage.Image = Nothing
    End Sub

    ''' <summary>
    ''' Writes the flag straight to the registry and enables or disables the colour group to match.
    ''' CheckFoodlistColors reads the flag back.
    ''' </summary>
    Private Sub CheckBoxColors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxColors.CheckedChanged
        If CheckBoxColors.Checked = True Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodlistColors", "True")
            GroupBoxFoodlist.Enabled = True
        Else
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodlistColors", "False")
            GroupBoxFoodlist.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This and the two handlers below persist the combo text as soon as the selection changes,
    ''' without waiting for SaveSetting.
    ''' </summary>
    Private Sub ComboBoxGood_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxGood.SelectedIndexChanged
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodListGoodColor", ComboBoxGood.Text)
    End Sub

    Private Sub ComboBoxNormal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxNormal.SelectedIndexChanged
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodListNormalColor", ComboBoxNormal.Text)
    End Sub

    Private Sub ComboBoxBeed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxBeed.SelectedIndexChanged
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodListBedColor", ComboBoxBeed.Text)

    End Sub

    ''' <summary>
    ''' Returns the image unchanged when it fits within maxW by maxP. Otherwise it makes a new
    ''' bitmap fitted to a Wp-wide, Hp-high box with the aspect ratio kept, and disposes the
    ''' original, so the caller must use only the returned image.
    ''' </summary>
    Function TransformImage(ByVal OriginalImage As System.Drawing.Image, ByVal maxW As Integer, ByVal maxP As Integer, ByVal Wp As Integer, ByVal Hp As Integer)

        If OriginalImage.Height > maxP Or OriginalImage.Width > maxW Then
            ' The quarter scale is only a starting size. Rescaling to Wp keeps the ratio, so the
            ' final size does not depend on it. For example, with 800x600 and Wp=Hp=130, the start
            ' is 200x150, then Pr is about 1.538, which gives 130x97.5, and CInt makes that
            ' 130x98.
            Dim Width = OriginalImage.Width / 4
            Dim Height = OriginalImage.Height / 4
            If Width <> Wp Then
                Dim Pr = Width / Wp
                Height = Height / Pr
                Width = Wp
            End If
            ' A tall image is capped by height after the width step. For example, 600x1000 starts
            ' at 150x250, becomes 130x216.7, then Pr is about 1.667, which gives 78x130.
            If Height > Hp Then
                Dim Pr = Height / Hp
                Width = Width / Pr
                Height = Hp
            End If
            Dim thumb As New Bitmap(OriginalImage, CInt(Width), CInt(Height))
            OriginalImage.Dispose()
            Return thumb
        Else
            Return OriginalImage
        End If

    End Function

    ''' <summary>
    ''' Stretches PanelSave from the top-left corner to nearly the full form size and shows or hides
    ''' it. It acts as the overlay for save, language and update messages.
    ''' </summary>
    Public Sub MakePanelSave(ByVal PanelValue)
        PanelSave.Location = New Point(0, 0)
        PanelSave.Width = Me.Width - 8
        PanelSave.Height = Me.Height - 10
        PanelSave.Visible = PanelValue
    End Sub

    ''' <summary>
    ''' Lets the user pick a logo file, loads and shrinks it, then stores the path on MainForm and
    ''' in the registry. If loading fails, the path is not stored.
    ''' </summary>
    Private Sub ButtonGetLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGetLogo.Click
        Dim PathToLogo As Object = Nothing
        Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog()

        OpenFileDialog1.Filter = "Bild|*.png; *.jpg; *.bmp"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                PathToLogo = OpenFileDialog1.FileName
            Catch ex As Exception
                MainForm.PlayAudioPung()
                MessageBox.Show(My.Resources.MyStrings.ErrorInFile & ex.Message)
            End Try
        End If

        If PathToLogo <> Nothing Then
            Try
                Dim Image1 As Image = Image.FromFile(PathToLogo)
                ' Images larger than 160 px in either direction are fitted into a 130x130 box.
                ' Only the displayed copy is scaled, and the stored path still points to the
                ' original file.
                Image1 = TransformImage(Image1, 160, 160, 130, 130)
                MainForm.CompanyLogo = PathToLogo
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "CompanyLogo", MainForm.CompanyLogo)
                If MainForm.CompanyLogo <> Nothing Then
                    If File.Exists(MainForm.CompanyLogo) Then
                        Try
                            PictureBoxPraxisLogo.Image = Image1
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Catch ex As Exception
                MainForm.PlayAudioPung()
                MsgBox(My.Resources.MyStrings.InvalidFormatFile, MsgBoxStyle.SystemModal)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears the logo on MainForm, in the picture box and in the registry, so the next Load shows
    ''' no logo.
    ''' </summary>
    Private Sub ButtonDeletePraxisLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeletePraxisLogo.Click
        MainForm.CompanyLogo = ""
        PictureBoxPraxisLogo.Image = Nothing
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "CompanyLogo", "")
    End Sub

    ''' <summary>
    ''' Steps the bar from 1 to Maximum, sleeping StepProgress ms per step and 500 ms at Maximum -
    ''' 2. With a Maximum of 100 and a step of 20 that is 98 × 20 + 500 = 2460 ms, all on the UI
    ''' thread.
    ''' </summary>
    Public Sub MakeProgress(ByVal StepProgress)
        For x As Int32 = 1 To ProgressBar1.Maximum
            ProgressBar1.Value = x
            ProgressBar1.Update()
            If x = (ProgressBar1.Maximum - 2) Then
                Threading.Thread.Sleep(500)
            Else
                Threading.Thread.Sleep(StepProgress)
            End If
            ProgressBar1.Update()

        Next
    End Sub

    ''' <summary>
    ''' Saves like ButtonOk, then, if the document is not locked, rebuilds the main page and opens
    ''' MainForm's preview, keeping the form open.
    ''' </summary>
    Private Sub ButtonVorschau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonVorschau.Click

        ProgressBar1.Value = 0
        ' As in ButtonOk, the lock check blocks only when the temporary document already exists.
        If MainForm.CheckFileProcess(MainForm.TempWordName) = False And My.Computer.FileSystem.FileExists(MainForm.TempWordName) = True Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
            MainForm.MessageGenerator("Acces Close", "")
            Exit Sub
        End If

        ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Blocks
        MakePanelSave(True)
        LabelSaveSetting.Text = My.Resources.MyStrings.Save_Text
        Me.Refresh()
        SaveSetting()
        LabelSaveSetting.Text = My.Resources.MyStrings.WorkInWord
        MakeProgress(10)
        Me.Refresh()
        ' This second check has no file-exists condition, so it runs after SaveSetting, which may
        ' have rebuilt the document.
        If MainForm.CheckFileProcess(MainForm.TempWordName) = False Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
            MainForm.MessageGenerator("Acces Close", "")
        Else
            ' Passes 0 as the title length, unlike SaveSetting, which passes the stored Title
            ' length.
            MainForm.CreateMainWordPage("REBUT", 0)
            LabelSaveSetting.Text = My.Resources.MyStrings.OpenWord

            MakeProgress(5)
            Me.Refresh()
            MainForm.Vorschau()

        End If
        MakePanelSave(False)
    End Sub

    ''' <summary>
    ''' Persists the sound option immediately, with the same values SaveSetting writes.
    ''' </summary>
    Private Sub CheckBoxSound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSound.CheckedChanged
        If CheckBoxSound.Checked = True Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "SoundOn", "True")
        Else
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "SoundOn", "False")
        End If
    End Sub

    ''' <summary>
    ''' Only stores the chosen language name in My.Settings and shows a message for one second with
    ''' the progress bar hidden. Nothing else on this form changes language here.
    ''' </summary>
    Private Sub ComboBoxLocalis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLocalis.SelectedIndexChanged
        Try
            My.Settings.Language = ComboBoxLocalis.Text
            ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Blocks
            MakePanelSave(True)
            ProgressBar1.Visible = False
            LabelSaveSetting.Text = My.Resources.MyStrings.LNGSettingMessage
            Me.Refresh()
            Threading.Thread.Sleep(1000)
            LabelSaveSetting.Text = ""
            MakePanelSave(False)
            ProgressBar1.Visible = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the stored path to Nothing, which Load handles the same way as the empty string from
    ''' ButtonEmpty.
    ''' </summary>
    Private Sub ButtonDeletePraxisImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeletePraxisImage.Click
        My.Settings.DirToMainImage = Nothing
        PictureBoxMainImage.Image = Nothing
    End Sub

    ''' <summary>
    ''' Declared WithEvents so its progress and completion events reach the two WC_ handlers below.
    ''' </summary>
    Private WithEvents WC As New WebClient

    ''' <summary>
    ''' URLs come from My.Settings, and both downloads go to fixed file names in the user's temp
    ''' folder.
    ''' </summary>
    Private VersionURL = My.Settings.VersionURL
    Private InstallAppURL = My.Settings.InstallAppURL

    Private VersionLocation = Path.Combine(Path.GetTempPath(), "AppReportVersion.txt")
    Private InstallAppLocation = Path.Combine(Path.GetTempPath(), "Screen_Report_Setup.msi")
    ''' <summary>
    ''' These credentials are attached only to the installer download. The version file is fetched
    ''' without them.
    ''' </summary>
    Private WebClientName As String = "<DOWNLOAD_USER>"
    Private WebClientPassword As String = "<DOWNLOAD_PASSWORD>"


    ''' <summary>
    ''' Checks for a newer version and, if the user agrees, starts the installer download. The
    ''' download finishes in the WC event handlers and closing the form triggers the install.
    ''' </summary>
    Private Sub ButtonGetUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGetUpdate.Click

        ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        MakePanelSave(True)
        LabelSaveSetting.Text = My.Resources.MyStrings.CheckingUpdates
        Me.Refresh()
        Threading.Thread.Sleep(500)

        ' A version file left from an earlier check is deleted first, and a failed delete aborts
        ' before any download.
        If File.Exists(VersionLocation) Then
            Try
                File.Delete(VersionLocation)
            Catch ex As Exception
                MsgBox(ex.Message)
                MakePanelSave(False)
                Exit Sub
            End Try
        End If
        Try
            ' This version-file download is synchronous, so the marquee overlay stays until it
            ' finishes or throws.
            My.Computer.Network.DownloadFile(VersionURL, VersionLocation)
        Catch ex As Exception
            MsgBox(ex.Message)
            MakePanelSave(False)
            Exit Sub
        End Try
        Threading.Thread.Sleep(500)

        Dim RealVersion() As String

        ' The first line of the file is compared as text with the full assembly version string, so
        ' any difference, even an older version, counts as a new version.
        RealVersion = File.ReadAllLines(VersionLocation, System.Text.Encoding.Default)
        LabelSaveSetting.Text = My.Resources.MyStrings.TryingToDownload
        Me.Refresh()
        If My.Application.Info.Version.ToString <> RealVersion(0) Then
            MainForm.PlayAudioPung()
            Dim Sw As DialogResult
            Sw = MessageBox.Show(My.Resources.MyStrings.ThereLaterVersion & RealVersion(0) & My.Resources.MyStrings.DownloadAndInstallNewVersion, System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName), MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            Select Case Sw
                Case Windows.Forms.DialogResult.OK

                    ' An earlier installer file is deleted so the async download writes a fresh
                    ' copy. The overlay stays visible while the download runs.
                    If File.Exists(InstallAppLocation) Then
                        Try
                            File.Delete(InstallAppLocation)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                            MakePanelSave(False)
                            Exit Sub
                        End Try
                    End If
                    Try
                        WC.Credentials = New NetworkCredential(WebClientName, WebClientPassword)
                        WC.DownloadFileAsync(New Uri(InstallAppURL), InstallAppLocation)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        MakePanelSave(False)
                        Exit Sub
                    End Try

                Case Windows.Forms.DialogResult.Cancel
                    Me.Refresh()
                    MakePanelSave(False)
                    Exit Sub
            End Select

        Else
            MsgBox(My.Resources.MyStrings.AlredyHaveLastVersion)
            MakePanelSave(False)
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' ProgressPercentage drives the bar and BytesReceived is shown in MB to one decimal place. For
    ''' example, 5,767,168 bytes / 1024 / 1024 = 5.5.
    ''' </summary>
    Private Sub WC_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WC.DownloadProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
        LabelSaveSetting.Text = My.Resources.MyStrings.Downloading & " " & CStr(Math.Round(CDbl(CDbl(e.BytesReceived / 1024) / 1024), 1)) & " Mb "
    End Sub
    ''' <summary>
    ''' On error the overlay is hidden and nothing else happens. On success CloseProgram and
    ''' needUpdate are set and the form closes, which leads to FormSetting_Closed.
    ''' </summary>
    Private Sub WC_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WC.DownloadFileCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
            MakePanelSave(False)
            Exit Sub
        End If
        Me.Refresh()
        LabelSaveSetting.Text = My.Resources.MyStrings.StartInstallPack
        Me.Refresh()
        Threading.Thread.Sleep(500)
        MainForm.CloseProgram = True
        needUpdate = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The colour is read even when the dialog is cancelled, which stores the dialog's current
    ''' colour. It is saved twice: as a packed RGB integer and as a Color for the swatch.
    ''' </summary>
    Private Sub GutColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GutColor.Click
        ColorDialog1.ShowDialog()
        Dim NewCol As Color = ColorDialog1.Color
        GutColor.BackColor = ColorDialog1.Color
        ' RGB packs R + G×256 + B×65536. For example, pure red is 255 and pure blue is 16711680.
        Dim OutWordColor = RGB(NewCol.R, NewCol.G, NewCol.B)
        My.Settings.GutColor = OutWordColor
        My.Settings.GutColorColor = ColorDialog1.Color
        ' Checking the radio button from code raises no Click, so DefaultColor is changed only
        ' when the user clicks RadioButtonColor.
        RadioButtonColor.Checked = True
    End Sub

    Private Sub NormalColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalColor.Click
        ColorDialog1.ShowDialog()
        Dim NewCol As Color = ColorDialog1.Color
        NormalColor.BackColor = ColorDialog1.Color
        Dim OutWordColor = RGB(NewCol.R, NewCol.G, NewCol.B)
        My.Settings.NormalColor = OutWordColor
        My.Settings.NormalColorColor = ColorDialog1.Color
        RadioButtonColor.Checked = True
    End Sub

    Private Sub BadColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BadColor.Click
        ColorDialog1.ShowDialog()
        Dim NewCol As Color = ColorDialog1.Color
        BadColor.BackColor = ColorDialog1.Color
        Dim OutWordColor = RGB(NewCol.R, NewCol.G, NewCol.B)
        My.Settings.BadColor = OutWordColor
        My.Settings.BadColorColor = ColorDialog1.Color
        RadioButtonColor.Checked = True
    End Sub


    ''' <summary>
    ''' Switches to custom colours and repaints the swatches from the stored Color values.
    ''' </summary>
    Private Sub RadioButtonColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonColor.Click
        If RadioButtonColor.Checked = True Then
            My.Settings.DefaultColor = False
            GutColor.BackColor = My.Settings.GutColorColor
            NormalColor.BackColor = My.Settings.NormalColorColor
            BadColor.BackColor = My.Settings.BadColorColor
        End If
    End Sub

    Private Sub RadioButtonStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonStandard.Click
        If RadioButtonStandard.Checked = True Then
            My.Settings.DefaultColor = True
        End If
    End Sub

    Private Sub TextBoxMinNorn_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinNorn.TextChanged

    End Sub

    Private Sub TextBoxMaxNorm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMaxNorm.TextChanged

    End Sub

    ''' <summary>
    ''' Limits threshold typing to digits, one decimal separator and backspace. Any punctuation key
    ''' is turned into the current culture's separator.
    ''' </summary>
    Private Sub TextBoxNorm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBoxMaxNorm.KeyPress, TextBoxMinNorn.KeyPress
        Dim keyChar As Char = e.KeyChar
        Dim DecimalSeparator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        If Char.IsDigit(keyChar) Or Char.IsPunctuation(keyChar) Then
            If Char.IsPunctuation(keyChar) Then
                ' If the text already has a separator, another punctuation key is swallowed with a
                ' beep. Otherwise the key becomes the separator, which is assigned as a
                ' one-character string.
                If (sender.text.contains(DecimalSeparator)) Then
                    e.Handled = True
                    Beep()
                Else
                    e.KeyChar = DecimalSeparator
                End If
            End If
            If Char.IsDigit(keyChar) Then
                ' IndexOf + 4 = Length means three characters follow the separator. For example,
                ' "0,123" has its separator at 1 and length 5, so a further digit typed near the
                ' end is refused.
                If (sender.SelectionStart > sender.Text.Length - 3 And sender.Text.IndexOf(DecimalSeparator) >= 0 And sender.Text.IndexOf(DecimalSeparator) + 4 = sender.Text.Length) AndAlso Asc(keyChar) <> 8 Then
                    e.Handled = True
                    Beep()

                End If
                ' When the text is exactly "0" and the caret is at the end, another digit is
                ' refused, so no leading zero such as "05" can form.
                If (sender.SelectionStart > sender.Text.Length - 1 And sender.Text.IndexOf("0") = 0 And sender.Text.IndexOf("0") + 1 = sender.Text.Length) AndAlso Asc(keyChar) <> 44 Then
                    e.Handled = True
                    Beep()
                    Exit Sub
                End If
            End If
        Else
            ' Every other key except backspace (8) is swallowed.
            If Asc(keyChar) <> 8 Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' While dragging, only the label, the registry value and FontCoeff are updated. The fonts are
    ''' applied on MouseUp through SetSize.
    ''' </summary>
    Private Sub TrackBarSize_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarSize.Scroll
        SetLabelSizeIndex()
    End Sub

    Public Sub SetLabelSizeIndex()
        TextBoxSize.Text = TrackBarSize.Value & "%"
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Size", TrackBarSize.Value)
        ' Reads back the value just written and divides by 100. For example, 125 gives FontCoeff
        ' 1.25.
        MainForm.FontCoeff = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Size", "100") / 100
    End Sub

    ''' <summary>
    ''' Applies FontCoeff to this form and MainForm, re-centres the form, and lets MainForm re-lay
    ''' itself out. If the form then exceeds the screen, it offers to reset the size to 100%.
    ''' </summary>
    Public Sub SetSize()
        Dim CurFont As Font
        CurFont = Me.Font
        Me.Font = New Font(CurFont.Name, 8.25 * MainForm.FontCoeff, FontStyle.Regular)
        MainForm.Font = New Font(CurFont.Name, 8.25 * MainForm.FontCoeff, FontStyle.Regular)
        Me.SetDesktopLocation((My.Computer.Screen.Bounds.Width / 2) - (Me.Width / 2), (My.Computer.Screen.Bounds.Height / 2) - (Me.Height / 2))
        MainForm.StandartSizeMode()
        Me.TopMost = False
        ' Either dimension larger than the screen triggers the prompt. On OK the size is stored as
        ' 100 and both forms are rebuilt at the base 8.25 pt. On Cancel the oversized layout
        ' stays.
        If Me.Height > My.Computer.Screen.Bounds.Height Or Me.Width > My.Computer.Screen.Bounds.Width Then
            MainForm.PlayAudioPung()
            Dim Sw As DialogResult
            Sw = MessageBox.Show(My.Resources.MyStrings.BigForm, My.Resources.MyStrings.BoxRealyDelete_MessageBox1, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Select Case Sw
                Case Windows.Forms.DialogResult.OK
                    TextBoxSize.Text = "100%"
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Size", "100")
                    MainForm.FontCoeff = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Size", "100") / 100
                    Me.Font = New Font(CurFont.Name, 8.25 * 1, FontStyle.Regular)
                    Me.SetDesktopLocation((My.Computer.Screen.Bounds.Width / 2) - (Me.Width / 2), (My.Computer.Screen.Bounds.Height / 2) - (Me.Height / 2))
                    MainForm.Font = New Font(CurFont.Name, 8.25 * 1, FontStyle.Regular)
                    MainForm.StandartSizeMode()
            End Select
        End If

        Me.Refresh()
        MainForm.Refresh()

    End Sub

    Private Sub TrackBarSize_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarSize.MouseUp
        SetSize()
    End Sub

    ''' <summary>
    ''' When checked, the size comes from MainForm.SizeConf, the slider is locked, and the size is
    ''' applied at once. When unchecked, only the flag is cleared and the slider is unlocked.
    ''' </summary>
    Private Sub CheckBoxAutoSizeSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAutoSizeSettings.CheckedChanged
        If CheckBoxAutoSizeSettings.Checked = True Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "AutoSizeSettings", True)
            TrackBarSize.Enabled = False
            ' The returned value must lie within the TrackBar's range, and SetLabelSizeIndex
            ' persists it before SetSize uses FontCoeff.
            TrackBarSize.Value = MainForm.SizeConf()
            SetLabelSizeIndex()
            SetSize()
        Else
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "AutoSizeSettings", False)
            TrackBarSize.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Set only by WC_DownloadFileCompleted, and read after the form has closed.
    ''' </summary>
    Private needUpdate = False
    ''' <summary>
    ''' Runs after FormClosing. The installer path is handed over only when the download completed
    ''' without error.
    ''' </summary>
    Private Sub FormSetting_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed
        If needUpdate = True Then
            StartPage.Close()
            MainForm.StartUpdate(InstallAppLocation)

        End If
    End Sub
End Class
