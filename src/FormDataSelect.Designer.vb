<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDataSelect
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
        Me.CheckedListBoxDate = New System.Windows.Forms.CheckedListBox()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CheckedListBoxDate
        '
        Me.CheckedListBoxDate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBoxDate.CheckOnClick = True
        Me.CheckedListBoxDate.Location = New System.Drawing.Point(12, 12)
        Me.CheckedListBoxDate.Name = "CheckedListBoxDate"
        Me.CheckedListBoxDate.Size = New System.Drawing.Size(236, 244)
        '
        'ButtonOk
        '
        Me.ButtonOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOk.Image = My.Resources.Resources.tick
        Me.ButtonOk.Location = New System.Drawing.Point(148, 266)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(100, 30)
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'FormDataSelect
        '
        Me.AcceptButton = Me.ButtonOk
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(260, 308)
        Me.Controls.Add(Me.CheckedListBoxDate)
        Me.Controls.Add(Me.ButtonOk)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDataSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = My.Resources.MyStrings.DatumEpikrise_Columns
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckedListBoxDate As System.Windows.Forms.CheckedListBox
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
End Class
