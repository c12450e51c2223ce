''' <summary>
''' Dialog that edits a title name and date kept under the current user's registry key and mirrors
''' them into MainForm.Message_Title_Name and Message_Title_Datum. Load fills the name from the
''' registry and the date box with today's date. OK saves both boxes, reads them back into MainForm
''' and closes. FormClosed repeats the read, so MainForm gets the stored values even when the dialog
''' is closed without OK, and unsaved edits are then lost.
''' </summary>
Public Class StartSettingForTitle
    ''' <summary>
    ''' Copies the stored title values into MainForm. A missing value reads as " ", and a missing
    ''' key gives Nothing.
    ''' </summary>
    Private Sub StartSettingForTitle_FormClosed(sender As Object, e As System.EventArgs) Handles MyBase.FormClosed

        MainForm.Message_Title_Name = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title_Name", " ")

        MainForm.Message_Title_Datum = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title_Datum", " ")

    End Sub

    Private Sub ButtonOk_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOk.Click

        ' Empty boxes are stored as a single space, matching the " " default used when reading.
        If TextBox_Message_Name.Text = "" Then

            TextBox_Message_Name.Text = " "

        End If

        If TextBox_Message_Datum.Text = "" Then

            TextBox_Message_Datum.Text = " "
        End If


        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title_Name", TextBox_Message_Name.Text)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title_Datum", TextBox_Message_Datum.Text)

        ' The values are read back instead of taking the text directly, so MainForm holds exactly
        ' what the registry stores.
        MainForm.Message_Title_Name = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title_Name", " ")

        MainForm.Message_Title_Datum = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title_Datum", " ")


        Me.Close()
    End Sub

    Private Sub StartSettingForTitle_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim theFonts = Me.Font
        Me.Font = New Drawing.Font(theFonts.Name, 8.25 * MainForm.FontCoeff, FontStyle.Regular)
        Me.SetDesktopLocation(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2, System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2)
        TextBox_Message_Name.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Title_Name", " ")

        ' The stored date is never loaded; the box always starts at today, converted to text in
        ' the current culture.
        TextBox_Message_Datum.Text = DateTime.Today

        MainForm.PlayAudioFormGo()
        Me.TopMost = True

    End Sub
End Class
