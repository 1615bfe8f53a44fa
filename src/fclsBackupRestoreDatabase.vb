' Runs one Firebird backup or restore task, chosen by gloBackupRestore and identified by
' gloBackupID, which must both be set before the form loads. Load reads the task row from
' FIREBIRDBACKUPS and opens a timestamped log file. Activated then drives the run:
' RunBackupRestore builds FbBackup or FbRestore options from the row's Y flags and executes the
' service. Both ServiceOutput handlers copy each verbose line to the text box and the log. After a
' successful backup the file may be zipped and copied to cloud storage. dt and logfile are shared
' by every step, and booRunStarted and booRunCompleted stop repeated Activated events from running
' the task twice.
Imports FirebirdSql.Data
Imports FirebirdSql.Data.Services
Imports System.IO.Compression
Imports System.IO
Imports FirebirdSql.Data.FirebirdClient

Public Class fclsBackupRestoreDatabase
    ''' <summary>
    ''' Task key; Load does nothing when it is zero or negative, so no log is opened and Activated
    ''' closes the form.
    ''' </summary>
    Private m_BackupID As Integer

    Public Property gloBackupID() As Integer
        Get
            Return m_BackupID
        End Get
        Set(ByVal Value As Integer)
            m_BackupID = Value
        End Set
    End Property

    ''' <summary>
    ''' Mode text: RunBackupRestore accepts only "Backup" or "Restore"; the value also goes into the
    ''' log file name and log lines.
    ''' </summary>
    Private m_BackupRestore As String

    Public Property gloBackupRestore() As String
        Get
            Return m_BackupRestore
        End Get
        Set(ByVal Value As String)
            m_BackupRestore = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, Activated closes the log and the form after a successful run.
    ''' </summary>
    Private m_ExitAfterFinish As Boolean

    Public Property gloExitAfterFinish() As Boolean
        Get
            Return m_ExitAfterFinish
        End Get
        Set(ByVal Value As Boolean)
            m_ExitAfterFinish = Value
        End Set
    End Property

    Private clsGlobals As New fclsGlobals()
    ''' <summary>
    ''' Holds the task row; every later step reads row 0 only.
    ''' </summary>
    Dim dt As DataTable
    Dim strSQL As String

    ''' <summary>
    ''' Declared WithEvents so the ServiceOutput handlers receive each verbose line while Execute
    ''' runs.
    ''' </summary>
    Private WithEvents backupSvc As New FbBackup()
    Private WithEvents restoreSvc As New FbRestore()
    ''' <summary>
    ''' For a backup this is the file written; for a restore it is the file read.
    ''' </summary>
    Private backupFile As FbBackupFile
    ''' <summary>
    ''' Shared by both modes; its Database value is what the error messages report.
    ''' </summary>
    Private cs As New FbConnectionStringBuilder()
    ''' <summary>
    ''' Guards RunBackupRestore so the service executes at most once per form.
    ''' </summary>
    Dim booRunStarted As Boolean = False
    Dim logfile As StreamWriter
    Dim logfilename As String
    Private worker As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set on both success and failure, so later Activated events return at once instead of
    ''' starting another run.
    ''' </summary>
    Dim booRunCompleted As Boolean = False

    Private Sub fclsBackupRestoreDatabase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Returning here leaves logfile Nothing, which Activated treats as nothing to run.
        If m_BackupID <= 0 Then Exit Sub

        'Load up the backup details
        strSQL = "SELECT * FROM FIREBIRDBACKUPS WHERE BACKUPID=" & gloBackupID
        ' The integer key is concatenated into the SQL text.
        dt = clsGlobals.FetchDataTable(strSQL, clsGlobals.LoadDSNLogOnDetails(), "BackupTask")

        ' A missing table and an empty table both leave the log unopened, so Activated closes the
        ' form.
        If dt Is Nothing Then
            MsgBox("Error in loading backup task.  No data found.  Please review & try again.", MsgBoxStyle.Critical, "Error loading backup task")
            Exit Sub
        End If

        If dt.Rows.Count = 0 Then
            MsgBox("Error in loading backup task.  No data found.  Please review & try again.", MsgBoxStyle.Critical, "Error loading backup task")
            Exit Sub
        End If

        'Setup a log file.
        If clsGlobals.GetLogFileLocation() <> "" Then
            If Not Directory.Exists(clsGlobals.GetLogFileLocation()) Then
                My.Computer.FileSystem.CreateDirectory(clsGlobals.GetLogFileLocation())
            End If

            ' File name pattern is "yyyyMMdd HHmmss-<mode>-<TASKNAME>.txt", so two runs of one
            ' task in the same second share a file.
            logfilename = clsGlobals.GetLogFileLocation() & "\" & Format(Now, "yyyyMMdd HHmmss") & "-" & gloBackupRestore & "-" & dt.Rows(0)("TASKNAME") & ".txt"
        Else
            If Not Directory.Exists(CurDir() & "\Logs") Then
                My.Computer.FileSystem.CreateDirectory(CurDir() & "\Logs")
            End If

            logfilename = CurDir() & "\Logs\" & Format(Now, "yyyyMMdd HHmmss") & "-" & gloBackupRestore & "-" & dt.Rows(0)("TASKNAME") & ".txt"
        End If

        ' Opened in append mode, so a shared file gains lines rather than being overwritten.
        logfile = My.Computer.FileSystem.OpenTextFileWriter(logfilename, True)
    End Sub

    Private Sub Backup_ServiceOutput(sender As Object, e As ServiceOutputEventArgs) Handles backupSvc.ServiceOutput
        txtLog.AppendText(e.Message & vbCrLf)
        logfile.WriteLine(e.Message)
    End Sub

    Private Sub Restore_ServiceOutput(sender As Object, e As ServiceOutputEventArgs) Handles restoreSvc.ServiceOutput
        txtLog.AppendText(e.Message & vbCrLf)
        logfile.WriteLine(e.Message)
    End Sub

    ''' <summary>
    ''' Flushing before Close makes sure buffered service output reaches the disk.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        logfile.Flush()
        logfile.Close()

        Me.Close()
    End Sub

    ''' <summary>
    ''' The window's close box skips btnClose, so the log is closed here too. A second Close does
    ''' nothing.
    ''' </summary>
    Private Sub fclsBackupRestoreDatabase_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If logfile IsNot Nothing Then logfile.Close()
    End Sub

    ''' <summary>
    ''' Activated fires every time the form regains focus, including after a message box closes, so
    ''' this guard keeps the task from restarting.
    ''' </summary>
    Private Sub fclsBackupRestoreDatabase_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If booRunCompleted Then
            Return
        End If

        ' Load opens no log file when it finds no task, so there is nothing to run.
        If logfile Is Nothing Then
            Me.Close()
            Return
        End If

        ' Close stays disabled until the run and any zip or upload steps finish.
        btnClose.Enabled = False
        Timer1.Start()

        Dim StartTime As Date = Now
        ' A failure writing the start line is ignored so it cannot stop the run.
        Try
            logfile.WriteLine(gloBackupRestore & " started at " & Format(StartTime, "yyyyMMdd HHmmss"))
            txtLog.AppendText(gloBackupRestore & " started at " & Format(StartTime, "yyyyMMdd HHmmss") & vbCrLf)
        Catch ex As Exception

        End Try

        ' Blocks until the service finishes or fails.
        RunBackupRestore()

        ' A failed run has already logged its error, closed the log and closed the form.
        If booRunCompleted Then
            Timer1.Stop()
            Return
        End If

        Dim EndTime As Date = Now
        Try
            logfile.WriteLine(gloBackupRestore & " ended at " & Format(EndTime, "yyyyMMdd HHmmss"))
            txtLog.AppendText(gloBackupRestore & " ended at " & Format(EndTime, "yyyyMMdd HHmmss") & vbCrLf)

            ' Elapsed milliseconds divided by 1000 to three decimals; 83450 ms is written as
            ' "83.450".
            logfile.WriteLine(gloBackupRestore & " completed in " & Format(((EndTime.Subtract(StartTime).TotalMilliseconds / 1000)), "0.000") & " seconds")
            txtLog.AppendText(gloBackupRestore & " completed in " & Format(((EndTime.Subtract(StartTime).TotalMilliseconds / 1000)), "0.000") & " seconds" & vbCrLf)
        Catch ex As Exception

        End Try

        ' Set before the zip and upload so focus changes during those steps cannot rerun the task.
        booRunCompleted = True

        'zip the backup file if required
        If gloBackupRestore = "Backup" Then
            ' The Y comparison runs only after the column is found to be neither Nothing nor
            ' DBNull, since AndAlso skips it otherwise.
            If dt.Rows(0)("YN_ZIPCOPY") IsNot Nothing And Not IsDBNull(dt.Rows(0)("YN_ZIPCOPY")) AndAlso dt.Rows(0)("YN_ZIPCOPY") = "Y" Then
                StartTime = Now
                logfile.WriteLine("Compression of backup file started at " & Format(StartTime, "yyyyMMdd HHmmss"))
                txtLog.AppendText("Compression of backup file started at " & Format(StartTime, "yyyyMMdd HHmmss") & vbCrLf)

                ' The file name is uppercased and every "FBK" replaced, so "nightly.fbk" becomes
                ' "NIGHTLY.ZIP" in the same folder as the backup.
                Dim strFileName As String = Replace(UCase(clsGlobals.StripFileName(txtDatabase.Text)), "FBK", "ZIP")
                Dim strPath As String = clsGlobals.StripPathName(txtDatabase.Text)

                ' Removing an old archive means Update mode starts empty instead of adding a
                ' second entry with the same name.
                If My.Computer.FileSystem.FileExists(strPath & strFileName) Then
                    My.Computer.FileSystem.DeleteFile(strPath & strFileName)
                End If

                ' Update mode creates the archive file because it no longer exists.
                Using zip As ZipArchive = ZipFile.Open(strPath & strFileName, ZipArchiveMode.Update)
                    ' Any setting other than "Optimal" falls through to Fastest.
                    If clsGlobals.GetCompressionLevel() = "Optimal" Then
                        logfile.WriteLine("Compressing backup file at optimal level")
                        txtLog.AppendText("Compressing backup file at optimal level" & vbCrLf)

                        ' The entry name is the bare file name, so the archive holds no folder
                        ' path.
                        zip.CreateEntryFromFile(txtDatabase.Text, clsGlobals.StripFileName(txtDatabase.Text), CompressionLevel.Optimal)
                    Else
                        logfile.WriteLine("Compressing backup file at fastest level")
                        txtLog.AppendText("Compressing backup file at fastest level" & vbCrLf)

                        zip.CreateEntryFromFile(txtDatabase.Text, clsGlobals.StripFileName(txtDatabase.Text), CompressionLevel.Fastest)
                    End If

                End Using

                EndTime = Now
                logfile.WriteLine("Compression of backup file ended at " & Format(EndTime, "yyyyMMdd HHmmss"))
                txtLog.AppendText("Compression of backup file ended at " & Format(EndTime, "yyyyMMdd HHmmss") & vbCrLf)

                logfile.WriteLine("Backup file compression completed in " & Format(((EndTime.Subtract(StartTime).TotalMilliseconds / 1000)), "0.000") & " seconds")
                txtLog.AppendText("Backup file compression completed in " & Format(((EndTime.Subtract(StartTime).TotalMilliseconds / 1000)), "0.000") & " seconds" & vbCrLf)

                logfile.WriteLine("Backup file compressed to " & strPath & strFileName)
                txtLog.AppendText("Backup file compressed to " & strPath & strFileName & vbCrLf)
            End If
        End If

        'Backup copy to cloud storage?
        If gloBackupRestore = "Backup" Then
            If dt.Rows(0)("SAVETOCLOUDSTORAGE") IsNot Nothing And Not IsDBNull(dt.Rows(0)("SAVETOCLOUDSTORAGE")) AndAlso dt.Rows(0)("SAVETOCLOUDSTORAGE") = "Y" Then
                ' Same path the backup wrote, because txtDatabase was built from these two
                ' columns.
                Dim strBackupLocation As String = dt.Rows(0)("BACKUPLOCATION")
                Dim strBackupFileName As String = dt.Rows(0)("BACKUPFILENAME")

                ' Renamed the same way as the zip above, so the uploaded file is the archive
                ' rather than the raw backup.
                If dt.Rows(0)("YN_ZIPCOPY") IsNot Nothing And Not IsDBNull(dt.Rows(0)("YN_ZIPCOPY")) AndAlso dt.Rows(0)("YN_ZIPCOPY") = "Y" Then
                    strBackupFileName = Replace(UCase(strBackupFileName), "FBK", "ZIP")
                End If

                StartTime = Now
                logfile.WriteLine("Starting file copy to cloud storage " & clsGlobals.GetCloudStorageContainerName() & " at " & Format(StartTime, "yyyyMMdd HHmmss") & " of file " & strBackupLocation & strBackupFileName)
                txtLog.AppendText("Starting file copy to cloud storage " & clsGlobals.GetCloudStorageContainerName() & " at " & Format(StartTime, "yyyyMMdd HHmmss") & " of file " & strBackupLocation & strBackupFileName & vbCrLf)

                Dim clsBlobStorage As New fclsBlobStorage()
                ' The upload is not wrapped in a Try, so a failure here propagates out of
                ' Activated.
                clsBlobStorage.SaveFileToCloudStorage(strBackupLocation & strBackupFileName)

                EndTime = Now
                logfile.WriteLine("Copying of backup file to cloud storage ended at " & Format(EndTime, "yyyyMMdd HHmmss"))
                txtLog.AppendText("Copying of backup file to cloud storage ended at " & Format(EndTime, "yyyyMMdd HHmmss") & vbCrLf)

                logfile.WriteLine("Copying of backup file to cloud storage completed in " & Format(((EndTime.Subtract(StartTime).TotalMilliseconds / 1000)), "0.000") & " seconds")
                txtLog.AppendText("Copying of backup file to cloud storage completed in " & Format(((EndTime.Subtract(StartTime).TotalMilliseconds / 1000)), "0.000") & " seconds" & vbCrLf)
            End If
        End If

        Try
            If gloBackupRestore = "Backup" Then
                logfile.WriteLine("Backup job completed..")
                txtLog.AppendText("Backup job completed..")
            Else
                logfile.WriteLine("Restore job completed..")
                txtLog.AppendText("Restore job completed..")
            End If


        Catch ex As Exception
            MsgBox("Unable to complete writing data to the log file.  Error: " & ex.Message)
        End Try

        btnClose.Enabled = True
        Timer1.Stop()

        ' Only a successful run reaches this point, so failures never auto-exit through here.
        If gloExitAfterFinish Then
            logfile.Flush()
            logfile.Close()

            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Configures the service for the chosen mode from the task row, then executes it
    ''' synchronously.
    ''' </summary>
    Private Sub RunBackupRestore()
        If booRunStarted Then
            Return
        Else
            booRunStarted = True
        End If

        ' Any other mode value shows an error and runs nothing.
        If gloBackupRestore <> "Backup" And gloBackupRestore <> "Restore" Then
            MsgBox("Invalid parameter supplied.  No Backup or Restore parameter specified.  Please review & try again.", MsgBoxStyle.Critical, "Missing Backup/Restore parameter")
            Return
        End If

        If gloBackupRestore = "Backup" Then
            Me.Text = "Backup Firebird Database"
            lblBackupRestore.Text = "Backing up"
            ' Location and file name are concatenated directly, so BACKUPLOCATION must end with a
            ' path separator.
            txtDatabase.Text = dt.Rows(0)("BACKUPLOCATION") & dt.Rows(0)("BACKUPFILENAME")

            cs.UserID = clsGlobals.GetDBUserName()
            cs.Password = clsGlobals.GetDBPassword()
            ' A backup connects to the task's source database; a restore connects to the restore
            ' target instead.
            cs.Database = dt.Rows(0)("DATABASENAME")
            cs.DataSource = clsGlobals.GetDBSource()

            backupSvc.ConnectionString = cs.ToString()

            backupFile = New FbBackupFile(txtDatabase.Text, 4096)
            backupSvc.BackupFiles.Add(backupFile)
            backupSvc.Verbose = True
            ' Options start at zero and each Y column ORs in one flag; METADATAONLY and
            ' IGNORELIMBO both Y gives MetaDataOnly Or IgnoreLimbo.
            backupSvc.Options = 0

            With dt.Rows(0)
                If .Item("USENONTRANSPORTABLE") = "Y" Then
                    backupSvc.Options = backupSvc.Options Or FbBackupFlags.NonTransportable
                End If

                If .Item("NOGARBAGECOLLECTION") = "Y" Then
                    backupSvc.Options = backupSvc.Options Or FbBackupFlags.NoGarbageCollect
                End If

                If .Item("IGNORECHECKSUM") = "Y" Then
                    backupSvc.Options = backupSvc.Options Or FbBackupFlags.IgnoreChecksums
                End If

                If .Item("IGNORELIMBO") = "Y" Then
                    backupSvc.Options = backupSvc.Options Or FbBackupFlags.IgnoreLimbo
                End If

                If .Item("METADATAONLY") = "Y" Then
                    backupSvc.Options = backupSvc.Options Or FbBackupFlags.MetaDataOnly
                End If

                If .Item("SUPPRESSTRIGGERS") = "Y" Then
                    backupSvc.Options = backupSvc.Options Or FbBackupFlags.NoDatabaseTriggers
                End If

                If .Item("CONVERTEXTERNAL") = "Y" Then
                    backupSvc.Options = backupSvc.Options Or FbBackupFlags.Convert
                End If

                If .Item("UNCOMPRESSEDBACKUP") = "Y" Then
                    backupSvc.Options = backupSvc.Options Or FbBackupFlags.Expand
                End If
            End With

            ' Repaints the new caption and path before Execute blocks the UI thread.
            Refresh()

            Try
                backupSvc.Execute()
            Catch ex As Exception
                ' Set before the message box so the Activated event raised when it closes returns
                ' at once, and the outer Activated stops the timer afterwards.
                booRunCompleted = True
                MsgBox("Error backing up database: " & cs.Database & " Message: " & ex.Message, MsgBoxStyle.Critical, "Database backup error")
                logfile.WriteLine("Error backing up database: " & cs.Database & " Message: " & ex.Message)
                logfile.Flush()
                logfile.Close()

                Me.Close()
            End Try
        Else
            'restore the database
            Me.Text = "Restore Firebird Database"
            lblBackupRestore.Text = "Restoring"
            txtDatabase.Text = dt.Rows(0)("RESTORELOCATION") & dt.Rows(0)("RESTOREFILENAME")

            cs.UserID = clsGlobals.GetDBUserName()
            cs.Password = clsGlobals.GetDBPassword()
            ' The restored database is created at the restore path, while the backup file named in
            ' the row is the source.
            cs.Database = txtDatabase.Text
            cs.DataSource = clsGlobals.GetDBSource()

            restoreSvc.ConnectionString = cs.ToString()

            backupFile = New FbBackupFile(dt.Rows(0)("BACKUPLOCATION") & dt.Rows(0)("BACKUPFILENAME"), 4096)
            restoreSvc.BackupFiles.Add(backupFile)
            restoreSvc.Verbose = True
            ' The restored database is built with 4096-byte pages.
            restoreSvc.PageSize = 4096
            restoreSvc.Options = 0

            ' Same pattern as the backup flags: start from zero and OR in one restore flag per Y
            ' column.
            With dt.Rows(0)
                If .Item("CREATEDATABASE") = "Y" Then
                    restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.Create
                End If

                If .Item("REPLACEDATABASE") = "Y" Then
                    restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.Replace
                End If

                If .Item("DEACTIVATEINDEXES") = "Y" Then
                    restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.DeactivateIndexes
                End If

                If .Item("NOSHADOWS") = "Y" Then
                    restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.NoShadow
                End If

                If .Item("NOCONSTRAINTS") = "Y" Then
                    restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.NoValidity
                End If

                If .Item("USEALLSPACE") = "Y" Then
                    restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.UseAllSpace
                End If

                If .Item("INDIVIDUALCOMMIT") = "Y" Then
                    restoreSvc.Options = restoreSvc.Options Or FbRestoreFlags.IndividualCommit
                End If
            End With

            Refresh()

            Try
                restoreSvc.Execute()
            Catch ex As FbException
                booRunCompleted = True
                MsgBox("Error restoring database: " & cs.Database & " Message: " & ex.Message, MsgBoxStyle.Critical, "Database restore error")
                logfile.WriteLine("Error restoring database: " & cs.Database & " Message: " & ex.Message)
                logfile.Flush()
                logfile.Close()

                Me.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Repaints the form on each tick while Timer1 runs, from the start of a run until Activated
    ''' stops it.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        'refresh the screen to fake the executing of the backup job
        Me.Refresh()
    End Sub
End Class
