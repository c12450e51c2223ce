<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetting
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetting))
        Me.TextBoxHeader = New System.Windows.Forms.TextBox()
        Me.TextBoxTitle = New System.Windows.Forms.TextBox()
        Me.TextBoxFooter = New System.Windows.Forms.TextBox()
        Me.LabelFooter = New System.Windows.Forms.Label()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonAnotherImage = New System.Windows.Forms.Button()
        Me.RadioButtonWord = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPDF = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLocalAndTXT = New System.Windows.Forms.RadioButton()
        Me.ComboBoxSoftTyp = New System.Windows.Forms.ComboBox()
        Me.LabelFount = New System.Windows.Forms.Label()
        Me.ComboBoxFount = New System.Windows.Forms.ComboBox()
        Me.ButtonEmpty = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.GroupBoxFoodlist = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxMaxNorm = New System.Windows.Forms.TextBox()
        Me.TextBoxMinNorn = New System.Windows.Forms.TextBox()
        Me.ComboBoxBeed = New System.Windows.Forms.ComboBox()
        Me.ComboBoxNormal = New System.Windows.Forms.ComboBox()
        Me.ComboBoxGood = New System.Windows.Forms.ComboBox()
        Me.CheckBoxColors = New System.Windows.Forms.CheckBox()
        Me.ButtonGetLogo = New System.Windows.Forms.Button()
        Me.LabelPraxisAdresse = New System.Windows.Forms.Label()
        Me.TextBox_Message_Adresse_Footer = New System.Windows.Forms.TextBox()
        Me.LabelPraxisKontakt = New System.Windows.Forms.Label()
        Me.TextBox_Message_Phone_Footer = New System.Windows.Forms.TextBox()
        Me.PictureBoxPraxisLogo = New System.Windows.Forms.PictureBox()
        Me.ButtonDeletePraxisLogo = New System.Windows.Forms.Button()
        Me.GroupBoxSchrift = New System.Windows.Forms.GroupBox()
        Me.ButtonVorschau = New System.Windows.Forms.Button()
        Me.GroupBoxSounds = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSound = New System.Windows.Forms.CheckBox()
        Me.LabelSaveSetting = New System.Windows.Forms.Label()
        Me.PanelSave = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ComboBoxLocalis = New System.Windows.Forms.ComboBox()
        Me.ButtonDeletePraxisImage = New System.Windows.Forms.Button()
        Me.PictureBoxMainImage = New System.Windows.Forms.PictureBox()
        Me.ButtonGetUpdate = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonStandard = New System.Windows.Forms.RadioButton()
        Me.RadioButtonColor = New System.Windows.Forms.RadioButton()
        Me.PanelColor = New System.Windows.Forms.Panel()
        Me.GutColor = New System.Windows.Forms.Button()
        Me.NormalColor = New System.Windows.Forms.Button()
        Me.BadColor = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxAutoSizeSettings = New System.Windows.Forms.CheckBox()
        Me.TrackBarSize = New System.Windows.Forms.TrackBar()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxSize = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.GroupBoxFoodlist.SuspendLayout()
        CType(Me.PictureBoxPraxisLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSchrift.SuspendLayout()
        Me.GroupBoxSounds.SuspendLayout()
        Me.PanelSave.SuspendLayout()
        CType(Me.PictureBoxMainImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.PanelColor.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TrackBarSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxHeader
        '
        resources.ApplyResources(Me.TextBoxHeader, "TextBoxHeader")
        Me.TextBoxHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBoxHeader.Name = "TextBoxHeader"
        '
        'TextBoxTitle
        '
        resources.ApplyResources(Me.TextBoxTitle, "TextBoxTitle")
        Me.TextBoxTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBoxTitle.Name = "TextBoxTitle"
        '
        'TextBoxFooter
        '
        Me.TextBoxFooter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.TextBoxFooter, "TextBoxFooter")
        Me.TextBoxFooter.Name = "TextBoxFooter"
        '
        'LabelFooter
        '
        resources.ApplyResources(Me.LabelFooter, "LabelFooter")
        Me.LabelFooter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelFooter.Name = "LabelFooter"
        '
        'ButtonOk
        '
        resources.ApplyResources(Me.ButtonOk, "ButtonOk")
        Me.ButtonOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonOk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonOk.Image = Global.ScreenReport.My.Resources.Resources.disk32
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonAnotherImage
        '
        resources.ApplyResources(Me.ButtonAnotherImage, "ButtonAnotherImage")
        Me.ButtonAnotherImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonAnotherImage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonAnotherImage.Image = Global.ScreenReport.My.Resources.Resources.picture
        Me.ButtonAnotherImage.Name = "ButtonAnotherImage"
        Me.ButtonAnotherImage.UseVisualStyleBackColor = True
        '
        'RadioButtonWord
        '
        resources.ApplyResources(Me.RadioButtonWord, "RadioButtonWord")
        Me.RadioButtonWord.Checked = True
        Me.RadioButtonWord.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RadioButtonWord.Name = "RadioButtonWord"
        Me.RadioButtonWord.TabStop = True
        Me.RadioButtonWord.UseVisualStyleBackColor = True
        '
        'RadioButtonPDF
        '
        resources.ApplyResources(Me.RadioButtonPDF, "RadioButtonPDF")
        Me.RadioButtonPDF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RadioButtonPDF.Name = "RadioButtonPDF"
        Me.RadioButtonPDF.UseVisualStyleBackColor = True
        '
        'RadioButtonLocalAndTXT
        '
        resources.ApplyResources(Me.RadioButtonLocalAndTXT, "RadioButtonLocalAndTXT")
        Me.RadioButtonLocalAndTXT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RadioButtonLocalAndTXT.Name = "RadioButtonLocalAndTXT"
        Me.RadioButtonLocalAndTXT.UseVisualStyleBackColor = True
        '
        'ComboBoxSoftTyp
        '
        Me.ComboBoxSoftTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBoxSoftTyp, "ComboBoxSoftTyp")
        Me.ComboBoxSoftTyp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboBoxSoftTyp.Name = "ComboBoxSoftTyp"
        '
        'LabelFount
        '
        Me.LabelFount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.LabelFount, "LabelFount")
        Me.LabelFount.Name = "LabelFount"
        '
        'ComboBoxFount
        '
        Me.ComboBoxFount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBoxFount, "ComboBoxFount")
        Me.ComboBoxFount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboBoxFount.Items.AddRange(New Object() {resources.GetString("ComboBoxFount.Items"), resources.GetString("ComboBoxFount.Items1"), resources.GetString("ComboBoxFount.Items2"), resources.GetString("ComboBoxFount.Items3"), resources.GetString("ComboBoxFount.Items4"), resources.GetString("ComboBoxFount.Items5"), resources.GetString("ComboBoxFount.Items6"), resources.GetString("ComboBoxFount.Items7")})
        Me.ComboBoxFount.Name = "ComboBoxFount"
        '
        'ButtonEmpty
        '
        Me.ButtonEmpty.BackColor = System.Drawing.Color.White
        Me.ButtonEmpty.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonEmpty, "ButtonEmpty")
        Me.ButtonEmpty.ForeColor = System.Drawing.Color.White
        Me.ButtonEmpty.Image = Global.ScreenReport.My.Resources.Resources.cross
        Me.ButtonEmpty.Name = "ButtonEmpty"
        Me.ButtonEmpty.UseVisualStyleBackColor = False
        '
        'BackgroundWorker1
        '
        '
        'GroupBoxFoodlist
        '
        Me.GroupBoxFoodlist.Controls.Add(Me.Label7)
        Me.GroupBoxFoodlist.Controls.Add(Me.Label4)
        Me.GroupBoxFoodlist.Controls.Add(Me.Label6)
        Me.GroupBoxFoodlist.Controls.Add(Me.Label5)
        Me.GroupBoxFoodlist.Controls.Add(Me.Label3)
        Me.GroupBoxFoodlist.Controls.Add(Me.TextBoxMaxNorm)
        Me.GroupBoxFoodlist.Controls.Add(Me.TextBoxMinNorn)
        Me.GroupBoxFoodlist.Controls.Add(Me.ComboBoxBeed)
        Me.GroupBoxFoodlist.Controls.Add(Me.ComboBoxNormal)
        Me.GroupBoxFoodlist.Controls.Add(Me.ComboBoxGood)
        Me.GroupBoxFoodlist.ForeColor = System.Drawing.Color.DimGray
        resources.ApplyResources(Me.GroupBoxFoodlist, "GroupBoxFoodlist")
        Me.GroupBoxFoodlist.Name = "GroupBoxFoodlist"
        Me.GroupBoxFoodlist.TabStop = False
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'TextBoxMaxNorm
        '
        Me.TextBoxMaxNorm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.TextBoxMaxNorm, "TextBoxMaxNorm")
        Me.TextBoxMaxNorm.Name = "TextBoxMaxNorm"
        '
        'TextBoxMinNorn
        '
        Me.TextBoxMinNorn.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.TextBoxMinNorn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.TextBoxMinNorn, "TextBoxMinNorn")
        Me.TextBoxMinNorn.Name = "TextBoxMinNorn"
        '
        'ComboBoxBeed
        '
        Me.ComboBoxBeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBoxBeed, "ComboBoxBeed")
        Me.ComboBoxBeed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboBoxBeed.Items.AddRange(New Object() {resources.GetString("ComboBoxBeed.Items"), resources.GetString("ComboBoxBeed.Items1"), resources.GetString("ComboBoxBeed.Items2"), resources.GetString("ComboBoxBeed.Items3"), resources.GetString("ComboBoxBeed.Items4"), resources.GetString("ComboBoxBeed.Items5"), resources.GetString("ComboBoxBeed.Items6"), resources.GetString("ComboBoxBeed.Items7"), resources.GetString("ComboBoxBeed.Items8"), resources.GetString("ComboBoxBeed.Items9"), resources.GetString("ComboBoxBeed.Items10"), resources.GetString("ComboBoxBeed.Items11")})
        Me.ComboBoxBeed.Name = "ComboBoxBeed"
        '
        'ComboBoxNormal
        '
        Me.ComboBoxNormal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBoxNormal, "ComboBoxNormal")
        Me.ComboBoxNormal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboBoxNormal.Items.AddRange(New Object() {resources.GetString("ComboBoxNormal.Items"), resources.GetString("ComboBoxNormal.Items1"), resources.GetString("ComboBoxNormal.Items2"), resources.GetString("ComboBoxNormal.Items3"), resources.GetString("ComboBoxNormal.Items4"), resources.GetString("ComboBoxNormal.Items5"), resources.GetString("ComboBoxNormal.Items6"), resources.GetString("ComboBoxNormal.Items7"), resources.GetString("ComboBoxNormal.Items8"), resources.GetString("ComboBoxNormal.Items9"), resources.GetString("ComboBoxNormal.Items10"), resources.GetString("ComboBoxNormal.Items11")})
        Me.ComboBoxNormal.Name = "ComboBoxNormal"
        '
        'ComboBoxGood
        '
        Me.ComboBoxGood.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBoxGood, "ComboBoxGood")
        Me.ComboBoxGood.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboBoxGood.Items.AddRange(New Object() {resources.GetString("ComboBoxGood.Items"), resources.GetString("ComboBoxGood.Items1"), resources.GetString("ComboBoxGood.Items2"), resources.GetString("ComboBoxGood.Items3"), resources.GetString("ComboBoxGood.Items4"), resources.GetString("ComboBoxGood.Items5"), resources.GetString("ComboBoxGood.Items6"), resources.GetString("ComboBoxGood.Items7"), resources.GetString("ComboBoxGood.Items8"), resources.GetString("ComboBoxGood.Items9"), resources.GetString("ComboBoxGood.Items10"), resources.GetString("ComboBoxGood.Items11")})
        Me.ComboBoxGood.Name = "ComboBoxGood"
        '
        'CheckBoxColors
        '
        resources.ApplyResources(Me.CheckBoxColors, "CheckBoxColors")
        Me.CheckBoxColors.Checked = True
        Me.CheckBoxColors.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxColors.Name = "CheckBoxColors"
        Me.CheckBoxColors.UseVisualStyleBackColor = True
        '
        'ButtonGetLogo
        '
        resources.ApplyResources(Me.ButtonGetLogo, "ButtonGetLogo")
        Me.ButtonGetLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonGetLogo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonGetLogo.Image = Global.ScreenReport.My.Resources.Resources.picture
        Me.ButtonGetLogo.Name = "ButtonGetLogo"
        Me.ButtonGetLogo.UseVisualStyleBackColor = True
        '
        'LabelPraxisAdresse
        '
        resources.ApplyResources(Me.LabelPraxisAdresse, "LabelPraxisAdresse")
        Me.LabelPraxisAdresse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelPraxisAdresse.Name = "LabelPraxisAdresse"
        '
        'TextBox_Message_Adresse_Footer
        '
        Me.TextBox_Message_Adresse_Footer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.TextBox_Message_Adresse_Footer, "TextBox_Message_Adresse_Footer")
        Me.TextBox_Message_Adresse_Footer.Name = "TextBox_Message_Adresse_Footer"
        '
        'LabelPraxisKontakt
        '
        resources.ApplyResources(Me.LabelPraxisKontakt, "LabelPraxisKontakt")
        Me.LabelPraxisKontakt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelPraxisKontakt.Name = "LabelPraxisKontakt"
        '
        'TextBox_Message_Phone_Footer
        '
        Me.TextBox_Message_Phone_Footer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.TextBox_Message_Phone_Footer, "TextBox_Message_Phone_Footer")
        Me.TextBox_Message_Phone_Footer.Name = "TextBox_Message_Phone_Footer"
        '
        'PictureBoxPraxisLogo
        '
        resources.ApplyResources(Me.PictureBoxPraxisLogo, "PictureBoxPraxisLogo")
        Me.PictureBoxPraxisLogo.BackColor = System.Drawing.Color.White
        Me.PictureBoxPraxisLogo.Name = "PictureBoxPraxisLogo"
        Me.PictureBoxPraxisLogo.TabStop = False
        '
        'ButtonDeletePraxisLogo
        '
        resources.ApplyResources(Me.ButtonDeletePraxisLogo, "ButtonDeletePraxisLogo")
        Me.ButtonDeletePraxisLogo.BackColor = System.Drawing.Color.Transparent
        Me.ButtonDeletePraxisLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonDeletePraxisLogo.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonDeletePraxisLogo.Image = Global.ScreenReport.My.Resources.Resources.cross
        Me.ButtonDeletePraxisLogo.Name = "ButtonDeletePraxisLogo"
        Me.ButtonDeletePraxisLogo.UseVisualStyleBackColor = False
        '
        'GroupBoxSchrift
        '
        Me.GroupBoxSchrift.Controls.Add(Me.ComboBoxFount)
        Me.GroupBoxSchrift.Controls.Add(Me.LabelFount)
        resources.ApplyResources(Me.GroupBoxSchrift, "GroupBoxSchrift")
        Me.GroupBoxSchrift.Name = "GroupBoxSchrift"
        Me.GroupBoxSchrift.TabStop = False
        '
        'ButtonVorschau
        '
        resources.ApplyResources(Me.ButtonVorschau, "ButtonVorschau")
        Me.ButtonVorschau.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonVorschau.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonVorschau.Image = Global.ScreenReport.My.Resources.Resources.report_magnify
        Me.ButtonVorschau.Name = "ButtonVorschau"
        Me.ButtonVorschau.UseVisualStyleBackColor = True
        '
        'GroupBoxSounds
        '
        Me.GroupBoxSounds.Controls.Add(Me.CheckBoxSound)
        resources.ApplyResources(Me.GroupBoxSounds, "GroupBoxSounds")
        Me.GroupBoxSounds.Name = "GroupBoxSounds"
        Me.GroupBoxSounds.TabStop = False
        '
        'CheckBoxSound
        '
        resources.ApplyResources(Me.CheckBoxSound, "CheckBoxSound")
        Me.CheckBoxSound.Checked = True
        Me.CheckBoxSound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxSound.Name = "CheckBoxSound"
        Me.CheckBoxSound.UseVisualStyleBackColor = True
        '
        'LabelSaveSetting
        '
        resources.ApplyResources(Me.LabelSaveSetting, "LabelSaveSetting")
        Me.LabelSaveSetting.Name = "LabelSaveSetting"
        '
        'PanelSave
        '
        Me.PanelSave.Controls.Add(Me.ProgressBar1)
        Me.PanelSave.Controls.Add(Me.LabelSaveSetting)
        resources.ApplyResources(Me.PanelSave, "PanelSave")
        Me.PanelSave.Name = "PanelSave"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'ComboBoxLocalis
        '
        resources.ApplyResources(Me.ComboBoxLocalis, "ComboBoxLocalis")
        Me.ComboBoxLocalis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLocalis.FormattingEnabled = True
        Me.ComboBoxLocalis.Name = "ComboBoxLocalis"
        '
        'ButtonDeletePraxisImage
        '
        resources.ApplyResources(Me.ButtonDeletePraxisImage, "ButtonDeletePraxisImage")
        Me.ButtonDeletePraxisImage.BackColor = System.Drawing.Color.Transparent
        Me.ButtonDeletePraxisImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonDeletePraxisImage.ForeColor = System.Drawing.Color.Transparent
        Me.ButtonDeletePraxisImage.Image = Global.ScreenReport.My.Resources.Resources.cross
        Me.ButtonDeletePraxisImage.Name = "ButtonDeletePraxisImage"
        Me.ButtonDeletePraxisImage.UseVisualStyleBackColor = False
        '
        'PictureBoxMainImage
        '
        resources.ApplyResources(Me.PictureBoxMainImage, "PictureBoxMainImage")
        Me.PictureBoxMainImage.BackColor = System.Drawing.Color.White
        Me.PictureBoxMainImage.Name = "PictureBoxMainImage"
        Me.PictureBoxMainImage.TabStop = False
        '
        'ButtonGetUpdate
        '
        resources.ApplyResources(Me.ButtonGetUpdate, "ButtonGetUpdate")
        Me.ButtonGetUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonGetUpdate.Image = Global.ScreenReport.My.Resources.Resources.arrow_refresh
        Me.ButtonGetUpdate.Name = "ButtonGetUpdate"
        Me.ButtonGetUpdate.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonStandard)
        Me.GroupBox1.Controls.Add(Me.RadioButtonColor)
        Me.GroupBox1.Controls.Add(Me.PanelColor)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'RadioButtonStandard
        '
        resources.ApplyResources(Me.RadioButtonStandard, "RadioButtonStandard")
        Me.RadioButtonStandard.Name = "RadioButtonStandard"
        Me.RadioButtonStandard.TabStop = True
        Me.RadioButtonStandard.UseVisualStyleBackColor = True
        '
        'RadioButtonColor
        '
        resources.ApplyResources(Me.RadioButtonColor, "RadioButtonColor")
        Me.RadioButtonColor.Name = "RadioButtonColor"
        Me.RadioButtonColor.TabStop = True
        Me.RadioButtonColor.UseVisualStyleBackColor = True
        '
        'PanelColor
        '
        Me.PanelColor.Controls.Add(Me.GutColor)
        Me.PanelColor.Controls.Add(Me.NormalColor)
        Me.PanelColor.Controls.Add(Me.BadColor)
        Me.PanelColor.Controls.Add(Me.Label8)
        Me.PanelColor.Controls.Add(Me.Label1)
        Me.PanelColor.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.PanelColor, "PanelColor")
        Me.PanelColor.Name = "PanelColor"
        '
        'GutColor
        '
        Me.GutColor.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.GutColor, "GutColor")
        Me.GutColor.ForeColor = System.Drawing.Color.DimGray
        Me.GutColor.Name = "GutColor"
        Me.GutColor.UseVisualStyleBackColor = True
        '
        'NormalColor
        '
        Me.NormalColor.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.NormalColor, "NormalColor")
        Me.NormalColor.ForeColor = System.Drawing.Color.DimGray
        Me.NormalColor.Name = "NormalColor"
        Me.NormalColor.UseVisualStyleBackColor = True
        '
        'BadColor
        '
        Me.BadColor.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.BadColor, "BadColor")
        Me.BadColor.ForeColor = System.Drawing.Color.DimGray
        Me.BadColor.Name = "BadColor"
        Me.BadColor.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ComboBoxSoftTyp)
        Me.Panel1.Controls.Add(Me.RadioButtonPDF)
        Me.Panel1.Controls.Add(Me.RadioButtonLocalAndTXT)
        Me.Panel1.Controls.Add(Me.ButtonEmpty)
        Me.Panel1.Controls.Add(Me.TextBoxTitle)
        Me.Panel1.Controls.Add(Me.TextBoxHeader)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBoxAutoSizeSettings)
        Me.GroupBox2.Controls.Add(Me.TrackBarSize)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBoxSize)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Controls.Add(Me.ComboBox3)
        Me.GroupBox2.ForeColor = System.Drawing.Color.DimGray
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'CheckBoxAutoSizeSettings
        '
        resources.ApplyResources(Me.CheckBoxAutoSizeSettings, "CheckBoxAutoSizeSettings")
        Me.CheckBoxAutoSizeSettings.Name = "CheckBoxAutoSizeSettings"
        Me.CheckBoxAutoSizeSettings.UseVisualStyleBackColor = True
        '
        'TrackBarSize
        '
        Me.TrackBarSize.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.TrackBarSize, "TrackBarSize")
        Me.TrackBarSize.Maximum = 200
        Me.TrackBarSize.Minimum = 80
        Me.TrackBarSize.Name = "TrackBarSize"
        Me.TrackBarSize.Value = 80
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Name = "Label13"
        '
        'TextBoxSize
        '
        Me.TextBoxSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.TextBoxSize, "TextBoxSize")
        Me.TextBoxSize.Name = "TextBoxSize"
        Me.TextBoxSize.ReadOnly = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboBox1.Items.AddRange(New Object() {resources.GetString("ComboBox1.Items"), resources.GetString("ComboBox1.Items1"), resources.GetString("ComboBox1.Items2"), resources.GetString("ComboBox1.Items3"), resources.GetString("ComboBox1.Items4"), resources.GetString("ComboBox1.Items5"), resources.GetString("ComboBox1.Items6"), resources.GetString("ComboBox1.Items7"), resources.GetString("ComboBox1.Items8"), resources.GetString("ComboBox1.Items9"), resources.GetString("ComboBox1.Items10"), resources.GetString("ComboBox1.Items11")})
        Me.ComboBox1.Name = "ComboBox1"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox2, "ComboBox2")
        Me.ComboBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboBox2.Items.AddRange(New Object() {resources.GetString("ComboBox2.Items"), resources.GetString("ComboBox2.Items1"), resources.GetString("ComboBox2.Items2"), resources.GetString("ComboBox2.Items3"), resources.GetString("ComboBox2.Items4"), resources.GetString("ComboBox2.Items5"), resources.GetString("ComboBox2.Items6"), resources.GetString("ComboBox2.Items7"), resources.GetString("ComboBox2.Items8"), resources.GetString("ComboBox2.Items9"), resources.GetString("ComboBox2.Items10"), resources.GetString("ComboBox2.Items11")})
        Me.ComboBox2.Name = "ComboBox2"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox3, "ComboBox3")
        Me.ComboBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboBox3.Items.AddRange(New Object() {resources.GetString("ComboBox3.Items"), resources.GetString("ComboBox3.Items1"), resources.GetString("ComboBox3.Items2"), resources.GetString("ComboBox3.Items3"), resources.GetString("ComboBox3.Items4"), resources.GetString("ComboBox3.Items5"), resources.GetString("ComboBox3.Items6"), resources.GetString("ComboBox3.Items7"), resources.GetString("ComboBox3.Items8"), resources.GetString("ComboBox3.Items9"), resources.GetString("ComboBox3.Items10"), resources.GetString("ComboBox3.Items11")})
        Me.ComboBox3.Name = "ComboBox3"
        '
        'FormSetting
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Controls.Add(Me.PanelSave)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonDeletePraxisImage)
        Me.Controls.Add(Me.ButtonDeletePraxisLogo)
        Me.Controls.Add(Me.ComboBoxLocalis)
        Me.Controls.Add(Me.PictureBoxMainImage)
        Me.Controls.Add(Me.GroupBoxSounds)
        Me.Controls.Add(Me.ButtonVorschau)
        Me.Controls.Add(Me.GroupBoxSchrift)
        Me.Controls.Add(Me.ButtonGetLogo)
        Me.Controls.Add(Me.PictureBoxPraxisLogo)
        Me.Controls.Add(Me.LabelPraxisKontakt)
        Me.Controls.Add(Me.TextBox_Message_Phone_Footer)
        Me.Controls.Add(Me.LabelPraxisAdresse)
        Me.Controls.Add(Me.TextBox_Message_Adresse_Footer)
        Me.Controls.Add(Me.CheckBoxColors)
        Me.Controls.Add(Me.GroupBoxFoodlist)
        Me.Controls.Add(Me.RadioButtonWord)
        Me.Controls.Add(Me.ButtonAnotherImage)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.LabelFooter)
        Me.Controls.Add(Me.TextBoxFooter)
        Me.Controls.Add(Me.ButtonGetUpdate)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Name = "FormSetting"
        Me.GroupBoxFoodlist.ResumeLayout(False)
        Me.GroupBoxFoodlist.PerformLayout()
        CType(Me.PictureBoxPraxisLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSchrift.ResumeLayout(False)
        Me.GroupBoxSounds.ResumeLayout(False)
        Me.GroupBoxSounds.PerformLayout()
        Me.PanelSave.ResumeLayout(False)
        CType(Me.PictureBoxMainImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelColor.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.TrackBarSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxHeader As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTitle As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFooter As System.Windows.Forms.TextBox
    Friend WithEvents LabelFooter As System.Windows.Forms.Label
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonAnotherImage As System.Windows.Forms.Button
    Friend WithEvents RadioButtonWord As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPDF As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLocalAndTXT As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxSoftTyp As System.Windows.Forms.ComboBox
    Friend WithEvents LabelFount As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFount As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonEmpty As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBoxFoodlist As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxColors As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxBeed As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxNormal As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxGood As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMaxNorm As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMinNorn As System.Windows.Forms.TextBox
    Friend WithEvents ButtonGetLogo As System.Windows.Forms.Button
    Friend WithEvents LabelPraxisAdresse As System.Windows.Forms.Label
    Friend WithEvents TextBox_Message_Adresse_Footer As System.Windows.Forms.TextBox
    Friend WithEvents LabelPraxisKontakt As System.Windows.Forms.Label
    Friend WithEvents TextBox_Message_Phone_Footer As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxPraxisLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonDeletePraxisLogo As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSchrift As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonVorschau As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSounds As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxSound As System.Windows.Forms.CheckBox
    Friend WithEvents LabelSaveSetting As System.Windows.Forms.Label
    Friend WithEvents PanelSave As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxLocalis As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ButtonDeletePraxisImage As System.Windows.Forms.Button
    Friend WithEvents PictureBoxMainImage As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonGetUpdate As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BadColor As System.Windows.Forms.Button
    Friend WithEvents NormalColor As System.Windows.Forms.Button
    Friend WithEvents GutColor As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonColor As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonStandard As System.Windows.Forms.RadioButton
    Friend WithEvents PanelColor As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TrackBarSize As System.Windows.Forms.TrackBar
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSize As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxAutoSizeSettings As System.Windows.Forms.CheckBox
End Class
