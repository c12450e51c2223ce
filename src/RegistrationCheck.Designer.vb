<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistrationCheck
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegistrationCheck))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TextBoxSearh = New System.Windows.Forms.TextBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonSelection = New System.Windows.Forms.Button()
        Me.CheckBoxSerch = New System.Windows.Forms.CheckBox()
        Me.ButtonOpen = New System.Windows.Forms.Button()
        Me.ButtonStartMenu = New System.Windows.Forms.Button()
        Me.DataGridViewPacients = New System.Windows.Forms.DataGridView()
        CType(Me.DataGridViewPacients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxSearh
        '
        resources.ApplyResources(Me.TextBoxSearh, "TextBoxSearh")
        Me.TextBoxSearh.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSearh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSearh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBoxSearh.Name = "TextBoxSearh"
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonCancel.Image = My.Resources.Resources.cross32
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonSelection
        '
        resources.ApplyResources(Me.ButtonSelection, "ButtonSelection")
        Me.ButtonSelection.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonSelection.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonSelection.Image = My.Resources.Resources.curriculum_vitae_Ok
        Me.ButtonSelection.Name = "ButtonSelection"
        Me.ButtonSelection.UseVisualStyleBackColor = True
        '
        'CheckBoxSerch
        '
        resources.ApplyResources(Me.CheckBoxSerch, "CheckBoxSerch")
        Me.CheckBoxSerch.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.CheckBoxSerch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CheckBoxSerch.Name = "CheckBoxSerch"
        Me.CheckBoxSerch.UseVisualStyleBackColor = False
        '
        'ButtonOpen
        '
        resources.ApplyResources(Me.ButtonOpen, "ButtonOpen")
        Me.ButtonOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonOpen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonOpen.Image = My.Resources.Resources.folder_vertical_document
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.UseVisualStyleBackColor = True
        '
        'ButtonStartMenu
        '
        resources.ApplyResources(Me.ButtonStartMenu, "ButtonStartMenu")
        Me.ButtonStartMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ButtonStartMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonStartMenu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonStartMenu.Image = My.Resources.Resources.page_edit
        Me.ButtonStartMenu.Name = "ButtonStartMenu"
        Me.ButtonStartMenu.UseVisualStyleBackColor = False
        '
        'DataGridViewPacients
        '
        Me.DataGridViewPacients.AllowUserToAddRows = False
        Me.DataGridViewPacients.AllowUserToDeleteRows = False
        Me.DataGridViewPacients.AllowUserToResizeRows = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewPacients.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.DataGridViewPacients, "DataGridViewPacients")
        Me.DataGridViewPacients.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewPacients.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.DataGridViewPacients.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridViewPacients.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SunkenHorizontal
        Me.DataGridViewPacients.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DataGridViewPacients.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewPacients.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewPacients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewPacients.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.DarkMagenta
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewPacients.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewPacients.GridColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.DataGridViewPacients.MultiSelect = False
        Me.DataGridViewPacients.Name = "DataGridViewPacients"
        Me.DataGridViewPacients.ReadOnly = True
        Me.DataGridViewPacients.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewPacients.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewPacients.RowHeadersVisible = False
        Me.DataGridViewPacients.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(98, Byte), Integer), CType(CType(110, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.DataGridViewPacients.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewPacients.RowTemplate.Height = 40
        Me.DataGridViewPacients.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'RegistrationCheck
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Controls.Add(Me.ButtonStartMenu)
        Me.Controls.Add(Me.ButtonOpen)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSelection)
        Me.Controls.Add(Me.TextBoxSearh)
        Me.Controls.Add(Me.DataGridViewPacients)
        Me.Controls.Add(Me.CheckBoxSerch)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegistrationCheck"
        CType(Me.DataGridViewPacients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxSearh As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSelection As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSerch As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonOpen As System.Windows.Forms.Button
    Friend WithEvents ButtonStartMenu As System.Windows.Forms.Button
    Protected WithEvents DataGridViewPacients As System.Windows.Forms.DataGridView

End Class
