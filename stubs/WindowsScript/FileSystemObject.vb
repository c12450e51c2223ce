' Stand-in for the COM object Scripting.FileSystemObject (Windows Script Runtime): only GetDrive(...).SerialNumber.
Imports System.IO
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Function GetDrive(driveSpec As String) As Drive
        Return New Drive(driveSpec)
    End Function

End Class

<ComVisible(True)>
Public Class Drive

    Private ReadOnly _name As String

    Public Sub New(name As String)
        _name = name
    End Sub

    Public ReadOnly Property DriveLetter As String
        Get
            Return Left(If(_name, ""), 1)
        End Get
    End Property

    ' On Windows a 32-bit volume serial, given as a signed number. Here: the first eight hex
    ' digits of this machine's id (/etc/machine-id), read the same way; 0 when there is none.
    Public ReadOnly Property SerialNumber As Integer
        Get
            For Each path As String In {"/etc/machine-id", "/var/lib/dbus/machine-id"}
                If File.Exists(path) Then
                    Dim id As String = File.ReadAllText(path).Trim()
                    If id.Length >= 8 Then
                        Return BitConverter.ToInt32(BitConverter.GetBytes(Convert.ToUInt32(id.Substring(0, 8), 16)), 0)
                    End If
                End If
            Next
            Return 0
        End Get
    End Property

End Class
