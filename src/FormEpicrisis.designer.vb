Partial Class FormEpicrisis
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEpicrisis))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewPacients = New System.Windows.Forms.DataGridView()
        Me.ButtonExportMedEpicris = New System.Windows.Forms.Button()
        Me.DataGridViewEpicrise = New System.Windows.Forms.DataGridView()
        Me.TimerStartLoadEpicris = New System.Windows.Forms.Timer(Me.components)
        Me.TimerBlinkButton = New System.Windows.Forms.Timer(Me.components)
        Me.LabelLoad = New System.Windows.Forms.Label()
        Me.ButtonExportProduktEpicris = New System.Windows.Forms.Button()
        Me.CheckBoxSerch = New System.Windows.Forms.CheckBox()
        Me.TextBoxSearh = New System.Windows.Forms.TextBox()
        Me.TextBoxSearh1 = New System.Windows.Forms.TextBox()
        Me.CheckBoxSelectAll = New System.Windows.Forms.CheckBox()
        Me.LoadPanel = New System.Windows.Forms.Panel()
        Me.LabelGroup = New System.Windows.Forms.Label()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.Labelinfo = New System.Windows.Forms.Label()
        Me.ProgressBarWork = New System.Windows.Forms.ProgressBar()
        Me.TrackBarDisp = New System.Windows.Forms.TrackBar()
        Me.LabelDisp = New System.Windows.Forms.Label()
        Me.PanelPacient = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonPatientenauswahl = New System.Windows.Forms.Button()
        Me.PanelEpic = New System.Windows.Forms.Panel()
        Me.Button_Date_Selected = New System.Windows.Forms.Button()
        Me.Timerword = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ButtonDeleteItems = New System.Windows.Forms.Button()
        Me.ButtonVorschau = New System.Windows.Forms.Button()
        Me.ComboBoxDate = New System.Windows.Forms.ComboBox()
        Me.LabelText = New System.Windows.Forms.Label()
        Me.ButtonDeleteSelectedDate = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonCancelDelete = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.DataGridViewPacients, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewEpicrise, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LoadPanel.SuspendLayout()
        CType(Me.TrackBarDisp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPacient.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelEpic.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewPacients
        '
        Me.DataGridViewPacients.AllowUserToAddRows = False
        Me.DataGridViewPacients.AllowUserToDeleteRows = False
        Me.DataGridViewPacients.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewPacients.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DataGridViewPacients, "DataGridViewPacients")
        Me.DataGridViewPacients.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewPacients.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.DataGridViewPacients.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewPacients.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SunkenHorizontal
        Me.DataGridViewPacients.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DataGridViewPacients.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewPacients.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewPacients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewPacients.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.DarkMagenta
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewPacients.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewPacients.GridColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.DataGridViewPacients.MultiSelect = False
        Me.DataGridViewPacients.Name = "DataGridViewPacients"
        Me.DataGridViewPacients.ReadOnly = True
        Me.DataGridViewPacients.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewPacients.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewPacients.RowHeadersVisible = False
        Me.DataGridViewPacients.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.DataGridViewPacients.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewPacients.RowTemplate.Height = 40
        Me.DataGridViewPacients.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ButtonExportMedEpicris
        '
        resources.ApplyResources(Me.ButtonExportMedEpicris, "ButtonExportMedEpicris")
        Me.ButtonExportMedEpicris.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonExportMedEpicris.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonExportMedEpicris.Image = My.Resources.Resources.document_export_epicrise
        Me.ButtonExportMedEpicris.Name = "ButtonExportMedEpicris"
        Me.ButtonExportMedEpicris.UseVisualStyleBackColor = True
        '
        'DataGridViewEpicrise
        '
        Me.DataGridViewEpicrise.AllowUserToAddRows = False
        Me.DataGridViewEpicrise.AllowUserToDeleteRows = False
        Me.DataGridViewEpicrise.AllowUserToResizeRows = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewEpicrise.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.DataGridViewEpicrise, "DataGridViewEpicrise")
        Me.DataGridViewEpicrise.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewEpicrise.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.DataGridViewEpicrise.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewEpicrise.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SunkenHorizontal
        Me.DataGridViewEpicrise.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DataGridViewEpicrise.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewEpicrise.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewEpicrise.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewEpicrise.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.DarkMagenta
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewEpicrise.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewEpicrise.GridColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.DataGridViewEpicrise.MultiSelect = False
        Me.DataGridViewEpicrise.Name = "DataGridViewEpicrise"
        Me.DataGridViewEpicrise.ReadOnly = True
        Me.DataGridViewEpicrise.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewEpicrise.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewEpicrise.RowHeadersVisible = False
        Me.DataGridViewEpicrise.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.DataGridViewEpicrise.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewEpicrise.RowTemplate.Height = 40
        Me.DataGridViewEpicrise.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TimerStartLoadEpicris
        '
        Me.TimerStartLoadEpicris.Interval = 200
        '
        'TimerBlinkButton
        '
        Me.TimerBlinkButton.Interval = 600
        '
        'LabelLoad
        '
        resources.ApplyResources(Me.LabelLoad, "LabelLoad")
        Me.LabelLoad.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.LabelLoad.ForeColor = System.Drawing.Color.Gray
        Me.LabelLoad.Name = "LabelLoad"
        '
        'ButtonExportProduktEpicris
        '
        resources.ApplyResources(Me.ButtonExportProduktEpicris, "ButtonExportProduktEpicris")
        Me.ButtonExportProduktEpicris.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonExportProduktEpicris.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonExportProduktEpicris.Image = My.Resources.Resources.directory_listing_Export
        Me.ButtonExportProduktEpicris.Name = "ButtonExportProduktEpicris"
        Me.ButtonExportProduktEpicris.UseVisualStyleBackColor = True
        '
        'CheckBoxSerch
        '
        resources.ApplyResources(Me.CheckBoxSerch, "CheckBoxSerch")
        Me.CheckBoxSerch.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.CheckBoxSerch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CheckBoxSerch.Name = "CheckBoxSerch"
        Me.CheckBoxSerch.UseVisualStyleBackColor = False
        '
        'TextBoxSearh
        '
        Me.TextBoxSearh.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSearh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSearh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.TextBoxSearh, "TextBoxSearh")
        Me.TextBoxSearh.Name = "TextBoxSearh"
        '
        'TextBoxSearh1
        '
        resources.ApplyResources(Me.TextBoxSearh1, "TextBoxSearh1")
        Me.TextBoxSearh1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSearh1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSearh1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBoxSearh1.Name = "TextBoxSearh1"
        '
        'CheckBoxSelectAll
        '
        resources.ApplyResources(Me.CheckBoxSelectAll, "CheckBoxSelectAll")
        Me.CheckBoxSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.CheckBoxSelectAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CheckBoxSelectAll.Name = "CheckBoxSelectAll"
        Me.CheckBoxSelectAll.UseVisualStyleBackColor = False
        '
        'LoadPanel
        '
        resources.ApplyResources(Me.LoadPanel, "LoadPanel")
        Me.LoadPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.LoadPanel.Controls.Add(Me.LabelGroup)
        Me.LoadPanel.Controls.Add(Me.LabelName)
        Me.LoadPanel.Controls.Add(Me.Labelinfo)
        Me.LoadPanel.Controls.Add(Me.ProgressBarWork)
        Me.LoadPanel.Controls.Add(Me.LabelLoad)
        Me.LoadPanel.Name = "LoadPanel"
        '
        'LabelGroup
        '
        resources.ApplyResources(Me.LabelGroup, "LabelGroup")
        Me.LabelGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelGroup.Name = "LabelGroup"
        '
        'LabelName
        '
        resources.ApplyResources(Me.LabelName, "LabelName")
        Me.LabelName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelName.Name = "LabelName"
        '
        'Labelinfo
        '
        resources.ApplyResources(Me.Labelinfo, "Labelinfo")
        Me.Labelinfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Labelinfo.Name = "Labelinfo"
        '
        'ProgressBarWork
        '
        resources.ApplyResources(Me.ProgressBarWork, "ProgressBarWork")
        Me.ProgressBarWork.MarqueeAnimationSpeed = 10
        Me.ProgressBarWork.Maximum = 1
        Me.ProgressBarWork.Name = "ProgressBarWork"
        Me.ProgressBarWork.Step = 1
        '
        'TrackBarDisp
        '
        resources.ApplyResources(Me.TrackBarDisp, "TrackBarDisp")
        Me.TrackBarDisp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TrackBarDisp.Maximum = 100
        Me.TrackBarDisp.Name = "TrackBarDisp"
        Me.TrackBarDisp.Value = 1
        '
        'LabelDisp
        '
        resources.ApplyResources(Me.LabelDisp, "LabelDisp")
        Me.LabelDisp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelDisp.Name = "LabelDisp"
        '
        'PanelPacient
        '
        resources.ApplyResources(Me.PanelPacient, "PanelPacient")
        Me.PanelPacient.Controls.Add(Me.TableLayoutPanel2)
        Me.PanelPacient.Controls.Add(Me.DataGridViewPacients)
        Me.PanelPacient.Controls.Add(Me.TextBoxSearh)
        Me.PanelPacient.Controls.Add(Me.ButtonPatientenauswahl)
        Me.PanelPacient.Controls.Add(Me.CheckBoxSerch)
        Me.PanelPacient.Name = "PanelPacient"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.LabelDisp, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TrackBarDisp, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'ButtonPatientenauswahl
        '
        resources.ApplyResources(Me.ButtonPatientenauswahl, "ButtonPatientenauswahl")
        Me.ButtonPatientenauswahl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonPatientenauswahl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ButtonPatientenauswahl.Image = My.Resources.Resources.curriculum_vitae
        Me.ButtonPatientenauswahl.Name = "ButtonPatientenauswahl"
        Me.ButtonPatientenauswahl.UseVisualStyleBackColor = True
        '
        'PanelEpic
        '
        resources.ApplyResources(Me.PanelEpic, "PanelEpic")
        Me.PanelEpic.Controls.Add(Me.LoadPanel)
        Me.PanelEpic.Controls.Add(Me.DataGridViewEpicrise)
        Me.PanelEpic.Controls.Add(Me.TextBoxSearh1)
        Me.PanelEpic.Name = "PanelEpic"
        '
        'Button_Date_Selected
        '
        resources.ApplyResources(Me.Button_Date_Selected, "Button_Date_Selected")
        Me.Button_Date_Selected.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button_Date_Selected.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button_Date_Selected.Image = My.Resources.Resources.calendar
        Me.Button_Date_Selected.Name = "Button_Date_Selected"
        Me.Button_Date_Selected.UseVisualStyleBackColor = True
        '
        'Timerword
        '
        Me.Timerword.Interval = 1500
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.Image = My.Resources.Resources.page_edit
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ButtonDeleteItems
        '
        resources.ApplyResources(Me.ButtonDeleteItems, "ButtonDeleteItems")
        Me.ButtonDeleteItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonDeleteItems.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonDeleteItems.Image = My.Resources.Resources.document_cancel
        Me.ButtonDeleteItems.Name = "ButtonDeleteItems"
        Me.ButtonDeleteItems.UseVisualStyleBackColor = True
        '
        'ButtonVorschau
        '
        resources.ApplyResources(Me.ButtonVorschau, "ButtonVorschau")
        Me.ButtonVorschau.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonVorschau.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonVorschau.Image = My.Resources.Resources.report_magnify
        Me.ButtonVorschau.Name = "ButtonVorschau"
        Me.ButtonVorschau.UseVisualStyleBackColor = True
        '
        'ComboBoxDate
        '
        resources.ApplyResources(Me.ComboBoxDate, "ComboBoxDate")
        Me.ComboBoxDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ComboBoxDate.FormattingEnabled = True
        Me.ComboBoxDate.Name = "ComboBoxDate"
        '
        'LabelText
        '
        resources.ApplyResources(Me.LabelText, "LabelText")
        Me.LabelText.Name = "LabelText"
        '
        'ButtonDeleteSelectedDate
        '
        resources.ApplyResources(Me.ButtonDeleteSelectedDate, "ButtonDeleteSelectedDate")
        Me.ButtonDeleteSelectedDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ButtonDeleteSelectedDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonDeleteSelectedDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonDeleteSelectedDate.Image = My.Resources.Resources.cross32
        Me.ButtonDeleteSelectedDate.Name = "ButtonDeleteSelectedDate"
        Me.ButtonDeleteSelectedDate.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.ButtonCancelDelete)
        Me.Panel1.Controls.Add(Me.ButtonDeleteSelectedDate)
        Me.Panel1.Controls.Add(Me.LabelText)
        Me.Panel1.Controls.Add(Me.ComboBoxDate)
        Me.Panel1.Name = "Panel1"
        '
        'ButtonCancelDelete
        '
        resources.ApplyResources(Me.ButtonCancelDelete, "ButtonCancelDelete")
        Me.ButtonCancelDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ButtonCancelDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonCancelDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonCancelDelete.Image = My.Resources.Resources.arrow_stap_back
        Me.ButtonCancelDelete.Name = "ButtonCancelDelete"
        Me.ButtonCancelDelete.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxSelectAll, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Button_Date_Selected, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonVorschau, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonExportProduktEpicris, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonExportMedEpicris, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonDeleteItems, 0, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'FormEpicrisis
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PanelEpic)
        Me.Controls.Add(Me.PanelPacient)
        Me.Name = "FormEpicrisis"
        CType(Me.DataGridViewPacients, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewEpicrise, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LoadPanel.ResumeLayout(False)
        CType(Me.TrackBarDisp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPacient.ResumeLayout(False)
        Me.PanelPacient.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.PanelEpic.ResumeLayout(False)
        Me.PanelEpic.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Protected WithEvents DataGridViewPacients As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonExportMedEpicris As System.Windows.Forms.Button
    Protected WithEvents DataGridViewEpicrise As System.Windows.Forms.DataGridView
    Friend WithEvents TimerStartLoadEpicris As System.Windows.Forms.Timer
    Friend WithEvents TimerBlinkButton As System.Windows.Forms.Timer
End Class
