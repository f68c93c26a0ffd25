' Tests the program through its own Form1 and registry module, from the project's top
' folder with ODBCSYSINI=stubs, and ends with the line "N passed, N failed".
Module Tests

    ''' <summary>
    ''' Shared by every test run: Check adds to one of these counts after each test, and Main prints
    ''' both at the end.
    ''' </summary>
    Private passed, failed As Integer

    Sub Main()
        ' Tests run in this order and share the logbook file, so the move-and-restore in
        ' PrepareWithoutLogbook must finish before later tests run.
        Check("start: Form1 opens with the third choice checked", AddressOf FormOpens)
        Check("prepare: each choice writes STATE_COUNTY into its own field", AddressOf PrepareWritesChosenField)
        Check("prepare: an unreachable logbook throws and leaves Label3", AddressOf PrepareWithoutLogbook)
        Check("registry: GetVersionFromRegistry lists the sample versions", AddressOf ListsVersions)
        Console.WriteLine(passed & " passed, " & failed & " failed")
        ' The process exits with 1 when any test failed and 0 otherwise.
        Environment.Exit(If(failed = 0, 0, 1))
    End Sub

    ''' <summary>
    ''' Any exception thrown by the test, including one from Expect, counts as a failure and is
    ''' printed with its test name; a test that returns normally counts as passed.
    ''' </summary>
    Private Sub Check(name As String, test As Action)
        Try
            test()
            passed += 1
        Catch ex As Exception
            failed += 1
            Console.WriteLine("FAILED " & name & ": " & ex.ToString())
        End Try
    End Sub

    Private Sub Expect(expected As Object, actual As Object)
        ' Object.Equals compares the boxed values, so a Boolean False matches the Checked result,
        ' and a String matches Text by content.
        If Not Object.Equals(expected, actual) Then Throw New Exception("expected <" & expected.ToString() & "> but got <" & actual.ToString() & ">")
    End Sub

    ' Runs the sqlite3 shell on the stand-in logbook and returns what it prints.
    Private Function Logbook(command As String) As String
        ' The whole command goes inside double quotes as one argument to sqlite3. UseShellExecute
        ' must be False for stdout to be redirected.
        Dim shell = Process.Start(New ProcessStartInfo("sqlite3", "stubs/logbook.db """ & command & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Output is read to the end before waiting, so a full pipe cannot stall the shell.
        Dim output = shell.StandardOutput.ReadToEnd()
        shell.WaitForExit()
        Return output
    End Function

    Private Sub FormOpens()
        Using form As New Form1()
            form.Show()
            Expect("Data configuration", form.Text)
            Expect("prepare data", form.prepare.Text)
            ' Or on two Booleans is True if either is checked, so False means neither of them is.
            Expect(False, form.RadioButton1.Checked Or form.RadioButton2.Checked)
            Expect(True, form.RadioButton3.Checked)
        End Using
    End Sub

    Private Sub PrepareWritesChosenField()
        ' The value field - 4 picks the button. For example, field 5 gives RadioButton2, and the
        ' second expected row string puts NY_Kings in COL_USER_DEFINED_4.
        For field = 4 To 6
            ' Reloading the script each pass keeps one pass's writes out of the next pass's rows.
            Logbook(".read stubs/logbook.sql")
            Using form As New Form1()
                form.Show()
                Dim choice = {form.RadioButton1, form.RadioButton2, form.RadioButton3}(field - 4)
                choice.Checked = True
                ' A second press writes the same field again.
                form.prepare.PerformClick()
                form.prepare.PerformClick()
                Expect("Data Updated into Custom Field " & field, form.Label3.Text)
            End Using
            ' Rows with a null state or county keep their fields.
            Expect({"NY_Kings||" & vbLf & "TX_Harris||", "|NY_Kings|" & vbLf & "|TX_Harris|", "||NY_Kings" & vbLf & "||TX_Harris"}(field - 4) &
                   vbLf & "kept|kept|kept" & vbLf & "kept|kept|kept" & vbLf,
                   Logbook("select COL_USER_DEFINED_3, COL_USER_DEFINED_4, COL_USER_DEFINED_5 from TABLE_HRD_CONTACTS_V01"))
        Next
    End Sub

    Private Sub PrepareWithoutLogbook()
        ' Without the database file the ODBC connection cannot open. Finally moves the file back
        ' even when the test fails.
        File.Move("stubs/logbook.db", "stubs/logbook.db.away")
        Try
            Using form As New Form1()
                form.Show()
                Try
                    form.prepare.PerformClick()
                    ' This runs only if the click returned without an OdbcException. The handler
                    ' below does not catch it, so Check records a failure.
                    Throw New Exception("no OdbcException")
                Catch ex As OdbcException
                End Try
                Expect(" ", form.Label3.Text)
            End Using
        Finally
            File.Move("stubs/logbook.db.away", "stubs/logbook.db")
        End Try
    End Sub

    ' Mono keeps its registry in files, lowercases key names and lists subkeys unsorted.
    Private Sub ListsVersions()
        Dim store = Path.Combine(Path.GetTempPath(), "wacus-registry")
        ' A fresh store each run stops keys from an earlier run being listed.
        If Directory.Exists(store) Then Directory.Delete(store, True)
        ' The variable is set before the Registry class is first used, so the keys below are
        ' written under the temp folder.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", store)
        Dim ndp = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP")
        Dim v2 = ndp.CreateSubKey("v2.0.50727")
        v2.SetValue("Version", "2.0.50727.4927")
        v2.SetValue("SP", 2)
        v2.SetValue("Install", 1)
        v2.CreateSubKey("1033").SetValue("Install", 1)
        Dim client = ndp.CreateSubKey("v4\Client")
        client.SetValue("Version", "4.8.04084")
        client.SetValue("Install", 1)
        ndp.CreateSubKey("v4\Full").SetValue("Install", 0)
        ndp.CreateSubKey("v4.0\Client").SetValue("", "Deprecated")
        ndp.CreateSubKey("CDF\v4.0").SetValue("Version", "4.0.0.0")
        Dim stdout = Console.Out, listing As New StringWriter()
        ' Output from GetVersionFromRegistry is captured here and then echoed to the real console.
        Console.SetOut(listing)
        GetVersionFromRegistry()
        Console.SetOut(stdout)
        Console.Write(listing)
        Dim lines = listing.ToString().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Ordinal sorting gives a fixed order despite the unsorted subkeys. Lines starting with
        ' spaces sort before letters.
        Array.Sort(lines, StringComparer.Ordinal)
        Expect("  client  4.8.04084|v2.0.50727  2.0.50727.4927  SP2|v4  |v4.0  |v4.0  ", String.Join("|", lines))
    End Sub

End Module
