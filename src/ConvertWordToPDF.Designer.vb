<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConvertWordToPDF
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelReport = New System.Windows.Forms.Label()
        Me.ButtonConvert = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelReport
        '
        Me.LabelReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelReport.Location = New System.Drawing.Point(12, 12)
        Me.LabelReport.Name = "LabelReport"
        Me.LabelReport.Size = New System.Drawing.Size(376, 40)
        '
        'ButtonConvert
        '
        Me.ButtonConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonConvert.Image = My.Resources.Resources.WordToPDF
        Me.ButtonConvert.Location = New System.Drawing.Point(268, 62)
        Me.ButtonConvert.Name = "ButtonConvert"
        Me.ButtonConvert.Size = New System.Drawing.Size(120, 30)
        Me.ButtonConvert.Text = "PDF"
        Me.ButtonConvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonConvert.UseVisualStyleBackColor = True
        '
        'ConvertWordToPDF
        '
        Me.AcceptButton = Me.ButtonConvert
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(400, 104)
        Me.Controls.Add(Me.LabelReport)
        Me.Controls.Add(Me.ButtonConvert)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConvertWordToPDF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDF"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelReport As System.Windows.Forms.Label
    Friend WithEvents ButtonConvert As System.Windows.Forms.Button
End Class
