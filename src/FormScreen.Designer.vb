<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormScreen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormScreen))
        Me.PictureBoxClippers = New System.Windows.Forms.PictureBox()
        Me.PanelPics = New System.Windows.Forms.Panel()
        CType(Me.PictureBoxClippers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPics.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBoxClippers
        '
        Me.PictureBoxClippers.Cursor = System.Windows.Forms.Cursors.Cross
        resources.ApplyResources(Me.PictureBoxClippers, "PictureBoxClippers")
        Me.PictureBoxClippers.Name = "PictureBoxClippers"
        Me.PictureBoxClippers.TabStop = False
        '
        'PanelPics
        '
        resources.ApplyResources(Me.PanelPics, "PanelPics")
        Me.PanelPics.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelPics.Controls.Add(Me.PictureBoxClippers)
        Me.PanelPics.Name = "PanelPics"
        '
        'FormScreen
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelPics)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormScreen"
        CType(Me.PictureBoxClippers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPics.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBoxClippers As System.Windows.Forms.PictureBox
    Friend WithEvents PanelPics As System.Windows.Forms.Panel
End Class
