' Stand-in for the COM object WScript.Shell (Windows Script Host): only Run.
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports System.Text

<ComVisible(True), ProgId("WScript.Shell")>
Public Class WshShell

    ' Starts a Windows-style command line: the first token is the program, the rest its arguments.
    ' Waits and returns the exit code when waitOnReturn; otherwise returns 0 at once.
    ' A program that cannot be started (not found) gives 127, as a shell does. windowStyle is ignored.
    Public Function Run(command As String, Optional windowStyle As Integer = 1, Optional waitOnReturn As Boolean = False) As Integer
        Dim args As List(Of String) = SplitCommandLine(command)
        If args.Count = 0 Then Return 127
        Dim info As New ProcessStartInfo(args(0))
        info.UseShellExecute = False
        Dim quoted As New StringBuilder()
        For i As Integer = 1 To args.Count - 1
            ' Mono splits Arguments like a POSIX shell; single quotes keep backslashes as they are.
            quoted.Append(" '").Append(args(i).Replace("'", "'\''")).Append("'")
        Next
        info.Arguments = quoted.ToString()
        Dim p As Process
        Try
            p = Process.Start(info)
        Catch ex As Win32Exception
            Return 127
        End Try
        If Not waitOnReturn Then
            p.Dispose()
            Return 0
        End If
        p.WaitForExit()
        Dim code As Integer = p.ExitCode
        p.Dispose()
        Return code
    End Function

    ' Splits a command line by the Windows rules: white space separates, double quotes group,
    ' backslashes are literal except before a double quote.
    Public Shared Function SplitCommandLine(command As String) As List(Of String)
        Dim result As New List(Of String)
        Dim current As New StringBuilder()
        Dim inQuotes As Boolean = False
        Dim hasToken As Boolean = False
        Dim i As Integer = 0
        Dim s As String = If(command, "")
        While i < s.Length
            Dim c As Char = s(i)
            If c = "\"c Then
                Dim n As Integer = 0
                While i < s.Length AndAlso s(i) = "\"c
                    n += 1
                    i += 1
                End While
                If i < s.Length AndAlso s(i) = """"c Then
                    current.Append("\"c, n \ 2)
                    If n Mod 2 = 1 Then
                        current.Append(""""c)
                        i += 1
                    End If
                Else
                    current.Append("\"c, n)
                End If
                hasToken = True
                Continue While
            End If
            If c = """"c Then
                If inQuotes AndAlso i + 1 < s.Length AndAlso s(i + 1) = """"c Then
                    current.Append(""""c)
                    i += 1
                Else
                    inQuotes = Not inQuotes
                End If
                hasToken = True
            ElseIf (c = " "c OrElse c = ControlChars.Tab) AndAlso Not inQuotes Then
                If hasToken Then result.Add(current.ToString())
                current.Clear()
                hasToken = False
            Else
                current.Append(c)
                hasToken = True
            End If
            i += 1
        End While
        If hasToken Then result.Add(current.ToString())
        Return result
    End Function

End Class
