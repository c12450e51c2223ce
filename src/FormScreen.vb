''' <summary>
''' Lets the user drag a rectangle over the image shown in PictureBoxClippers and hands the cropped
''' part back to MainForm, keeping all shared state (corner points, size, flags, pens, backups) in
''' MainForm's fields. Mouse-down saves undo copies of the image and a window position for MainForm.
''' Mouse movement with no button held records the start corner; moving with the left button held
''' records the opposite corner and draws the outline. Mouse-up puts the corners in order, crops,
''' resizes and shows MainForm, clears the scissors flag and closes this form.
''' </summary>
Public Class FormScreen

    Private Sub PictureBoxClippers_MouseDownKeepImage(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxClippers.MouseDown
        ' Two separate copies are made, so a later edit of one does not change the other; enabling
        ' the back button offers undo from them.
        MainForm.BeforeImage = New Bitmap(PictureBoxClippers.Image)
        MainForm.BeforeImageForRestore = New Bitmap(PictureBoxClippers.Image)
        MainForm.BackToolStrip.Enabled = True
    End Sub

    Private Sub PictureBoxClippers_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxClippers.MouseMove
        If MainForm.Flag_SchereTool = True Then
            ' Made once and kept, not anew on every move.
            Static SchereIcon As Icon = My.Resources.CUT_PNG, Schere As New Cursor(SchereIcon.Handle)
            Me.Cursor = Schere
        End If

        ' Hover moves set PointX/PointY, so the last point before the button went down becomes the
        ' fixed start corner, and PointX1/PointY1 follow the pointer while dragging.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If MainForm.Flag_SchereTool = True Then
                MainForm.PointX1 = e.X
                MainForm.PointY1 = e.Y
                Me.Cursor = Cursors.PanSE
                ' Lines drawn through CreateGraphics are not kept, so the refresh clears the
                ' previous outline before the new one is drawn.
                PictureBoxClippers.Refresh()
                Using g = PictureBoxClippers.CreateGraphics
                    g.DrawRectangle(MainForm.LightBluePen, MainForm.PointX, MainForm.PointY, e.X - MainForm.PointX, e.Y - MainForm.PointY)
                    ' The dark rectangle sits one pixel outside the light one on every side,
                    ' giving a two-tone border that shows on light and dark images.
                    g.DrawRectangle(MainForm.DarkBluePen, MainForm.PointX - 1, MainForm.PointY - 1, e.X + 2 - MainForm.PointX, e.Y + 2 - MainForm.PointY)
                End Using
            End If
        Else
            MainForm.PointX = e.X
            MainForm.PointY = e.Y
        End If
    End Sub

    Private Sub PictureBoxClippers_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxClippers.MouseUp
        If MainForm.Flag_SchereTool = True Then
            Me.Cursor = Cursors.Cross
            ' Puts the corners in order for a drag in any direction, e.g. start X 200, end X 50
            ' gives width 150 and left edge 50.
            If MainForm.PointX > MainForm.PointX1 Then
                MainForm.RechtangelWidth = MainForm.PointX - MainForm.PointX1
                MainForm.PointX = MainForm.PointX1
            Else
                MainForm.PointX = MainForm.PointX
                MainForm.RechtangelWidth = MainForm.PointX1 - MainForm.PointX
            End If

            If MainForm.PointY > MainForm.PointY1 Then
                MainForm.RechtangelHeight = MainForm.PointY - MainForm.PointY1
                MainForm.PointY = MainForm.PointY1
            Else
                MainForm.PointY = MainForm.PointY
                MainForm.RechtangelHeight = MainForm.PointY1 - MainForm.PointY
            End If

            ' A zero width or height skips the crop, because a Bitmap cannot be created with a
            ' zero size.
            If MainForm.RechtangelWidth = 0 Or MainForm.RechtangelHeight = 0 Then
            Else
                Dim Crop As Bitmap
                Crop = New Bitmap(MainForm.RechtangelWidth, MainForm.RechtangelHeight)
                Dim cg As Graphics = Graphics.FromImage(Crop)
                Dim rectOrg As New Rectangle(MainForm.PointX, MainForm.PointY, MainForm.RechtangelWidth, MainForm.RechtangelHeight)
                Dim rectDest As New Rectangle(0, 0, MainForm.RechtangelWidth, MainForm.RechtangelHeight)
                cg.DrawImage(PictureBoxClippers.Image, rectDest, rectOrg, GraphicsUnit.Pixel)

                MainForm.PictureBoxClippers.Image = Crop
                MainForm.BackupImage = Crop
                MainForm.PictureBoxClippers.Height = Crop.Height
                MainForm.PictureBoxClippers.Width = Crop.Width
                MainForm.Width = 1024
                ' Keeps the window at least 110 high, e.g. a 5-pixel-high crop gives 105, so 110
                ' is used.
                If MainForm.RechtangelHeight + 100 < 110 Then
                    MainForm.Height = 110
                Else
                    MainForm.Height = MainForm.RechtangelHeight + 100
                End If
                ' The window is never narrower than the tool menu plus 40, so the menu stays fully
                ' visible for narrow crops.
                If MainForm.RechtangelWidth + 20 < MainForm.MyToolMenu.Width + 40 Then
                    MainForm.Width = MainForm.MyToolMenu.Width + 40
                Else
                    MainForm.Width = MainForm.RechtangelWidth + 20
                End If
                ' An image nearly as tall as the primary screen is placed at the top edge so that
                ' as much of it as possible fits.
                If MainForm.BackupImage.Height > Screen.PrimaryScreen.Bounds.Height - 90 Then
                    MainForm.SetDesktopLocation(CInt(MainForm.FormPositionX), 0)
                Else
                    MainForm.SetDesktopLocation(CInt(MainForm.FormPositionX), CInt(MainForm.FormPositionY))
                End If
                MainForm.WindowState = FormWindowState.Normal
                MainForm.PanelPics.Visible = True
                MainForm.PictureBoxClippers.Visible = True
                MainForm.BackupImagesMass(0) = New Bitmap(MainForm.PictureBoxClippers.Image)
                MainForm.Visible = True
                MainForm.Flag_SchereTool = False
                Me.Close()

            End If
        End If
    End Sub

    Private Sub PictureBoxClippers_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxClippers.MouseDown
        ' MousePosition is in screen coordinates; the offsets place MainForm slightly up and left
        ' of the press point, held at 0, e.g. a press at (5, 50) gives (0, 0).
        If MousePosition.X - 10 < 0 Then
            MainForm.FormPositionX = 0
        Else
            MainForm.FormPositionX = MousePosition.X - 10
        End If
        If MousePosition.Y - 93 < 0 Then
            MainForm.FormPositionY = 0
        Else
            MainForm.FormPositionY = MousePosition.Y - 93
        End If
    End Sub


    Private Sub FormScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = True
    End Sub
End Class
