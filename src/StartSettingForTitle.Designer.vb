<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartSettingForTitle
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartSettingForTitle))
        Me.LabelPraxisAdresse = New System.Windows.Forms.Label()
        Me.TextBox_Message_Datum = New System.Windows.Forms.TextBox()
        Me.LabelFooter = New System.Windows.Forms.Label()
        Me.TextBox_Message_Name = New System.Windows.Forms.TextBox()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelPraxisAdresse
        '
        resources.ApplyResources(Me.LabelPraxisAdresse, "LabelPraxisAdresse")
        Me.LabelPraxisAdresse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelPraxisAdresse.Name = "LabelPraxisAdresse"
        '
        'TextBox_Message_Datum
        '
        Me.TextBox_Message_Datum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.TextBox_Message_Datum, "TextBox_Message_Datum")
        Me.TextBox_Message_Datum.Name = "TextBox_Message_Datum"
        '
        'LabelFooter
        '
        resources.ApplyResources(Me.LabelFooter, "LabelFooter")
        Me.LabelFooter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelFooter.Name = "LabelFooter"
        '
        'TextBox_Message_Name
        '
        Me.TextBox_Message_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.TextBox_Message_Name, "TextBox_Message_Name")
        Me.TextBox_Message_Name.Name = "TextBox_Message_Name"
        '
        'ButtonOk
        '
        Me.ButtonOk.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.ButtonOk, "ButtonOk")
        Me.ButtonOk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonOk.Image = My.Resources.Resources.tick
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'StartSettingForTitle
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.LabelPraxisAdresse)
        Me.Controls.Add(Me.TextBox_Message_Datum)
        Me.Controls.Add(Me.LabelFooter)
        Me.Controls.Add(Me.TextBox_Message_Name)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartSettingForTitle"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelPraxisAdresse As System.Windows.Forms.Label
    Friend WithEvents TextBox_Message_Datum As System.Windows.Forms.TextBox
    Friend WithEvents LabelFooter As System.Windows.Forms.Label
    Friend WithEvents TextBox_Message_Name As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
End Class
