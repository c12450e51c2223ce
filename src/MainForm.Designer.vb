<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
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

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.PictureBoxClippers = New System.Windows.Forms.PictureBox()
        Me.TimerFullScreenShot = New System.Windows.Forms.Timer(Me.components)
        Me.TimerClippersScreenShot = New System.Windows.Forms.Timer(Me.components)
        Me.TimerKeyboardMonitoring = New System.Windows.Forms.Timer(Me.components)
        Me.MyToolMenu = New System.Windows.Forms.MenuStrip()
        Me.QuickShotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolQuickShot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolClippers = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportEpikriseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BildToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.FarbwechselTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilzstiftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlueRectangleTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedRectangleTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlueCircleTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedCirkleTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GelbStiftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForwardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VorschauToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportWordToPDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerFormMonitoring = New System.Windows.Forms.Timer(Me.components)
        Me.PanelPics = New System.Windows.Forms.Panel()
        Me.TimerSlowClose = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PanelLoadMenu = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LoadPanel = New System.Windows.Forms.Panel()
        CType(Me.PictureBoxClippers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MyToolMenu.SuspendLayout()
        Me.PanelPics.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelLoadMenu.SuspendLayout()
        Me.LoadPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBoxClippers
        '
        Me.PictureBoxClippers.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.PictureBoxClippers, "PictureBoxClippers")
        Me.PictureBoxClippers.Name = "PictureBoxClippers"
        Me.PictureBoxClippers.TabStop = False
        '
        'TimerFullScreenShot
        '
        Me.TimerFullScreenShot.Interval = 400
        '
        'TimerClippersScreenShot
        '
        Me.TimerClippersScreenShot.Interval = 300
        '
        'MyToolMenu
        '
        Me.MyToolMenu.BackgroundImage = My.Resources.Resources.FONIMAGELIHTBLUE
        resources.ApplyResources(Me.MyToolMenu, "MyToolMenu")
        Me.MyToolMenu.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MyToolMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuickShotToolStripMenuItem, Me.ExportEpikriseMenuItem, Me.BildToolStrip, Me.FarbwechselTool, Me.FilzstiftToolStripMenuItem, Me.BackToolStrip, Me.ForwardToolStripMenuItem, Me.VorschauToolStripMenuItem, Me.ToolCancel, Me.StartPageToolStripMenuItem, Me.ReportWordToPDF, Me.ToolSetting})
        Me.MyToolMenu.Name = "MyToolMenu"
        '
        'QuickShotToolStripMenuItem
        '
        Me.QuickShotToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolQuickShot, Me.ToolClippers})
        Me.QuickShotToolStripMenuItem.Image = My.Resources.Resources.camera_black1
        Me.QuickShotToolStripMenuItem.Name = "QuickShotToolStripMenuItem"
        resources.ApplyResources(Me.QuickShotToolStripMenuItem, "QuickShotToolStripMenuItem")
        '
        'ToolQuickShot
        '
        Me.ToolQuickShot.Image = My.Resources.Resources.camera_black1
        Me.ToolQuickShot.Name = "ToolQuickShot"
        resources.ApplyResources(Me.ToolQuickShot, "ToolQuickShot")
        '
        'ToolClippers
        '
        Me.ToolClippers.Image = My.Resources.Resources.cutScreen
        Me.ToolClippers.Name = "ToolClippers"
        resources.ApplyResources(Me.ToolClippers, "ToolClippers")
        '
        'ExportEpikriseMenuItem
        '
        Me.ExportEpikriseMenuItem.Image = My.Resources.Resources.directory_listing
        Me.ExportEpikriseMenuItem.Name = "ExportEpikriseMenuItem"
        resources.ApplyResources(Me.ExportEpikriseMenuItem, "ExportEpikriseMenuItem")
        '
        'BildToolStrip
        '
        Me.BildToolStrip.Image = My.Resources.Resources.picture_go
        Me.BildToolStrip.Name = "BildToolStrip"
        resources.ApplyResources(Me.BildToolStrip, "BildToolStrip")
        '
        'FarbwechselTool
        '
        Me.FarbwechselTool.Image = My.Resources.Resources.invert_pics_smart
        Me.FarbwechselTool.Name = "FarbwechselTool"
        resources.ApplyResources(Me.FarbwechselTool, "FarbwechselTool")
        '
        'FilzstiftToolStripMenuItem
        '
        Me.FilzstiftToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BlueRectangleTool, Me.RedRectangleTool, Me.BlueCircleTool, Me.RedCirkleTool, Me.ArrowToolStripMenuItem, Me.GelbStiftToolStripMenuItem})
        Me.FilzstiftToolStripMenuItem.Image = My.Resources.Resources.brushes
        Me.FilzstiftToolStripMenuItem.Name = "FilzstiftToolStripMenuItem"
        resources.ApplyResources(Me.FilzstiftToolStripMenuItem, "FilzstiftToolStripMenuItem")
        '
        'BlueRectangleTool
        '
        Me.BlueRectangleTool.Image = My.Resources.Resources.layer_shape
        Me.BlueRectangleTool.Name = "BlueRectangleTool"
        resources.ApplyResources(Me.BlueRectangleTool, "BlueRectangleTool")
        '
        'RedRectangleTool
        '
        Me.RedRectangleTool.Image = My.Resources.Resources.layer_shape_red
        Me.RedRectangleTool.Name = "RedRectangleTool"
        resources.ApplyResources(Me.RedRectangleTool, "RedRectangleTool")
        '
        'BlueCircleTool
        '
        Me.BlueCircleTool.Image = My.Resources.Resources.layer_shape_ellipse
        Me.BlueCircleTool.Name = "BlueCircleTool"
        resources.ApplyResources(Me.BlueCircleTool, "BlueCircleTool")
        '
        'RedCirkleTool
        '
        Me.RedCirkleTool.Image = My.Resources.Resources.layer_shape_ellipse_RED
        Me.RedCirkleTool.Name = "RedCirkleTool"
        resources.ApplyResources(Me.RedCirkleTool, "RedCirkleTool")
        '
        'ArrowToolStripMenuItem
        '
        Me.ArrowToolStripMenuItem.Image = My.Resources.Resources.draw_line
        Me.ArrowToolStripMenuItem.Name = "ArrowToolStripMenuItem"
        resources.ApplyResources(Me.ArrowToolStripMenuItem, "ArrowToolStripMenuItem")
        '
        'GelbStiftToolStripMenuItem
        '
        Me.GelbStiftToolStripMenuItem.Image = My.Resources.Resources.billiard_marker_Gelb
        Me.GelbStiftToolStripMenuItem.Name = "GelbStiftToolStripMenuItem"
        resources.ApplyResources(Me.GelbStiftToolStripMenuItem, "GelbStiftToolStripMenuItem")
        '
        'BackToolStrip
        '
        Me.BackToolStrip.Image = My.Resources.Resources.arrow_stap_back
        Me.BackToolStrip.Name = "BackToolStrip"
        resources.ApplyResources(Me.BackToolStrip, "BackToolStrip")
        '
        'ForwardToolStripMenuItem
        '
        Me.ForwardToolStripMenuItem.Image = My.Resources.Resources.arrow_redo
        Me.ForwardToolStripMenuItem.Name = "ForwardToolStripMenuItem"
        resources.ApplyResources(Me.ForwardToolStripMenuItem, "ForwardToolStripMenuItem")
        '
        'VorschauToolStripMenuItem
        '
        Me.VorschauToolStripMenuItem.Image = My.Resources.Resources.report_magnify
        Me.VorschauToolStripMenuItem.Name = "VorschauToolStripMenuItem"
        resources.ApplyResources(Me.VorschauToolStripMenuItem, "VorschauToolStripMenuItem")
        '
        'ToolCancel
        '
        Me.ToolCancel.Image = My.Resources.Resources.page_edit
        Me.ToolCancel.Name = "ToolCancel"
        resources.ApplyResources(Me.ToolCancel, "ToolCancel")
        '
        'StartPageToolStripMenuItem
        '
        Me.StartPageToolStripMenuItem.Image = My.Resources.Resources.Create_Empty_File
        Me.StartPageToolStripMenuItem.Name = "StartPageToolStripMenuItem"
        resources.ApplyResources(Me.StartPageToolStripMenuItem, "StartPageToolStripMenuItem")
        '
        'ReportWordToPDF
        '
        Me.ReportWordToPDF.Image = My.Resources.Resources.WordToPDF
        Me.ReportWordToPDF.Name = "ReportWordToPDF"
        resources.ApplyResources(Me.ReportWordToPDF, "ReportWordToPDF")
        '
        'ToolSetting
        '
        Me.ToolSetting.Image = My.Resources.Resources.cog
        Me.ToolSetting.Name = "ToolSetting"
        resources.ApplyResources(Me.ToolSetting, "ToolSetting")
        '
        'PanelPics
        '
        resources.ApplyResources(Me.PanelPics, "PanelPics")
        Me.PanelPics.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelPics.Controls.Add(Me.LoadPanel)
        Me.PanelPics.Controls.Add(Me.PictureBoxClippers)
        Me.PanelPics.Name = "PanelPics"
        '
        'TimerSlowClose
        '
        Me.TimerSlowClose.Interval = 1000
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackgroundImage = My.Resources.Resources.FONIMAGELIHTBLUE
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.MyToolMenu, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelPics, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'PanelLoadMenu
        '
        Me.PanelLoadMenu.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelLoadMenu, "PanelLoadMenu")
        Me.PanelLoadMenu.Name = "PanelLoadMenu"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Name = "Label1"
        '
        'LoadPanel
        '
        resources.ApplyResources(Me.LoadPanel, "LoadPanel")
        Me.LoadPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.LoadPanel.Controls.Add(Me.PanelLoadMenu)
        Me.LoadPanel.Controls.Add(Me.ProgressBar1)
        Me.LoadPanel.Name = "LoadPanel"
        '
        'MainForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.MainMenuStrip = Me.MyToolMenu
        Me.Name = "MainForm"
        Me.TopMost = True
        CType(Me.PictureBoxClippers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MyToolMenu.ResumeLayout(False)
        Me.MyToolMenu.PerformLayout()
        Me.PanelPics.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelLoadMenu.ResumeLayout(False)
        Me.LoadPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBoxClippers As System.Windows.Forms.PictureBox
    Friend WithEvents TimerFullScreenShot As System.Windows.Forms.Timer
    Friend WithEvents TimerClippersScreenShot As System.Windows.Forms.Timer
    Friend WithEvents TimerKeyboardMonitoring As System.Windows.Forms.Timer
    Friend WithEvents MyToolMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents QuickShotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolClippers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolQuickShot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilzstiftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlueRectangleTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedRectangleTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlueCircleTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedCirkleTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerFormMonitoring As System.Windows.Forms.Timer
    Friend WithEvents PanelPics As Panel
    Friend WithEvents ExportEpikriseMenuItem As ToolStripMenuItem
    Friend WithEvents ForwardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FarbwechselTool As ToolStripMenuItem
    Friend WithEvents VorschauToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StartPageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArrowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReportWordToPDF As ToolStripMenuItem
    Friend WithEvents GelbStiftToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TimerSlowClose As Timer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LoadPanel As Panel
    Friend WithEvents PanelLoadMenu As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
End Class
