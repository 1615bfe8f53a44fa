Imports System.IO.Compression
Imports System.Text.RegularExpressions

Public Class RunTests
    Private ReadOnly g As New fclsGlobals

    Public Sub New()
        UseTaskDatabase()
    End Sub

    ''' <summary>
    ''' Lists every X window with its title in double quotes by running xwininfo on the root tree;
    ''' callers search this text, so the tests need an X display with xwininfo on the path.
    ''' </summary>
    Private Shared Function Titles() As String
        Using p = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    ''' <summary>Waits for a window of that title while the process still runs, then ends the process.</summary>
    Private Shared Function ShowsWindow(p As Process, title As String) As Boolean
        ' Polls every 300 ms for up to 60 seconds; the loop does not look at HasExited, so only
        ' the deadline ends the wait for a title that never shows.
        Dim until = Now.AddSeconds(60)
        While Now < until AndAlso Not Titles().Contains("""" & title & """")
            Threading.Thread.Sleep(300)
        End While
        ' The result is true only when the process is still running and the quoted title is
        ' listed.
        Dim found = Not p.HasExited AndAlso Titles().Contains("""" & title & """")
        ' The program is killed whether or not the window was found, and WaitForExit then ensures
        ' it is gone before the next start.
        If Not p.HasExited Then p.Kill()
        p.WaitForExit()
        Return found
    End Function

    Private Shared Function StartProgram(args As String) As Process
        ' Runs the program under mono from the path in IRFB_EXE, quoted so that spaces in the path
        ' survive.
        Return Process.Start(New ProcessStartInfo("mono", """" & Environment.GetEnvironmentVariable("IRFB_EXE") & """ " & args) With {.UseShellExecute = False})
    End Function

    <Fact>
    Public Sub BackupNowWritesBackupLogAndZipCopy()
        Dim name = Unique("BK")
        Dim logs = Directory.CreateDirectory(Path.Combine(Work, "logs-" & name)).FullName
        g.SaveLogFileLocation(logs)
        ' The level chosen here shows up later as the log line "Compressing backup file at optimal
        ' level".
        g.SetCompressionLevel("Optimal")
        AddTask(name, "YN_ZIPCOPY=Y", "IGNORELIMBO=Y")
        Dim shown = RunFromWindow(name, False)
        Dim fbk = Path.Combine(Work, name & ".fbk")
        Dim logFile = Directory.GetFiles(logs).Single()
        ' The log name is an eight-digit and a six-digit timestamp part separated by a space, then
        ' -Backup- and the task name.
        Assert.Matches("/\d{8} \d{6}-Backup-" & name & "\.txt$", logFile)
        ' Every line must appear both in the saved log file and in the run window's text.
        For Each line In {"Backup started at", "gbak:", "Backup completed in", "Compressing backup file at optimal level", "Backup file compressed to"}
            Assert.Contains(line, File.ReadAllText(logFile))
            Assert.Contains(line, shown)
        Next
        Using zip = ZipFile.OpenRead(Path.Combine(Work, name & ".ZIP"))
            Assert.Equal(name & ".fbk", zip.Entries.Single().FullName)
            ' The single entry's uncompressed length equals the .fbk size, so the whole backup
            ' went into the zip under its own file name.
            Assert.Equal(New FileInfo(fbk).Length, zip.Entries.Single().Length)
        End Using
    End Sub

    <Fact>
    Public Sub RestoreNowRestoresTheBackedUpRows()
        Dim name = Unique("RS")
        ' A blank log location makes the restore log land in the Logs folder under the working
        ' directory, which the last assert checks.
        g.SaveLogFileLocation("")
        ' With CREATEDATABASE=Y, the restore makes the new file Work/R_<name>.fdb from the
        ' RESTORELOCATION and RESTOREFILENAME that AddTask set.
        AddTask(name, "CREATEDATABASE=Y")
        ' The first run backs up the task database, which already holds this task's row; the
        ' second run restores that backup.
        RunFromWindow(name, False)
        Dim shown = RunFromWindow(name, True)
        Dim restored = "Database=" & Work & "/R_" & name & ".fdb;User=SYSDBA;Password=" & DbPassword & ";Datasource=localhost"
        ' Finding exactly one row for this task in the restored file shows that the row written by
        ' AddTask went through the backup and the restore.
        Assert.Equal(1, Query(restored, "SELECT COUNT(*) FROM FIREBIRDBACKUPS WHERE TASKNAME=@p0", name).Rows(0)(0))
        Assert.Contains("Restore job completed..", shown)
        Assert.Single(Directory.GetFiles(Path.Combine(CurDir(), "Logs"), "*-Restore-" & name & ".txt"))
    End Sub

    <Fact>
    Public Sub FailedRunShowsOnlyTheEngineErrorAndMissingTaskCloses()
        Dim name = Unique("FAIL")
        g.SaveLogFileLocation("")
        ' Pointing the task at a file that does not exist makes both the backup and the restore
        ' fail in the engine.
        AddTask(name, "YN_ZIPCOPY=Y", "DATABASENAME=" & Work & "/missing.fdb")
        Using w As New ModalWatcher, f As fclsBackupDatabases = ShowMain(w)
            SelectTask(f, name)
            f.btnBackupNow.PerformClick()
            SelectTask(f, name)
            f.btnRestoreNow.PerformClick()
            ' Exactly one box per run is expected, compared by title only.
            Assert.Equal({"Database backup error", "Database restore error"}, w.Messages.Select(Function(m) m.Split("|"c)(0)))
        End Using
        ' Integer.MaxValue names no task, so the form's load finds no data for it.
        Using w As New ModalWatcher, d As New fclsBackupRestoreDatabase With {.gloBackupID = Integer.MaxValue, .gloBackupRestore = "Backup"}
            d.Show()
            ' Runs events for 1.5 seconds so the load can show its box and close the form.
            ModalWatcher.Pump(1500)
            Assert.True(d.IsDisposed)
            Assert.Equal({"Error loading backup task|Error in loading backup task.  No data found.  Please review & try again."}, w.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CommandLineRunsTaskUnattendedOrShowsItsMessages()
        Dim name = Unique("CLI")
        Dim id = AddTask(name, "NORESTOREALLOWED=Y")
        ' Mono writes registry changes to disk a few seconds later; the program reads them there.
        Microsoft.Win32.Registry.CurrentUser.OpenSubKey(g.strProgramRegKey).Flush()
        ' -B with -TN: backs up the named task, and -ExitAfterFinish lets the program end on its
        ' own, so no window needs answering.
        Dim run = StartProgram("-B -TN:" & name & " -ExitAfterFinish")
        ' Waits up to two minutes and kills a hung run so it is not left behind when the assert
        ' fails.
        Dim exited = run.WaitForExit(120000)
        If Not exited Then run.Kill()
        Assert.True(exited)
        Assert.True(File.Exists(Path.Combine(Work, name & ".fbk")))
        ' An unknown -X action and a -B with no task are both expected to open the argument error
        ' window.
        Assert.True(ShowsWindow(StartProgram("-X -TI:" & id), "Parameter argument error"))
        Assert.True(ShowsWindow(StartProgram("-B"), "Parameter argument error"))
        ' For a task with NORESTOREALLOWED=Y, the restore does not run: the main window opens
        ' instead of the program exiting, and no restored file appears.
        Assert.True(ShowsWindow(StartProgram("-R -TI:" & id & " -ExitAfterFinish"), "IceReporterFirebirdBackup"))
        Assert.False(File.Exists(Path.Combine(Work, "R_" & name & ".fdb")))
    End Sub

    <Fact>
    Public Sub LogsScreenListsNewestFirstAndOpensInNotepad()
        ' The folder is named but not yet created, so the first Logs screen must list no rows.
        Dim logs = Path.Combine(Work, Unique("logs"))
        g.SaveLogFileLocation(logs)
        ' -1 stays if the action never ran, so the assert fails instead of passing on a default of
        ' 0.
        Dim rowsBeforeFirstRun = -1
        Using w As New ModalWatcher, f As fclsBackupDatabases = ShowMain(w)
            w.OnDialog(Of fclsLogFiles)(
                Sub(d)
                    rowsBeforeFirstRun = d.dgvLogFiles.Rows.Count
                    d.Close()
                End Sub)
            f.btnLogs.PerformClick()
        End Using
        Assert.Equal(0, rowsBeforeFirstRun)
        Directory.CreateDirectory(logs)
        ' The names begin with sortable timestamps; B's sorts later, so it must be listed first.
        File.WriteAllText(Path.Combine(logs, "20260101 010101-Backup-A.txt"), "old")
        File.WriteAllText(Path.Combine(logs, "20261201 010101-Backup-B.txt"), "new")
        Dim names As New List(Of String)
        Using w As New ModalWatcher, f As fclsBackupDatabases = ShowMain(w)
            w.OnDialog(Of fclsLogFiles)(
                Sub(d)
                    names.AddRange(d.dgvLogFiles.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                    ' After the newest-first sort, row 1 is A, so the button opens A and the
                    ' double click below opens B.
                    d.dgvLogFiles.CurrentCell = d.dgvLogFiles(0, 1)
                    d.btnOpenLog.PerformClick()
                    d.dgvLogFiles.CurrentCell = d.dgvLogFiles(0, 0)
                    ' OnDoubleClick is protected, so it is invoked through reflection to raise the
                    ' grid's DoubleClick as a user's double click would.
                    GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                        Invoke(d.dgvLogFiles, {New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)})
                    d.Close()
                End Sub)
            f.btnLogs.PerformClick()
        End Using
        Assert.Equal({"20261201 010101-Backup-B.txt", "20260101 010101-Backup-A.txt"}, names)
        For Each shownFile In {"20260101 010101-Backup-A.txt", "20261201 010101-Backup-B.txt"}
            Dim until = Now.AddSeconds(30)
            ' Each file must appear as a window whose title holds its full path, waited for up to
            ' 30 seconds per file.
            While Now < until AndAlso Not Titles().Contains(logs & "/" & shownFile)
                Threading.Thread.Sleep(300)
            End While
            Assert.Contains(logs & "/" & shownFile, Titles())
        Next
        ' Closes the xmessage windows whose title begins with this log folder so they do not
        ' outlast the test.
        Process.Start("pkill", "-f ""xmessage -title " & logs & """").WaitForExit()
    End Sub
End Class
