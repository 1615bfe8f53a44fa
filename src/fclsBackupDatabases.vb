' Shows the backup tasks in a grid, and lets the user add, edit, deactivate, back up or restore
' the selected task through modal child forms. A task can also be run at startup from command-line
' arguments. Load fills the grid with LoadBackupTasks, then parses the arguments and may open
' fclsBackupRestoreDatabase before closing itself. LoadBackupTasks rebinds dtBackupTasks, styles
' the columns, sorts by task name and puts the cursor back at the earlier row position. Every
' handler that can change the task list calls LoadBackupTasks afterwards. CurrentCellChanged turns
' the Backup Now and Restore Now buttons on or off from the selected row's flags.
Imports FirebirdSql.Data.FirebirdClient
Imports System.IO

Public Class fclsBackupDatabases
    Private m_ProgramDir As String
    Property gloProgramDir() As String
        Get
            Return m_ProgramDir
        End Get
        Set(value As String)
            m_ProgramDir = value
        End Set
    End Property


    ''' <summary>
    ''' Data-access object; its only use here is the task query in LoadBackupTasks.
    ''' </summary>
    Dim IRFBDAL As New IceReporterFirebirdBackupDAL
    ''' <summary>
    ''' Holds the table bound to the grid; each reload replaces it.
    ''' </summary>
    Dim dtBackupTasks As DataTable
    ''' <summary>
    ''' Shared helper that supplies the version, task-name lookup, restore permission and connection
    ''' string.
    ''' </summary>
    Dim clsGlobals As New fclsGlobals

    ''' <summary>
    ''' LoadBackupTasks runs before the arguments are handled, so the grid is already filled behind
    ''' any dialog opened from the command line.
    ''' </summary>
    Private Sub fclsBackupDatabases_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Display the installed version number
        Me.Text = Me.Text & " - Version " & clsGlobals.GetPublishVersion

        'Load the backup tasks programatically
        Call LoadBackupTasks()

        'Set the program directory
        txtProgramPath.Text = CurDir()

        Dim ParameterString() As String
        'Load our parameters if they exist
        Dim ActionToPerform As String = ""
        Dim TaskID As Integer
        Dim ExitAfterFinish As Boolean = False
        ' Element 0 of GetCommandLineArgs is the executable path, so a count of 1 means no user
        ' arguments. For example, "app -B -TN:Nightly -ExitAfterFinish" gives Backup, the task ID
        ' looked up for "Nightly", and an exit when the work is done.
        If Environment.GetCommandLineArgs.Count = 1 Then
            'No command line argument was passed
        ElseIf Environment.GetCommandLineArgs.Count > 1 Then
            'Action to perform
            If UCase(Environment.GetCommandLineArgs()(1)) = "-BACKUP" Or UCase(Environment.GetCommandLineArgs()(1)) = "-B" Then
                ActionToPerform = "Backup"
            ElseIf UCase(Environment.GetCommandLineArgs()(1)) = "-RESTORE" Or UCase(Environment.GetCommandLineArgs()(1)) = "-R" Then
                ActionToPerform = "Restore"
            Else
                MsgBox("Error in parameter arguments.  First argument must be either -Backup, -Restore, -B or -R.  Please review & try again.", MsgBoxStyle.Critical, "Parameter argument error")
            End If

            'TaskID
            If Environment.GetCommandLineArgs.Count > 2 Then
                Try
                    ' The limit of 2 splits only at the first colon, so "-TN:a:b" keeps "a:b" as
                    ' the name. With no colon, index 1 does not exist; the resulting exception is
                    ' caught below and reported.
                    ParameterString = Split(Environment.GetCommandLineArgs()(2), ":", 2)
                    If UCase(ParameterString(0)) = "-TASKNAME" Or UCase(ParameterString(0)) = "-TN" Then
                        TaskID = clsGlobals.GetTaskIDFromTaskName(ParameterString(1))
                    ElseIf UCase(ParameterString(0)) = "-TASKID" Or UCase(ParameterString(0)) = "-TI" Then
                        ' CInt throws on a non-numeric value, which falls into the Catch and
                        ' leaves TaskID at 0.
                        TaskID = CInt(ParameterString(1))
                    Else
                        MsgBox("Errors detected in parameter arguments.  Please review arguments & try again." & vbNewLine & vbNewLine & Environment.GetCommandLineArgs()(2), MsgBoxStyle.Critical, "Parameter argument error")
                    End If
                Catch ex As Exception
                    MsgBox("Errors detected in parameter arguments.  Please review arguments & try again." & vbNewLine & vbNewLine & Environment.GetCommandLineArgs()(2), MsgBoxStyle.Critical, "Parameter argument error")
                End Try
                'Do we have an ExitAfterFinish paramater?
                If Environment.GetCommandLineArgs.Count > 3 Then
                    ' The fourth argument is compared without regard to case; any other value is
                    ' silently ignored.
                    If UCase(Environment.GetCommandLineArgs()(3)) = "-EXITAFTERFINISH" Then
                        ExitAfterFinish = True
                    End If
                End If
            Else
                MsgBox("Error in parameter arguments.  Second argument is missing and must be either -Taskname, -TN , -TaskID or -TI.  Please review & try again.", MsgBoxStyle.Critical, "Parameter argument error")
            End If
        End If

        ' TaskID keeps its default of 0 when the second argument is missing or rejected. An
        ' unrecognised first argument leaves ActionToPerform empty. In either case nothing runs
        ' and the form simply stays open.
        If ActionToPerform <> "" And TaskID > 0 Then
            ' VB's Or does not short-circuit, so TaskRestoreAllowed is called even for a backup;
            ' its result matters only for a restore.
            If ActionToPerform = "Backup" Or
                clsGlobals.TaskRestoreAllowed(TaskID) = True Then
                Dim fclsBackupRestoreDatabase As New fclsBackupRestoreDatabase With {
                    .gloBackupID = TaskID,
                    .gloBackupRestore = ActionToPerform,
                    .gloExitAfterFinish = ExitAfterFinish
                }
                ' ShowDialog blocks, so the close below happens only after the backup or restore
                ' form is dismissed.
                fclsBackupRestoreDatabase.ShowDialog(Me)
                If ExitAfterFinish = True Then
                    'Exit the application after finish
                    Me.Close()
                    Exit Sub
                End If
            Else
                ' Reached only for a restore request on a task where TaskRestoreAllowed returned
                ' False.
                MsgBox("Restore not allowed for task id: " & TaskID)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database while keeping the cursor at the same row position. The
    ''' position is a row number, not a task, because the table is re-sorted.
    ''' </summary>
    Private Sub LoadBackupTasks()
        Dim intCurrentRowIndex As Integer
        'Get the current selected record, if possible
        If dgvBackupTasks.Rows.Count > 0 Then
            Try
                ' CurrentCell can be Nothing even when rows exist; the exception is swallowed and
                ' the index keeps its default of 0.
                intCurrentRowIndex = dgvBackupTasks.CurrentCell.RowIndex
            Catch ex As Exception
                'No selected record
            End Try
        Else
            intCurrentRowIndex = 0
        End If

        'Show all records or only active records?
        dtBackupTasks = IRFBDAL.LoadBackupTasks(cbxShowAll.Checked)

        With Me.dgvBackupTasks
            .DataSource = dtBackupTasks
            ' Each named column must exist in the returned table, because Columns("...") yields
            ' Nothing for an unknown name and the property access then throws. The ID and
            ' credential columns stay in the table, hidden only from view.
            .Columns("BACKUPID").Visible = False
            .Columns("USERNAME").Visible = False
            .Columns("FBPASSWORD").Visible = False
            .Columns("TASKNAME").HeaderText = "Task Name"
            .Columns("DATABASENAME").HeaderText = "Database Name"
            .Columns("BACKUPLOCATION").HeaderText = "Backup Location"
            .Columns("BACKUPFILENAME").HeaderText = "Backup Filename"
            .Columns("USENONTRANSPORTABLE").HeaderText = "Use Non-Transportable"
            .Columns("USENONTRANSPORTABLE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NOGARBAGECOLLECTION").HeaderText = "No Garbage Collection"
            .Columns("NOGARBAGECOLLECTION").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("IGNORECHECKSUM").HeaderText = "Ignore Checksums"
            .Columns("IGNORECHECKSUM").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("IGNORELIMBO").HeaderText = "Ignore Limbo"
            .Columns("IGNORELIMBO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("METADATAONLY").HeaderText = "Meta-Data Only"
            .Columns("METADATAONLY").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("SUPPRESSTRIGGERS").HeaderText = "Suppress Triggers"
            .Columns("SUPPRESSTRIGGERS").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CONVERTEXTERNAL").HeaderText = "Convert External"
            .Columns("CONVERTEXTERNAL").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("UNCOMPRESSEDBACKUP").HeaderText = "Uncompressed Backup"
            .Columns("UNCOMPRESSEDBACKUP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("YN_ZIPCOPY").HeaderText = "Create Zip Copy"
            .Columns("YN_ZIPCOPY").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("SAVETOCLOUDSTORAGE").HeaderText = "Save to Cloud Storage"
            .Columns("SAVETOCLOUDSTORAGE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("RESTORELOCATION").HeaderText = "Restore Location"
            .Columns("RESTOREFILENAME").HeaderText = "Restore Filename"
            .Columns("NORESTOREALLOWED").HeaderText = "No Restore Allowed"
            .Columns("NORESTOREALLOWED").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("CREATEDATABASE").HeaderText = "Create Database"
            .Columns("CREATEDATABASE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("REPLACEDATABASE").HeaderText = "Replace Database"
            .Columns("REPLACEDATABASE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("DEACTIVATEINDEXES").HeaderText = "Deactivate Indexes"
            .Columns("DEACTIVATEINDEXES").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NOSHADOWS").HeaderText = "No Shadows"
            .Columns("NOSHADOWS").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NOCONSTRAINTS").HeaderText = "No Constraints"
            .Columns("NOCONSTRAINTS").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("USEALLSPACE").HeaderText = "Use All Space"
            .Columns("USEALLSPACE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("INDIVIDUALCOMMIT").HeaderText = "Individual Commit"
            .Columns("INDIVIDUALCOMMIT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("YN_ACTIVE").HeaderText = "Active"
            .Columns("YN_ACTIVE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        dgvBackupTasks.AutoResizeColumns()

        ' Sorting happens after binding, so displayed row order can differ from table order.
        ' Handlers read values from grid rows, not from dtBackupTasks.
        dgvBackupTasks.Sort(dgvBackupTasks.Columns("TASKNAME"), System.ComponentModel.ListSortDirection.Ascending)

        'If the grid had rows before we reloaded, set the position to the same place as earlier
        If dgvBackupTasks.Rows.Count > 0 Then
            ' Clamp when the new list is shorter. For example, row 5 was selected, but only 3 rows
            ' come back with Show All cleared, so the cursor moves to row 2.
            If intCurrentRowIndex >= dgvBackupTasks.Rows.Count Then
                intCurrentRowIndex = dgvBackupTasks.Rows.Count - 1
            End If
            ' The target cell must be in a visible column, because making a hidden column's cell
            ' current throws. Setting CurrentCell also raises CurrentCellChanged, which refreshes
            ' the button states.
            dgvBackupTasks.CurrentCell = dgvBackupTasks(1, intCurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Opens the editor in Add mode, then reloads so a new task appears in sorted position.
    ''' </summary>
    Private Sub btnAddBackupTask_Click(sender As Object, e As EventArgs) Handles btnAddBackupTask.Click
        Dim fclsEditBackupTask As New fclsEditBackupTask
        fclsEditBackupTask.gloEditMode = "Add"
        fclsEditBackupTask.ShowDialog(Me)
        Call LoadBackupTasks()
    End Sub

    ''' <summary>
    ''' Settings change no task rows, so the grid is not reloaded.
    ''' </summary>
    Private Sub btnBackupDBSettings_Click(sender As Object, e As EventArgs) Handles btnBackupDBSettings.Click
        Dim fclsBackupSettings As New fclsBackupSettings
        With fclsBackupSettings
            .ShowDialog(Me)
        End With
    End Sub

    ''' <summary>
    ''' Runs a backup of the selected row's task. gloExitAfterFinish is not set, so the form stays
    ''' open afterwards.
    ''' </summary>
    Private Sub btnBackupNow_Click(sender As Object, e As EventArgs) Handles btnBackupNow.Click
        Dim fclsBackupRestoreDatabase As New fclsBackupRestoreDatabase
        With dgvBackupTasks
            If .Rows.Count > 0 Then
                Dim selectedRowIndex As Integer = .CurrentCell.RowIndex
                ' The first grid column's value is taken as the task ID and converted implicitly
                ' from Object to Integer.
                fclsBackupRestoreDatabase.gloBackupID = dgvBackupTasks(0, selectedRowIndex).Value
                fclsBackupRestoreDatabase.gloBackupRestore = "Backup"
                fclsBackupRestoreDatabase.ShowDialog(Me)

            End If
        End With
    End Sub

    ''' <summary>
    ''' Passes the selected task's ID to the editor, then reloads to show any changes.
    ''' </summary>
    Private Sub btnEditBackupTask_Click(sender As Object, e As EventArgs) Handles btnEditBackupTask.Click
        Dim fclsEditBackupTask As New fclsEditBackupTask
        With dgvBackupTasks
            If .Rows.Count > 0 Then
                Dim selectedRowIndex As Integer = .CurrentCell.RowIndex
                fclsEditBackupTask.gloBackupTaskID = dgvBackupTasks(0, selectedRowIndex).Value
                fclsEditBackupTask.gloEditMode = "Edit"
                fclsEditBackupTask.ShowDialog(Me)
                Call LoadBackupTasks()
            End If
        End With
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnLogs_Click(sender As Object, e As EventArgs) Handles btnLogs.Click
        Dim fclsLogFiles As New fclsLogFiles
        With fclsLogFiles
            .ShowDialog(Me)
        End With
    End Sub

    ''' <summary>
    ''' Nothing here checks TaskRestoreAllowed. Blocking is left to CurrentCellChanged, which
    ''' disables this button for inactive tasks and for tasks flagged NORESTOREALLOWED.
    ''' </summary>
    Private Sub btnRestoreNow_Click(sender As Object, e As EventArgs) Handles btnRestoreNow.Click
        Dim fclsBackupRestoreDatabase As New fclsBackupRestoreDatabase
        With dgvBackupTasks
            If .Rows.Count > 0 Then
                Dim selectedRowIndex As Integer = .CurrentCell.RowIndex
                fclsBackupRestoreDatabase.gloBackupID = dgvBackupTasks(0, selectedRowIndex).Value
                fclsBackupRestoreDatabase.gloBackupRestore = "Restore"
                fclsBackupRestoreDatabase.ShowDialog(Me)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Keeps the action buttons in step with the selected row.
    ''' </summary>
    Private Sub dgvBackupTasks_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgvBackupTasks.CurrentCellChanged
        With dgvBackupTasks
            'If the gridview has at least one row
            If .Rows.Count > 0 Then
                Try
                    'If the selected cell is null this should trigger the Catch block
                    If Not IsError(dgvBackupTasks.CurrentCell.RowIndex) Then

                        Dim selectedRowIndex As Integer = dgvBackupTasks.CurrentCell.RowIndex
                        ' Only the exact value "Y" counts. An active task enables backup, and
                        ' enables restore unless NORESTOREALLOWED is "Y". An inactive task, or any
                        ' other YN_ACTIVE value, disables both buttons.
                        If dgvBackupTasks("YN_ACTIVE", selectedRowIndex).Value = "Y" Then
                            btnBackupNow.Enabled = True
                            If dgvBackupTasks("NORESTOREALLOWED", selectedRowIndex).Value = "Y" Then
                                btnRestoreNow.Enabled = False
                            Else
                                btnRestoreNow.Enabled = True
                            End If
                        Else
                            btnBackupNow.Enabled = False
                            btnRestoreNow.Enabled = False
                        End If
                    End If
                Catch ex As Exception
                    'No row selected
                End Try
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deactivates the selected task through a stored procedure after a Yes/No confirmation, then
    ''' reloads. With Show All cleared, the task then leaves the list.
    ''' </summary>
    Private Sub btnDeactivateBackupTask_Click(sender As Object, e As EventArgs) Handles btnDeactivateBackupTask.Click
        If MsgBox("Are you sure you wish to deactivate this backup task?", MsgBoxStyle.YesNo, "Deactivate task") = MsgBoxResult.Yes Then
            With dgvBackupTasks
                'If the gridview has at least one row
                If .Rows.Count > 0 Then
                    Dim selectedRowIndex As Integer = dgvBackupTasks.CurrentCell.RowIndex
                    If selectedRowIndex >= 0 Then
                        'Assign our current backup ID variable
                        Dim gloBackupID As Integer = dgvBackupTasks("BACKUPID", selectedRowIndex).Value

                        'Declare and load a db connection
                        Dim strLogOnDetails As String = clsGlobals.LoadDSNLogOnDetails
                        Dim myConnection As New FbConnection(strLogOnDetails)
                        ' Open is outside the Try, so a connection failure leaves the handler as
                        ' an unhandled exception, not as the message box below.
                        myConnection.Open()

                        'Declare a command object.  This will call the Stored Procedure to deactivate the backup task in the database.
                        Dim mySQLCommand As New FbCommand("EXECUTE PROCEDURE SP_DEACTIVATEBACKUPTASK(@BACKUPID)", myConnection)
                        ' The command text already holds the full EXECUTE PROCEDURE call with its
                        ' parameter placeholder; only @BACKUPID needs a value.
                        mySQLCommand.CommandType = CommandType.StoredProcedure
                        mySQLCommand.Parameters.Add("@BACKUPID", FbDbType.Integer).Direction = ParameterDirection.Input
                        mySQLCommand.Parameters(0).Value = gloBackupID
                        Try
                            ' A failed call is reported, but the connection is still closed and
                            ' the grid reloaded. The task then shows unchanged.
                            mySQLCommand.ExecuteNonQuery()
                        Catch ex As Exception
                            MsgBox("Error deactivating backup task in database.  Error: " & ex.Message, MsgBoxStyle.Critical, "Error deactivating record")
                        End Try

                        'Close the main database connection
                        myConnection.Close()               'Close our connection
                        mySQLCommand.Dispose()              'Release resource

                        'Reload our screen
                        Call LoadBackupTasks()
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Toggling the filter reloads the grid. The previous row position is clamped to the new row
    ''' count.
    ''' </summary>
    Private Sub cbxShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxShowAll.CheckedChanged
        'Reload the backup tasks
        Call LoadBackupTasks()
    End Sub
End Class
