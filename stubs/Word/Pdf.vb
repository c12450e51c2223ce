' Part of the stand-in for Microsoft Word (see Word.vb): Document.SaveAs with wdFormatPDF. Writes
' the document's paragraphs, pictures and tables onto A4 pages through PDFsharp; a section break
' starts a new page. On Linux PDFsharp finds no font by itself: the DejaVu fonts are handed in.
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace Microsoft.Office.Interop.Word

    Friend Class Pdf
        Private Const Margin As Double = 50
        Private ReadOnly Output As New PdfDocument
        Private Gfx As XGraphics
        Private Y As Double
        Private Width As Double
        Private Bottom As Double

        Private Class DejaVuFonts
            Implements IFontResolver

            Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Return New FontResolverInfo(If(bold, "DejaVuSans-Bold", "DejaVuSans"))
            End Function

            Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
                Return Global.System.IO.File.ReadAllBytes("/usr/share/fonts/truetype/dejavu/" & faceName & ".ttf")
            End Function
        End Class

        Friend Shared Sub Write(doc As Document, fileName As String)
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New DejaVuFonts
            Dim w As New Pdf
            w.NewPage()
            For Each block In doc.Blocks
                If TypeOf block Is Paragraph Then
                    w.Paragraph(block)
                ElseIf TypeOf block Is Picture Then
                    w.Picture(block)
                ElseIf TypeOf block Is Table Then
                    w.Table(block)
                Else
                    w.NewPage()
                End If
            Next
            w.Gfx.Dispose()
            w.Output.Save(fileName)
        End Sub

        Private Sub NewPage()
            If Gfx IsNot Nothing Then Gfx.Dispose()
            Dim page = Output.AddPage()
            page.Size = PdfSharp.PageSize.A4
            Gfx = XGraphics.FromPdfPage(page)
            Width = page.Width.Point - 2 * Margin
            Bottom = page.Height.Point - Margin
            Y = Margin
        End Sub

        Private Sub Room(height As Double)
            If Y + height > Bottom AndAlso Y > Margin Then NewPage()
        End Sub

        Private Shared Function ToFont(f As Font) As XFont
            Return New XFont("DejaVu Sans", If(f.Size > 0, f.Size, 11), If(f.Bold <> 0, XFontStyleEx.Bold, XFontStyleEx.Regular), New XPdfFontOptions(PdfFontEncoding.Unicode))
        End Function

        Private Shared Function ToColor(c As WdColor) As XColor
            If c = WdColor.wdColorAutomatic Then Return XColors.Black
            Return XColor.FromArgb(c And 255, (c >> 8) And 255, (c >> 16) And 255)
        End Function

        ''' <summary>Breaks the text into lines that fit the width, word by word.</summary>
        Private Function Lines(text As String, font As XFont, maxWidth As Double) As List(Of String)
            Dim result As New List(Of String)
            For Each part In text.Replace(vbCrLf, vbLf).Split(ChrW(10), ChrW(13), ChrW(11))
                Dim line = ""
                For Each token In part.Split(" "c)
                    Dim tryLine = If(line = "", token, line & " " & token)
                    If line <> "" AndAlso Gfx.MeasureString(tryLine, font).Width > maxWidth Then
                        result.Add(line)
                        line = token
                    Else
                        line = tryLine
                    End If
                Next
                result.Add(line)
            Next
            Return result
        End Function

        Private Sub Paragraph(p As Paragraph)
            Dim font = ToFont(p.Font)
            Dim height = font.GetHeight()
            For Each line In Lines(p.Text, font, Width)
                Room(height)
                Dim x = If(p.Align = WdParagraphAlignment.wdAlignParagraphCenter, Margin + (Width - Gfx.MeasureString(line, font).Width) / 2, Margin)
                Gfx.DrawString(line, font, New XSolidBrush(ToColor(p.Font.Color)), x, Y + font.Size)
                Y += height
            Next
        End Sub

        Private Sub Picture(p As Picture)
            Using ms As New Global.System.IO.MemoryStream(p.Png), img = XImage.FromStream(ms)
                Dim w = Math.Min(img.PointWidth, Width)
                Dim h = img.PointHeight * w / img.PointWidth
                If h > Bottom - Margin Then
                    w = w * (Bottom - Margin) / h
                    h = Bottom - Margin
                End If
                Room(h)
                Gfx.DrawImage(img, Margin, Y, w, h)
                Y += h + 4
            End Using
        End Sub

        Private Sub Table(t As Table)
            For Each row In t.RowList
                Dim cellWidth = Width / row.Length
                Dim texts = row.Select(Function(c) Lines(c.Text, ToFont(c.Font), cellWidth - 6)).ToList()
                Dim height = row.Select(Function(c, i) texts(i).Count * ToFont(c.Font).GetHeight()).Max() + 4
                Room(height)
                For i = 0 To row.Length - 1
                    Dim c = row(i)
                    Dim x = Margin + i * cellWidth
                    If c.Shading.BackgroundPatternColor <> WdColor.wdColorAutomatic Then
                        Gfx.DrawRectangle(New XSolidBrush(ToColor(c.Shading.BackgroundPatternColor)), x, Y, cellWidth, height)
                    End If
                    Dim font = ToFont(c.Font)
                    Dim ty = Y + 2
                    For Each line In texts(i)
                        Gfx.DrawString(line, font, New XSolidBrush(ToColor(c.Font.Color)), x + 3, ty + font.Size)
                        ty += font.GetHeight()
                    Next
                    DrawBorder(c.Borders(WdBorderType.wdBorderTop), x, Y, x + cellWidth, Y)
                    DrawBorder(c.Borders(WdBorderType.wdBorderBottom), x, Y + height, x + cellWidth, Y + height)
                    DrawBorder(c.Borders(WdBorderType.wdBorderLeft), x, Y, x, Y + height)
                    DrawBorder(c.Borders(WdBorderType.wdBorderRight), x + cellWidth, Y, x + cellWidth, Y + height)
                Next
                Y += height
            Next
            Y += 6
        End Sub

        Private Sub DrawBorder(b As Border, x1 As Double, y1 As Double, x2 As Double, y2 As Double)
            If b.Visible Then Gfx.DrawLine(New XPen(ToColor(b.Color), 0.75), x1, y1, x2, y2)
        End Sub
    End Class

End Namespace
