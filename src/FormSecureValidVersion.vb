''' <summary>
''' Derives a digit string from the C: volume serial number, turns it into a dash-grouped letter key
''' and checks a typed key against it. Loading shows the serial, one button fills in the matching
''' key, and the other accepts a matching key by storing it in the current user's registry.
''' </summary>
Public Class FormSecureValidVersion

    Public Function CreateSerialNumber() As Object
        Try
            Dim Result As String
            Dim SteckSerial As String
            Dim i As Integer = 0
            Dim SerialString As Object = Nothing
            ' The drive serial is read through the Scripting.FileSystemObject COM object, so any
            ' failure here falls to the catch and returns the error text.
            SteckSerial = CreateObject("Scripting.FileSystemObject").GetDrive("C:").SerialNumber
            Dim SerialLen As Integer = Len(SteckSerial)
            For i = 0 To SerialLen - 1
                Dim NumberChar As Char = SteckSerial(i)
                If Not IsNumeric(NumberChar) Then
                    ' Any non-digit, such as a minus sign, becomes a 3, so the result is all
                    ' digits.
                    NumberChar = "3"c
                End If

                SerialString = SerialString & NumberChar
                ' A fixed four-digit group goes in after the second character and after the
                ' next-to-last one, e.g. "12345" becomes "1220153420155".
                If i = 1 Or i = SerialLen - 2 Then
                    SerialString = SerialString & 2015
                End If
            Next
            Result = Nothing
            Dim GetLen = Len(SerialString)
            Dim u = 0
            For u = 0 To GetLen - 1
                If u = GetLen - 1 Then
                    Result &= Val(SerialString(u))
                Else
                    If Val(SerialString(u)) + Val(SerialString(u + 1)) < 10 Then
                        Result &= Val(SerialString(u)) + Val(SerialString(u + 1))
                        u = u + 1
                        Result &= Val(SerialString(u))
                    End If
                End If
            Next
            Return SerialString
        Catch ex As Exception
            Return "ERRORKEY!"
        End Try
    End Function

    ''' <summary>
    ''' Key letters are taken in pairs of digits, the first of each pair from NumsEven and the
    ''' second from NumsOdd, and an odd digit uses the next index up, e.g. "12" takes NumsEven(2)
    ''' and then NumsOdd(2).
    ''' </summary>
    Public Function CreateKey(ByVal SerialKey) As Object
        Dim NumsEven As String = "QRLDGMKCXZAF"
        Dim NumsOdd As String = "AEVYOWFJHQE"
        Dim Counter As Integer = Len(SerialKey)
        Dim i As Integer = 0
        Dim ResultStr As Object = Nothing
        Dim SerialStr As String = SerialKey
        Dim b As Integer = 0
        Dim RevStr As String

        For i = 0 To Counter - 1
            ' A non-digit in a first position is skipped; the second character of a pair is read
            ' with Val, so a non-digit there counts as 0.
            If IsNumeric(SerialStr(i)) Then
                b = Val(SerialStr(i))
                If Val(b) Mod 2 = 0 Then
                    ResultStr &= NumsEven(b)
                Else
                    ResultStr &= NumsEven(b + 1)
                End If
                i = i + 1
                If i <= Counter - 1 Then
                    b = Val(SerialStr(i))
                    If Val(b) Mod 2 = 0 Then
                        ResultStr &= NumsOdd(b)
                    Else
                        ResultStr &= NumsOdd(b + 1)
                    End If
                End If
            End If
        Next
        RevStr = Nothing
        ' Rotates the letters: positions 1 to Counter-2 come first and the first letter fills the
        ' remaining places, e.g. with Counter 5 the order is 1, 2, 3, 0, 0.
        For i = 0 To Counter - 1
            If i + 1 < Counter - 1 Then
                RevStr &= ResultStr(i + 1)
            Else
                RevStr &= ResultStr(0)
            End If
        Next
        ResultStr = RevStr
        RevStr = Nothing
        For i = 0 To Counter - 1
            RevStr &= ResultStr(i)
            ' A dash follows every fourth character except the last, so twelve characters give
            ' XXXX-XXXX-XXXX.
            If Val(i + 1) Mod 4 = 0 AndAlso Not (i = Counter - 1 Or i = 0) Then
                RevStr &= "-"
            End If
        Next

        ResultStr = RevStr
        RevStr = Nothing
        Return ResultStr
    End Function

    Private Sub FormSecureValidVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = True
        TextBoxSerial.Text = CreateSerialNumber()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TextBoxKey.Text = CreateKey(CreateSerialNumber())
    End Sub

    Private Sub ButtonAnotherImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnotherImage.Click
        ' The typed key is checked against the key built from whatever the serial box holds, not
        ' from a fresh drive read.
        If TextBoxKey.Text = CreateKey(TextBoxSerial.Text) Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "KEY", TextBoxKey.Text)
            MsgBox(My.Resources.MyStrings.KeyOk_MsgBox, MsgBoxStyle.Information)
            Me.Close()
        Else
            MsgBox(My.Resources.MyStrings.KeyNotOk_MsgBox, MsgBoxStyle.Critical)
        End If
    End Sub

End Class
