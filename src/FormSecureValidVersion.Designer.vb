<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSecureValidVersion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSecureValidVersion))
        Me.TextBoxKey = New System.Windows.Forms.TextBox()
        Me.TextBoxSerial = New System.Windows.Forms.TextBox()
        Me.ButtonAnotherImage = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBoxKey
        '
        resources.ApplyResources(Me.TextBoxKey, "TextBoxKey")
        Me.TextBoxKey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBoxKey.Name = "TextBoxKey"
        '
        'TextBoxSerial
        '
        resources.ApplyResources(Me.TextBoxSerial, "TextBoxSerial")
        Me.TextBoxSerial.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TextBoxSerial.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBoxSerial.Name = "TextBoxSerial"
        Me.TextBoxSerial.ReadOnly = True
        '
        'ButtonAnotherImage
        '
        resources.ApplyResources(Me.ButtonAnotherImage, "ButtonAnotherImage")
        Me.ButtonAnotherImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonAnotherImage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonAnotherImage.Image = My.Resources.Resources.tick
        Me.ButtonAnotherImage.Name = "ButtonAnotherImage"
        Me.ButtonAnotherImage.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FormSecureValidVersion
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ButtonAnotherImage)
        Me.Controls.Add(Me.TextBoxSerial)
        Me.Controls.Add(Me.TextBoxKey)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSecureValidVersion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxKey As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSerial As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAnotherImage As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
