' Stand-in for the measuring device's Windows software, whose data the program reads. That
' software is not on this machine; this console program lays out what the program looks for:
'
'   - registry (Mono keeps HKEY_CURRENT_USER under ~/.mono/registry of the HOME in use):
'       HKEY_CURRENT_USER\Software\WELSAVEX\<software>\1.0\Path
'         "Meta Run String" = its program file (FOLDER/<software>.exe, a placeholder that exists)
'         "Base"            = FOLDER
'   - on the Firebird server at localhost (stubs/firebird-setup.sh sets it up), as user surgeon:
'       FOLDER & "\base\baseuser.fdb"  PACIENT, EPICRISIS (patients and their findings)
'       FOLDER & "\base\Basetune.fdb"  PGROUP, PREPARAT  (groups and preparations)
'     On Linux such a name, written with backslashes, is one file in FOLDER's parent directory
'     (e.g. "devsw\base\baseuser.fdb" in /srv for FOLDER /srv/devsw), and the server opens it as
'     given. So FOLDER's parent must be writable by the server's user, firebird.
'
' Text is stored the way that software stores it: read with charset win1251, and a German umlaut
' kept as its Windows-1252 byte, so it reads as a Cyrillic letter ("Müller" is stored as
' "Mьller"); the program's Chek_String turns it back.
'
' Usage: mono DeviceSoftware.exe FOLDER [SOFTWARE]
'   FOLDER    absolute path; created if missing. Both databases are dropped and made anew.
'   SOFTWARE  Indagatr (default), Mediator or PathFinder: the registry key that gets the values.

Imports System.Globalization
Imports System.Runtime.InteropServices
Imports FirebirdSql.Data.FirebirdClient
Imports Microsoft.Win32

Module Program

    Const DbUser As String = "surgeon"
    Const DbPassword As String = "DB_PASSWORD"
    Const DbServer As String = "localhost"

    ReadOnly KnownSoftware As String() = {"Indagatr", "Mediator", "PathFinder"}

    ' ---- Sample data. Text here is plain German; Stored() gives the form kept in the database.

    ' PACIENT: IND, NAME, FIRSTNAME, PATNAME (Nothing = NULL), BIRTHDATE
    ReadOnly Patients As (Ind As Integer, Name As String, FirstName As String, PatName As String, BirthDate As Date)() = {
        (1, "Müller", "Anna", "Maria", #1968-03-14#),
        (2, "Jäger", "Thomas", Nothing, #1975-11-02#),
        (3, "Özdemir", "Elif", "Zeynep", #1982-07-21#),
        (4, "Schröder", "Jürgen", "Karl", #1959-01-30#),
        (5, "Weiß", "Greta", "Luise", #1990-05-09#)
    }

    ' PGROUP: IND, NAME. 23 and 58 are the food groups; the others are medical.
    ReadOnly Groups As (Ind As Integer, Name As String)() = {
        (3, "Organe"),
        (7, "Vitamine"),
        (12, "Allergene"),
        (40, "Bakterien"),
        (23, "Lebensmittel"),
        (58, "Kraeuter und Gewuerze")
    }

    ' PREPARAT: IND, NAME, INDGROUP, DESCRIPTION (Nothing = NULL). Food names are
    ' "Name - Category", split on " - " by the food export.
    ReadOnly Preparations As (Ind As Integer, Name As String, Group As Integer, Description As String)() = {
        (101, "Leber", 3, "Entgiftungsorgan; Stoffwechsel der Fette und Zucker."),
        (102, "Niere", 3, "Ausscheidung, Wasser- und Salzhaushalt."),
        (103, "Schilddrüse", 3, "Hormone für Stoffwechsel und Wärmehaushalt."),
        (104, "Magen", 3, "Verdauung von Eiweiß."),
        (201, "Vitamin B12", 7, "Blutbildung und Nerven."),
        (202, "Vitamin D3", 7, "Knochen und Immunsystem."),
        (203, "Folsäure", 7, "Zellteilung und Blutbildung."),
        (301, "Hausstaubmilbe", 12, "Ganzjährige Beschwerden der Atemwege."),
        (302, "Birkenpollen", 12, "Frühjahr, Kreuzreaktion mit Äpfeln."),
        (303, "Gräserpollen", 12, "Mai bis Juli."),
        (401, "Helicobacter pylori", 40, "Magenschleimhaut."),
        (402, "Streptokokken", 40, Nothing),
        (501, "Apfel - Obst", 23, "Reich an Ballaststoffen."),
        (502, "Birne - Obst", 23, "Mild, gut verträglich."),
        (503, "Karotte - Gemüse", 23, "Beta-Carotin."),
        (504, "Brokkoli - Gemüse", 23, "Vitamin C und Folsäure."),
        (505, "Weizen - Getreide", 23, "Enthält Gluten."),
        (601, "Zimt - Gewürze", 58, "Wärmend."),
        (602, "Pfeffer - Gewürz", 58, "Scharf."),
        (603, "Basilikum - Kräuter", 58, "Frisch verwenden.")
    }

    ' EPICRISIS: INDPAC, FDATE (at midnight), INDETALON (= PREPARAT.IND), DISPERSION, NOTES.
    ' Limits in the program: medical 0.425 / 0.75, food 0.42 / 1.25 (below, between, at or
    ' above); patient 1 on 2024-01-15 has all six bands, boundary values included.
    ReadOnly Findings As (Patient As Integer, Day As Date, Preparation As Integer, Dispersion As Double, Notes As String)() = {
        (1, #2024-01-15#, 101, 0.31, "Kontrolle in 4 Wochen"),
        (1, #2024-01-15#, 201, 0.425, Nothing),
        (1, #2024-01-15#, 303, 0.82, "Rückfrage beim Hausarzt"),
        (1, #2024-01-15#, 501, 0.35, Nothing),
        (1, #2024-01-15#, 503, 0.42, "Roh besser verträglich"),
        (1, #2024-01-15#, 601, 1.25, Nothing),
        (1, #2024-03-04#, 102, 0.6, Nothing),
        (1, #2024-03-04#, 302, 0.75, "Saisonal"),
        (1, #2024-03-04#, 502, 1.1, Nothing),
        (1, #2024-03-04#, 602, 1.4, "Meiden"),
        (1, #2024-06-20#, 101, 0.2, "Deutlich gebessert"),
        (1, #2024-06-20#, 401, 0.95, Nothing),
        (1, #2024-06-20#, 504, 0.15, Nothing),
        (1, #2024-06-20#, 603, 0.8, Nothing),
        (2, #2024-02-10#, 103, 0.5, "Wert überprüfen"),
        (2, #2024-02-10#, 202, 0.3, Nothing),
        (2, #2024-02-10#, 505, 1.3, "Glutenfrei versuchen"),
        (2, #2024-02-10#, 501, 0.9, Nothing),
        (2, #2024-05-12#, 104, 0.78, Nothing),
        (2, #2024-05-12#, 301, 0.4, Nothing),
        (2, #2024-05-12#, 601, 0.41, Nothing),
        (3, #2023-11-28#, 203, 0.44, Nothing),
        (3, #2023-11-28#, 402, 1.05, "Abstrich empfohlen"),
        (3, #2023-11-28#, 502, 0.25, Nothing),
        (3, #2024-04-09#, 101, 0.7, Nothing),
        (3, #2024-04-09#, 503, 1.6, Nothing),
        (4, #2024-01-22#, 102, 0.12, Nothing),
        (4, #2024-01-22#, 302, 0.55, Nothing),
        (4, #2024-01-22#, 602, 0.6, Nothing),
        (4, #2024-07-01#, 201, 0.9, "Spiegel bestimmen"),
        (4, #2024-07-01#, 504, 1.25, Nothing),
        (5, #2024-03-18#, 103, 0.33, Nothing),
        (5, #2024-03-18#, 505, 0.45, Nothing),
        (5, #2024-08-05#, 301, 0.76, Nothing),
        (5, #2024-08-05#, 603, 0.2, Nothing)
    }

    ' ---- Schema: the columns the program's SQL reads. Character columns in WIN1251.

    ReadOnly UserDdl As String() = {
        "CREATE TABLE PACIENT (" &
        " IND INTEGER NOT NULL PRIMARY KEY," &
        " NAME VARCHAR(60) CHARACTER SET WIN1251," &
        " FIRSTNAME VARCHAR(60) CHARACTER SET WIN1251," &
        " PATNAME VARCHAR(60) CHARACTER SET WIN1251," &
        " BIRTHDATE DATE)",
        "CREATE TABLE EPICRISIS (" &
        " INDPAC INTEGER NOT NULL," &
        " INDETALON INTEGER NOT NULL," &
        " DISPERSION DOUBLE PRECISION," &
        " NOTES VARCHAR(250) CHARACTER SET WIN1251," &
        " FDATE TIMESTAMP)",
        "CREATE INDEX EPICRISIS_INDPAC ON EPICRISIS (INDPAC)"
    }

    ReadOnly TuneDdl As String() = {
        "CREATE TABLE PGROUP (" &
        " IND INTEGER NOT NULL PRIMARY KEY," &
        " NAME VARCHAR(60) CHARACTER SET WIN1251)",
        "CREATE TABLE PREPARAT (" &
        " IND INTEGER NOT NULL PRIMARY KEY," &
        " NAME VARCHAR(80) CHARACTER SET WIN1251," &
        " INDGROUP INTEGER," &
        " DESCRIPTION VARCHAR(250) CHARACTER SET WIN1251)"
    }

    <DllImport("libc", SetLastError:=True)>
    Private Function chmod(path As String, mode As UInteger) As Integer
    End Function

    Function Main(args As String()) As Integer
        Try
            Return Run(args)
        Catch ex As Exception
            Console.Error.WriteLine("DeviceSoftware: " & ex.GetType().Name & ": " & ex.Message)
            Return 1
        End Try
    End Function

    Function Run(args As String()) As Integer
        If args.Length < 1 OrElse args.Length > 2 Then
            Console.Error.WriteLine("usage: mono DeviceSoftware.exe FOLDER [" & String.Join("|", KnownSoftware) & "]")
            Return 2
        End If

        Dim folder = args(0)
        If Not folder.StartsWith("/", StringComparison.Ordinal) Then
            Console.Error.WriteLine("DeviceSoftware: FOLDER must be an absolute path: " & folder)
            Return 2
        End If
        folder = folder.TrimEnd("/"c)
        Dim parent = Path.GetDirectoryName(folder)
        If folder = "" OrElse String.IsNullOrEmpty(parent) OrElse parent = "/" Then
            Console.Error.WriteLine("DeviceSoftware: FOLDER must lie below a directory other than /: the databases go into its parent")
            Return 2
        End If

        Dim software = "Indagatr"
        If args.Length = 2 Then
            software = KnownSoftware.FirstOrDefault(Function(s) String.Equals(s, args(1), StringComparison.OrdinalIgnoreCase))
            If software Is Nothing Then
                Console.Error.WriteLine("DeviceSoftware: unknown software " & args(1) & "; known: " & String.Join(", ", KnownSoftware))
                Return 2
            End If
        End If

        PrepareFolders(folder, parent)

        ' The names the program builds: Base & "\base\baseuser.fdb" and Base & "\base\Basetune.fdb".
        Dim userDb = folder & "\base\baseuser.fdb"
        Dim tuneDb = folder & "\base\Basetune.fdb"

        FbConnection.ClearAllPools()
        CreateDatabase(userDb, UserDdl)
        FillUserDatabase(userDb)
        CreateDatabase(tuneDb, TuneDdl)
        FillTuneDatabase(tuneDb)
        FbConnection.ClearAllPools()

        Dim program = WriteProgramFile(folder, software)
        WriteRegistry(software, program, folder)

        Console.WriteLine("connection string: " & ConnectionString(userDb))
        Console.WriteLine("done.")
        Return 0
    End Function

    ' The connection string the program uses with FirebirdSql.Data.FirebirdClient.
    Function ConnectionString(database As String) As String
        Return "data source=" & DbServer & "; database=" & database & "; user=" & DbUser &
               "; password=" & DbPassword & "; charset=win1251"
    End Function

    ' ---- Folders

    Sub PrepareFolders(folder As String, parent As String)
        ' Create every missing directory up to FOLDER, each open to the server's user.
        Dim missing As New Stack(Of String)
        Dim d = folder
        While Not String.IsNullOrEmpty(d) AndAlso Not Directory.Exists(d)
            missing.Push(d)
            d = Path.GetDirectoryName(d)
        End While
        While missing.Count > 0
            Dim m = missing.Pop()
            Directory.CreateDirectory(m)
            SetMode(m, &O777UI)
            Console.WriteLine("created directory " & m & " (mode 777)")
        End While

        ' The database files are created by the server (user firebird) in FOLDER's parent.
        If Not OthersMayWrite(parent) Then
            AddOthersWrite(parent)
            Console.WriteLine("made " & parent & " writable for the Firebird server (o+rwx)")
        End If
    End Sub

    Sub SetMode(p As String, mode As UInteger)
        If chmod(p, mode) <> 0 Then
            Console.WriteLine("warning: chmod " & Convert.ToString(mode, 8) & " " & p & " failed (errno " & Marshal.GetLastWin32Error() & ")")
        End If
    End Sub

    Function OthersMayWrite(dir As String) As Boolean
        ' stat -c %a gives the octal mode, e.g. 1777 or 755.
        Dim mode = RunTool("stat", "-c %a " & Quote(dir)).Trim()
        Dim others = Val(mode.Substring(mode.Length - 1))
        Return (CInt(others) And 3) = 3
    End Function

    Sub AddOthersWrite(dir As String)
        RunTool("chmod", "o+rwx " & Quote(dir))
    End Sub

    Function RunTool(tool As String, arguments As String) As String
        Dim psi As New ProcessStartInfo(tool, arguments) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p = Process.Start(psi)
            Dim output = p.StandardOutput.ReadToEnd()
            Dim errors = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then
                Throw New IOException(tool & " " & arguments & " failed: " & errors.Trim())
            End If
            Return output
        End Using
    End Function

    Function Quote(s As String) As String
        Return "'" & s.Replace("'", "'\''") & "'"
    End Function

    ' ---- Databases

    Sub CreateDatabase(database As String, ddl As String())
        Dim cs = ConnectionString(database)
        If File.Exists(database) Then
            FbConnection.DropDatabase(cs)
            Console.WriteLine("dropped existing database " & database)
        End If
        Try
            FbConnection.CreateDatabase(cs, 8192, True, False)
        Catch ex As FbException
            Throw New IOException(ex.Message.Trim() & vbLf & "The server runs as user firebird: it must be able to reach " &
                                  Path.GetDirectoryName(database) & " (x on every directory above it) and write there.", ex)
        End Try
        Console.WriteLine("created database " & database & " (charset WIN1251)")
        Using conn As New FbConnection(cs)
            conn.Open()
            For Each statement In ddl
                Using cmd As New FbCommand(statement, conn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Sub FillUserDatabase(database As String)
        Using conn As New FbConnection(ConnectionString(database))
            conn.Open()
            Using tx = conn.BeginTransaction()
                Using cmd As New FbCommand("INSERT INTO PACIENT (IND, NAME, FIRSTNAME, PATNAME, BIRTHDATE) VALUES (@ind, @name, @firstname, @patname, @birthdate)", conn, tx)
                    For Each p In Patients
                        cmd.Parameters.Clear()
                        cmd.Parameters.Add("@ind", FbDbType.Integer).Value = p.Ind
                        cmd.Parameters.Add("@name", FbDbType.VarChar).Value = Stored(p.Name)
                        cmd.Parameters.Add("@firstname", FbDbType.VarChar).Value = Stored(p.FirstName)
                        cmd.Parameters.Add("@patname", FbDbType.VarChar).Value = NullIfNothing(Stored(p.PatName))
                        cmd.Parameters.Add("@birthdate", FbDbType.Date).Value = p.BirthDate
                        cmd.ExecuteNonQuery()
                    Next
                End Using
                Using cmd As New FbCommand("INSERT INTO EPICRISIS (INDPAC, INDETALON, DISPERSION, NOTES, FDATE) VALUES (@indpac, @indetalon, @dispersion, @notes, @fdate)", conn, tx)
                    For Each f In Findings
                        cmd.Parameters.Clear()
                        cmd.Parameters.Add("@indpac", FbDbType.Integer).Value = f.Patient
                        cmd.Parameters.Add("@indetalon", FbDbType.Integer).Value = f.Preparation
                        cmd.Parameters.Add("@dispersion", FbDbType.Double).Value = f.Dispersion
                        cmd.Parameters.Add("@notes", FbDbType.VarChar).Value = NullIfNothing(Stored(f.Notes))
                        cmd.Parameters.Add("@fdate", FbDbType.TimeStamp).Value = f.Day.Date
                        cmd.ExecuteNonQuery()
                    Next
                End Using
                tx.Commit()
            End Using
        End Using

        Console.WriteLine("PACIENT: " & Patients.Length & " rows; EPICRISIS: " & Findings.Length & " rows")
        For Each p In Patients
            Dim days = Findings.Where(Function(f) f.Patient = p.Ind).Select(Function(f) f.Day).Distinct().OrderBy(Function(x) x)
            Console.WriteLine(String.Format(CultureInfo.InvariantCulture,
                "  IND {0}: {1}, {2}, {3}, born {4:yyyy-MM-dd} (stored NAME {5}); findings on {6}",
                p.Ind, p.Name, p.FirstName, If(p.PatName, "PATNAME NULL"), p.BirthDate, Stored(p.Name),
                String.Join(", ", days.Select(Function(x) x.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)))))
        Next
    End Sub

    Sub FillTuneDatabase(database As String)
        Using conn As New FbConnection(ConnectionString(database))
            conn.Open()
            Using tx = conn.BeginTransaction()
                Using cmd As New FbCommand("INSERT INTO PGROUP (IND, NAME) VALUES (@ind, @name)", conn, tx)
                    For Each g In Groups
                        cmd.Parameters.Clear()
                        cmd.Parameters.Add("@ind", FbDbType.Integer).Value = g.Ind
                        cmd.Parameters.Add("@name", FbDbType.VarChar).Value = Stored(g.Name)
                        cmd.ExecuteNonQuery()
                    Next
                End Using
                Using cmd As New FbCommand("INSERT INTO PREPARAT (IND, NAME, INDGROUP, DESCRIPTION) VALUES (@ind, @name, @indgroup, @description)", conn, tx)
                    For Each p In Preparations
                        cmd.Parameters.Clear()
                        cmd.Parameters.Add("@ind", FbDbType.Integer).Value = p.Ind
                        cmd.Parameters.Add("@name", FbDbType.VarChar).Value = Stored(p.Name)
                        cmd.Parameters.Add("@indgroup", FbDbType.Integer).Value = p.Group
                        cmd.Parameters.Add("@description", FbDbType.VarChar).Value = NullIfNothing(Stored(p.Description))
                        cmd.ExecuteNonQuery()
                    Next
                End Using
                tx.Commit()
            End Using
        End Using

        Console.WriteLine("PGROUP: " & Groups.Length & " rows; PREPARAT: " & Preparations.Length & " rows")
        For Each g In Groups
            Dim names = Preparations.Where(Function(p) p.Group = g.Ind).Select(Function(p) p.Ind & " " & p.Name)
            Console.WriteLine("  group " & g.Ind & " " & g.Name & If(g.Ind = 23 OrElse g.Ind = 58, " (food)", "") &
                              ": " & String.Join(", ", names))
        Next
    End Sub

    ' The device software keeps an umlaut as its Windows-1252 byte; read with charset win1251
    ' that byte is the Cyrillic letter given here (ä = 0xE4 = д, ö = 0xF6 = ц, ü = 0xFC = ь,
    ' Ä = 0xC4 = Д, Ö = 0xD6 = Ц, Ü = 0xDC = Ь, ß = 0xDF = Я).
    Function Stored(text As String) As String
        If text Is Nothing Then Return Nothing
        Return text.Replace("ä", "д").Replace("ö", "ц").Replace("ü", "ь") _
                   .Replace("Ä", "Д").Replace("Ö", "Ц").Replace("Ü", "Ь").Replace("ß", "Я")
    End Function

    Function NullIfNothing(value As String) As Object
        If value Is Nothing Then Return DBNull.Value
        Return value
    End Function

    ' ---- Program file and registry

    Function WriteProgramFile(folder As String, software As String) As String
        Dim program = Path.Combine(folder, software & ".exe")
        File.WriteAllText(program, "#!/bin/sh" & vbLf &
                          "# Placeholder for the device software's program file (" & software & ")." & vbLf &
                          "echo """ & software & " stand-in: nothing to run""" & vbLf)
        SetMode(program, &O755UI)
        Console.WriteLine("wrote program file " & program)
        Return program
    End Function

    Sub WriteRegistry(software As String, program As String, folder As String)
        Dim keyPath = "Software\WELSAVEX\" & software & "\1.0\Path"
        Using key = Registry.CurrentUser.CreateSubKey(keyPath)
            key.SetValue("Meta Run String", program, RegistryValueKind.String)
            key.SetValue("Base", folder, RegistryValueKind.String)
            key.Flush()
        End Using
        Console.WriteLine("registry HKEY_CURRENT_USER\" & keyPath & ":")
        Console.WriteLine("  Meta Run String = " & program)
        Console.WriteLine("  Base            = " & folder)
        Console.WriteLine("  (Mono keeps HKEY_CURRENT_USER in " &
                          Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono", "registry") & ")")
    End Sub

End Module
