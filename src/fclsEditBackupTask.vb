' A Windows Forms dialog that creates or edits one stored Firebird backup and restore task. The
' caller sets gloEditMode and, for an edit, gloBackupTaskID before the form is shown. In "Edit"
' mode, Load reads that task's FIREBIRDBACKUPS row and copies its text columns into the text boxes
' and its Y/N flag columns into the check boxes. Browse buttons fill the location fields, and
' picking a database proposes backup and restore names when those fields are empty. Save validates
' the required fields, turns every check box back into "Y" or "N", runs an add or update stored
' procedure, and returns DialogResult.OK.
Imports FirebirdSql.Data.FirebirdClient
Imports FirebirdSql.Data.Services
Imports System.IO


Public Class fclsEditBackupTask
    ''' <summary>
    ''' Compared with the literal "Edit" in Load and Save, and with "Add" in Save. Save treats every
    ''' value other than "Add" as an update of an existing task.
    ''' </summary>
    Dim m_gloEditMode As String        ' Add or Edit mode of this form
    ''' <summary>
    ''' Load replaces this with the fetched row when the ID is positive and a row is found. In that
    ''' case any row the caller assigned through gloBackupTask is overwritten before the controls
    ''' read from it.
    ''' </summary>
    Dim m_BackupTask As DataRow
    Dim m_BackupTaskID As Integer
    Dim BackupSvc As FbBackup = New FirebirdSql.Data.Services.FbBackup
    ''' <summary>
    ''' Captured once in Load and used only as the starting folder of the database file picker. The
    ''' picker therefore opens where the process stood when the form loaded, whatever the current
    ''' directory is later.
    ''' </summary>
    Dim strInitialDir As String        ' Initial active directory
    Dim IRFBDAL As New IceReporterFirebirdBackupDAL
    ''' <summary>
    ''' Supplies the task-database connection string (LoadDSNLogOnDetails), the query helper used by
    ''' Load, and the StripPathName/StripFileName helpers used to propose backup and restore names.
    ''' </summary>
    Dim clsGlobals As New fclsGlobals
    ''' <summary>
    ''' Holds the result of Load's query. Only its first row is read, through gloBackupTask.
    ''' </summary>
    Dim dtBackup As DataTable

    ''' <summary>
    ''' Must be set before the form loads, because Load decides from it whether to populate the
    ''' controls.
    ''' </summary>
    Public Property gloEditMode() As String
        Get
            Return m_gloEditMode
        End Get
        Set(value As String)
            m_gloEditMode = value
        End Set
    End Property

    Public Property gloBackupTask() As DataRow
        Get
            Return m_BackupTask
        End Get
        Set(value As DataRow)
            m_BackupTask = value
        End Set
    End Property

    ''' <summary>
    ''' Ignored in "Add" mode. In "Edit" mode it selects both the row that Load reads and the row
    ''' that Save updates.
    ''' </summary>
    Public Property gloBackupTaskID() As Integer
        Get
            Return m_BackupTaskID
        End Get
        Set(value As Integer)
            m_BackupTaskID = value
        End Set
    End Property

    ''' <summary>
    ''' Add mode leaves every control at its designer default. Only the Edit branch reads the
    ''' database, and only when gloBackupTaskID is positive. A zero ID gives an Edit-titled but
    ''' empty form.
    ''' </summary>
    Private Sub fclsEditBackupTask_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Saved before any dialog on this form can be opened, so it reflects the directory in
        ' effect when the form appeared.
        strInitialDir = CurDir()     ' Store the initial directory when user clicks the dialog

        If gloEditMode = "Edit" Then
            Me.Text = "Edit Backup/Restore Task (Task ID: " & gloBackupTaskID & ")"
            ' Need to set all the controls to the existing values
            If gloBackupTaskID > 0 Then
                ' The filter is built by concatenating an Integer, so the SQL text always holds a
                ' plain number, e.g. ID 7 gives "...WHERE BACKUPID=7". "BackupTask" is the name
                ' passed for the returned table.
                dtBackup = clsGlobals.FetchDataTable("SELECT * FROM FIREBIRDBACKUPS WHERE BACKUPID=" & gloBackupTaskID, clsGlobals.LoadDSNLogOnDetails, "BackupTask")
                ' If the query returns Nothing or no rows, the controls stay at their defaults.
                ' Save will still run the update procedure for this ID.
                If dtBackup IsNot Nothing Then
                    If dtBackup.Rows.Count > 0 Then
                        gloBackupTask = dtBackup.Rows.Item(0)
                        ' The column names used from here on must match the columns that SELECT *
                        ' returns from FIREBIRDBACKUPS. A renamed column fails at this point
                        ' rather than at save time.
                        txtTaskName.Text = gloBackupTask("TaskName")
                        txtDatabase.Text = gloBackupTask("DatabaseName")
                        txtUserName.Text = gloBackupTask("UserName")
                        txtPassword.Text = gloBackupTask("FBPassword")
                        txtBackupLocation.Text = gloBackupTask("BackupLocation")
                        txtBackupFilename.Text = gloBackupTask("BackupFilename")
                        ' Each flag column follows the same rule: only the stored value "Y" checks
                        ' its box. A NULL column, a missing value or any other text, such as "N",
                        ' leaves it unchecked. Save writes the box back as "Y" or "N", so a NULL
                        ' flag becomes "N" after the first save.
                        If gloBackupTask("UseNonTransportable") IsNot Nothing And Not IsDBNull(gloBackupTask("UseNonTransportable")) Then
                            If gloBackupTask("UseNonTransportable") = "Y" Then
                                cbxNonTransportable.Checked = True
                            Else
                                cbxNonTransportable.Checked = False
                            End If
                        Else
                            cbxNonTransportable.Checked = False
                        End If

                        If gloBackupTask("NoGarbageCollection") IsNot Nothing And Not IsDBNull(gloBackupTask("NoGarbageCollection")) Then
                            If gloBackupTask("NoGarbageCollection") = "Y" Then
                                cbxNoGarbage.Checked = True
                            Else
                                cbxNoGarbage.Checked = False
                            End If
                        Else
                            cbxNoGarbage.Checked = False
                        End If
                        If gloBackupTask("IgnoreChecksum") IsNot Nothing And Not IsDBNull(gloBackupTask("IgnoreChecksum")) Then
                            If gloBackupTask("IgnoreChecksum") = "Y" Then
                                cbxIgnoreChecksum.Checked = True
                            Else
                                cbxIgnoreChecksum.Checked = False
                            End If
                        Else
                            cbxIgnoreChecksum.Checked = False
                        End If

                        If gloBackupTask("IgnoreLimbo") IsNot Nothing And Not IsDBNull(gloBackupTask("IgnoreLimbo")) Then
                            If gloBackupTask("IgnoreLimbo") = "Y" Then
                                cbxIgnoreLimbo.Checked = True
                            Else
                                cbxIgnoreLimbo.Checked = False
                            End If
                        Else
                            cbxIgnoreLimbo.Checked = False
                        End If

                        If gloBackupTask("MetadataOnly") IsNot Nothing And Not IsDBNull(gloBackupTask("MetadataOnly")) Then
                            If gloBackupTask("MetadataOnly") = "Y" Then
                                cbxMetadataOnly.Checked = True
                            Else
                                cbxMetadataOnly.Checked = False
                            End If
                        Else
                            cbxMetadataOnly.Checked = False
                        End If

                        If gloBackupTask("SuppressTriggers") IsNot Nothing And Not IsDBNull(gloBackupTask("SuppressTriggers")) Then
                            If gloBackupTask("SuppressTriggers") = "Y" Then
                                cbxSuppressTriggers.Checked = True
                            Else
                                cbxSuppressTriggers.Checked = False
                            End If
                        Else
                            cbxSuppressTriggers.Checked = False
                        End If

                        If gloBackupTask("ConvertExternal") IsNot Nothing And Not IsDBNull(gloBackupTask("ConvertExternal")) Then
                            If gloBackupTask("ConvertExternal") = "Y" Then
                                cbxConvertTables.Checked = True
                            Else
                                cbxConvertTables.Checked = False
                            End If
                        Else
                            cbxConvertTables.Checked = False
                        End If

                        If gloBackupTask("UncompressedBackup") IsNot Nothing And Not IsDBNull(gloBackupTask("UncompressedBackup")) Then
                            If gloBackupTask("UncompressedBackup") = "Y" Then
                                cbxUncompressed.Checked = True
                            Else
                                cbxUncompressed.Checked = False
                            End If
                        Else
                            cbxUncompressed.Checked = False
                        End If

                        ' Note that this column is named YN_Zipcopy, unlike the plain flag names
                        ' around it. The matching procedure parameter is @YN_ZIPCOPY.
                        If gloBackupTask("YN_Zipcopy") IsNot Nothing And Not IsDBNull(gloBackupTask("YN_Zipcopy")) Then
                            If gloBackupTask("YN_Zipcopy") = "Y" Then
                                cbxCreateZipCopy.Checked = True
                            Else
                                cbxCreateZipCopy.Checked = False
                            End If
                        Else
                            cbxCreateZipCopy.Checked = False
                        End If

                        If gloBackupTask("SaveToCloudStorage") IsNot Nothing And Not IsDBNull(gloBackupTask("SaveToCloudStorage")) Then
                            If gloBackupTask("SaveToCloudStorage") = "Y" Then
                                cbxSaveToCloudStorage.Checked = True
                            Else
                                cbxSaveToCloudStorage.Checked = False
                            End If
                        Else
                            cbxSaveToCloudStorage.Checked = False
                        End If

                        ' The restore fields are filled before NoRestoreAllowed is applied. Their
                        ' values are therefore kept even if the restore section is disabled just
                        ' below.
                        txtRestoreLocation.Text = gloBackupTask("RestoreLocation")
                        txtRestoreFilename.Text = gloBackupTask("RestoreFilename")
                        If gloBackupTask("NoRestoreAllowed") IsNot Nothing And Not IsDBNull(gloBackupTask("NoRestoreAllowed")) Then
                            ' Setting Checked to True raises cbxNoRestoreAllowed_CheckedChanged,
                            ' which disables every restore control. A task stored with "Y"
                            ' therefore opens with the restore section greyed out but still
                            ' holding its loaded values.
                            If gloBackupTask("NoRestoreAllowed") = "Y" Then
                                cbxNoRestoreAllowed.Checked = True
                            Else
                                cbxNoRestoreAllowed.Checked = False
                            End If
                        Else
                            cbxNoRestoreAllowed.Checked = False
                        End If

                        ' The form does not make CreateDatabase and ReplaceDatabase mutually
                        ' exclusive. Both flags are loaded and saved independently.
                        If gloBackupTask("CreateDatabase") IsNot Nothing And Not IsDBNull(gloBackupTask("CreateDatabase")) Then
                            If gloBackupTask("CreateDatabase") = "Y" Then
                                cbxCreateNewDB.Checked = True
                            Else
                                cbxCreateNewDB.Checked = False
                            End If
                        Else
                            cbxCreateNewDB.Checked = False
                        End If

                        If gloBackupTask("ReplaceDatabase") IsNot Nothing And Not IsDBNull(gloBackupTask("ReplaceDatabase")) Then
                            If gloBackupTask("ReplaceDatabase") = "Y" Then
                                cbxReplaceDB.Checked = True
                            Else
                                cbxReplaceDB.Checked = False
                            End If
                        Else
                            cbxReplaceDB.Checked = False
                        End If

                        If gloBackupTask("DeactivateIndexes") IsNot Nothing And Not IsDBNull(gloBackupTask("DeactivateIndexes")) Then
                            If gloBackupTask("DeactivateIndexes") = "Y" Then
                                cbxDeactivateIndexes.Checked = True
                            Else
                                cbxDeactivateIndexes.Checked = False
                            End If
                        Else
                            cbxDeactivateIndexes.Checked = False
                        End If

                        If gloBackupTask("NoShadows") IsNot Nothing And Not IsDBNull(gloBackupTask("NoShadows")) Then
                            If gloBackupTask("NoShadows") = "Y" Then
                                cbxNoShadows.Checked = True
                            Else
                                cbxNoShadows.Checked = False
                            End If
                        Else
                            cbxNoShadows.Checked = False
                        End If

                        If gloBackupTask("NoConstraints") IsNot Nothing And Not IsDBNull(gloBackupTask("NoConstraints")) Then
                            If gloBackupTask("NoConstraints") = "Y" Then
                                cbxNoConstraints.Checked = True
                            Else
                                cbxNoConstraints.Checked = False
                            End If
                        Else
                            cbxNoConstraints.Checked = False
                        End If

                        If gloBackupTask("UseAllSpace") IsNot Nothing And Not IsDBNull(gloBackupTask("UseAllSpace")) Then
                            If gloBackupTask("UseAllSpace") = "Y" Then
                                cbxUseAllSpace.Checked = True
                            Else
                                cbxUseAllSpace.Checked = False
                            End If
                        Else
                            cbxUseAllSpace.Checked = False
                        End If

                        If gloBackupTask("IndividualCommit") IsNot Nothing And Not IsDBNull(gloBackupTask("IndividualCommit")) Then
                            If gloBackupTask("IndividualCommit") = "Y" Then
                                cbxIndividualCommit.Checked = True
                            Else
                                cbxIndividualCommit.Checked = False
                            End If
                        Else
                            cbxIndividualCommit.Checked = False
                        End If

                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fills txtBackupLocation from a folder picker. It always stores the folder with a trailing
    ''' backslash so a filename can be appended directly.
    ''' </summary>
    Private Sub btnBackupLocation_Click(sender As Object, e As EventArgs) Handles btnBackupLocation.Click
        Dim dlgBackupLocation As FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()

        dlgBackupLocation.Description = "Select the folder location for the backup file"

        ' With no location yet, the picker starts at the process's current directory. Otherwise it
        ' reopens at the folder already entered.
        If txtBackupLocation.Text = "" Then
            dlgBackupLocation.SelectedPath = CurDir() & "\"
        Else
            dlgBackupLocation.SelectedPath = txtBackupLocation.Text
        End If

        If dlgBackupLocation.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' A trailing backslash is appended to whatever the picker returns, e.g. choosing
            ' C:\Backups gives "C:\Backups\".
            txtBackupLocation.Text = dlgBackupLocation.SelectedPath & "\"
        Else
            ' Cancelling the picker clears the field rather than keeping the old value. Save then
            ' rejects the task until a folder is chosen again.
            txtBackupLocation.Text = ""
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Setting DialogResult to Cancel tells the caller that nothing was saved. No database work
        ' happens on this path.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the database path and, when the related fields are still empty, proposes backup and
    ''' restore names derived from it.
    ''' </summary>
    Private Sub btnDBLocation_Click(sender As Object, e As EventArgs) Handles btnDBLocation.Click
        Dim fdlgLoadDatabase As OpenFileDialog = New OpenFileDialog()

        fdlgLoadDatabase.InitialDirectory = strInitialDir
        fdlgLoadDatabase.Filter = "Firebird Database (*.fdb)|*.fdb|All files (*.*)|*.*"
        ' The chosen file does not have to exist. A path to a database that is not present locally
        ' can still be entered this way.
        fdlgLoadDatabase.CheckFileExists = False

        If fdlgLoadDatabase.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtDatabase.Text = fdlgLoadDatabase.FileName
            ' Next set the backupolacataion and the filename the same as the database filename, also change the restore name
            If txtBackupLocation.Text = "" And txtBackupFilename.Text = "" Then
                txtBackupLocation.Text = clsGlobals.StripPathName(txtDatabase.Text)
                txtBackupFilename.Text = clsGlobals.StripFileName(txtDatabase.Text)
                ' Replace runs from position 1 and replaces all matches (count -1) with text
                ' comparison, so case is ignored. For example "SALES.fdb" becomes "SALES.FBK". A
                ' name without ".fdb" is left unchanged.
                txtBackupFilename.Text = Replace(txtBackupFilename.Text, ".FDB", ".FBK", 1, -1, CompareMethod.Text)
            End If
            ' Evaluated after the backup defaults. An empty restore location therefore inherits
            ' the backup location that may have just been proposed.
            If txtRestoreLocation.Text = "" And txtRestoreFilename.Text = "" Then
                txtRestoreLocation.Text = txtBackupLocation.Text
                ' The restore name is the database's file name with "RESTORED_" in front, e.g.
                ' "RESTORED_" plus "SALES.fdb". It stays distinct from the database's own file
                ' name.
                txtRestoreFilename.Text = "RESTORED_" & clsGlobals.StripFileName(txtDatabase.Text)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same folder-picker pattern as the backup location: the stored folder ends in a backslash,
    ''' and cancelling clears the field.
    ''' </summary>
    Private Sub btnRestoreLocation_Click(sender As Object, e As EventArgs) Handles btnRestoreLocation.Click
        Dim dlgRestoreLocation As FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()

        dlgRestoreLocation.Description = "Select the folder location for the restore file"

        If txtRestoreLocation.Text = "" Then
            dlgRestoreLocation.SelectedPath = CurDir() & "\"
        Else
            dlgRestoreLocation.SelectedPath = txtRestoreLocation.Text
        End If

        If dlgRestoreLocation.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtRestoreLocation.Text = dlgRestoreLocation.SelectedPath & "\"
        Else
            txtRestoreLocation.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure: task name, database, backup
    ''' folder, backup filename, user name, password, then the restore fields. Each failure shows a
    ''' message and returns, leaving the dialog open with nothing written.
    ''' </summary>
    Private Sub btnSaveBackupTask_Click(sender As Object, e As EventArgs) Handles btnSaveBackupTask.Click
        ' Add in validation checks that the correct fields are populated appropriately
        If txtTaskName.Text = "" Then
            MsgBox("Task name cannot be blank.  Please enter a task name.", MsgBoxStyle.Critical, "Missing task name")
            txtTaskName.Select()
            Return
        End If

        If txtDatabase.Text = "" Then
            MsgBox("Database name & location cannot be blank.  Please enter the database location or name.  Click the button to locate the file.", MsgBoxStyle.Critical, "Missing database details")
            txtDatabase.Select()
            Return
        End If

        ' Focus is not moved here, unlike the typed fields. The folder is normally supplied
        ' through the browse button.
        If txtBackupLocation.Text = "" Then
            MsgBox("The backup directory location cannot be blank.  Please set the location to save the backup file.  Click the button to locate the folder.", MsgBoxStyle.Critical, "Missing backup directory details")
            Return
        End If

        If txtBackupFilename.Text = "" Then
            MsgBox("The backup file name cannot be blank.  Please set the filename to save the backup file.", MsgBoxStyle.Critical, "Missing backup filename details")
            Return
        End If

        If txtUserName.Text = "" Then
            MsgBox("The database user name cannot be blank.  Please enter an administrator-level user name.", MsgBoxStyle.Critical, "Mising user name")
            txtUserName.Select()
            Return
        End If

        If txtPassword.Text = "" Then
            MsgBox("The database password cannot be blank.  Please enter a password.", MsgBoxStyle.Critical, "Missing password")
            txtPassword.Select()
            Return
        End If

        'Only check if fields aare populated if a restore is allowed
        If cbxNoRestoreAllowed.Checked = False Then
            If txtRestoreLocation.Text = "" Then
                MsgBox("The restore directory location cannot be blank.  Please set the location to save the restored file.  Click the button to locate the folder.", MsgBoxStyle.Critical, "Missing restore directory details")
                Return
            End If

            If txtRestoreFilename.Text = "" Then
                MsgBox("The restore file name cannot be blank.  Please set the filename to save the restorefile.", MsgBoxStyle.Critical, "Missing restore filename details")
                Return
            End If
        End If

        ' Uses the same task-database connection string as Load's query, so the task is written
        ' where it was read from.
        Dim connStr As String = clsGlobals.LoadDSNLogOnDetails
        Dim objFBConn As FbConnection = New FbConnection(connStr)
        ' Open the connection to the task database
        objFBConn.Open()

        ' Based on the gloEditMode, determine if we need to call the ADD or CHANGE stored procedure
        Dim objFBCmd As FbCommand
        ' Only the exact value "Add" inserts a task. Every other mode runs the update procedure,
        ' whose statement adds a trailing @BACKUPID placeholder.
        If gloEditMode = "Add" Then
            objFBCmd = New FbCommand("EXECUTE PROCEDURE SP_ADDFIREBIRDBACKUP(@TASKNAME,@DATABASENAME,@USERNAME,@FBPASSWORD,@BACKUPLOCATION,@BACKUPFILENAME,@USENONTRANSPORTABLE,@NOGARBAGECOLLECTION,@IGNORECHECKSUM,@IGNORELIMBO,@METADATAONLY,@SUPPRESSTRIGGERS,@CONVERTEXTERNAL,@UNCOMPRESSEDBACKUP,@YN_ZIPCOPY,@SAVETOCLOUDSTORAGE,@RESTORELOCATION,@RESTOREFILENAME,@NORESTOREALLOWED,@CREATEDATABASE,@REPLACEDATABASE,@DEACTIVATEINDEXES,@NOSHADOWS,@NOCONSTRAINTS,@USEALLSPACE,@INDIVIDUALCOMMIT)", objFBConn)
        Else
            'Must be EDIT so execute update of existing record
            objFBCmd = New FbCommand("EXECUTE PROCEDURE SP_UPDATEFIREBIRDBACKUP(@TASKNAME,@DATABASENAME,@USERNAME,@FBPASSWORD,@BACKUPLOCATION,@BACKUPFILENAME,@USENONTRANSPORTABLE,@NOGARBAGECOLLECTION,@IGNORECHECKSUM,@IGNORELIMBO,@METADATAONLY,@SUPPRESSTRIGGERS,@CONVERTEXTERNAL,@UNCOMPRESSEDBACKUP,@YN_ZIPCOPY,@SAVETOCLOUDSTORAGE,@RESTORELOCATION,@RESTOREFILENAME,@NORESTOREALLOWED,@CREATEDATABASE,@REPLACEDATABASE,@DEACTIVATEINDEXES,@NOSHADOWS,@NOCONSTRAINTS,@USEALLSPACE,@INDIVIDUALCOMMIT,@BACKUPID)", objFBConn)
        End If
        objFBCmd.CommandType = CommandType.StoredProcedure

        ' Parameters are added in the same order as the placeholders in the statement, and values
        ' are assigned below by index 0 to 25 (26 for the ID). Inserting a parameter anywhere but
        ' the end shifts every later index. The lengths are 50 for names, 300 for paths and 1 for
        ' the Y/N flags.
        With objFBCmd.Parameters
            .Add("@TASKNAME", FbDbType.VarChar, 50).Direction = ParameterDirection.Input
            .Add("@DATABASENAME", FbDbType.VarChar, 300).Direction = ParameterDirection.Input
            .Add("@USERNAME", FbDbType.VarChar, 50).Direction = ParameterDirection.Input
            .Add("@FBPASSWORD", FbDbType.VarChar, 50).Direction = ParameterDirection.Input
            .Add("@BACKUPLOCATION", FbDbType.VarChar, 300).Direction = ParameterDirection.Input
            .Add("@BACKUPFILENAME", FbDbType.VarChar, 50).Direction = ParameterDirection.Input
            .Add("@USENONTRANSPORTABLE", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@NOGARBAGECOLLECTION", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@IGNORECHECKSUM", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@IGNORELIMBO", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@METADATAONLY", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@SUPPRESSTRIGGERS", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@CONVERTEXTERNAL", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@UNCOMPRESSEDBACKUP", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@YN_ZIPCOPY", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@SAVETOCLOUDSTORAGE", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@RESTORELOCATION", FbDbType.VarChar, 300).Direction = ParameterDirection.Input
            .Add("@RESTOREFILENAME", FbDbType.VarChar, 50).Direction = ParameterDirection.Input
            .Add("@NORESTOREALLOWED", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@CREATEDATABASE", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@REPLACEDATABASE", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@DEACTIVATEINDEXES", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@NOSHADOWS", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@NOCONSTRAINTS", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@USEALLSPACE", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            .Add("@INDIVIDUALCOMMIT", FbDbType.VarChar, 1).Direction = ParameterDirection.Input
            ' @BACKUPID is added last, at index 26, and only in "Edit" mode, matching the final
            ' placeholder of SP_UPDATEFIREBIRDBACKUP.
            If gloEditMode = "Edit" Then
                .Add("@BACKUPID", FbDbType.Integer).Direction = ParameterDirection.Input
            End If

        End With

        ' Indexes 0 to 5 are the text fields, 6 to 15 the backup flags, 16 and 17 the restore
        ' location and filename, and 18 to 25 the restore flags.
        objFBCmd.Parameters(0).Value = txtTaskName.Text
        objFBCmd.Parameters(1).Value = txtDatabase.Text
        objFBCmd.Parameters(2).Value = txtUserName.Text
        objFBCmd.Parameters(3).Value = txtPassword.Text
        objFBCmd.Parameters(4).Value = txtBackupLocation.Text
        objFBCmd.Parameters(5).Value = txtBackupFilename.Text
        ' Each flag is sent as "Y" when checked and "N" otherwise, never NULL. This is the value
        ' Load tests when the task is reopened.
        If cbxNonTransportable.Checked = True Then
            objFBCmd.Parameters(6).Value = "Y"
        Else
            objFBCmd.Parameters(6).Value = "N"
        End If
        If cbxNoGarbage.Checked = True Then
            objFBCmd.Parameters(7).Value = "Y"
        Else
            objFBCmd.Parameters(7).Value = "N"
        End If
        If cbxIgnoreChecksum.Checked = True Then
            objFBCmd.Parameters(8).Value = "Y"
        Else
            objFBCmd.Parameters(8).Value = "N"
        End If
        If cbxIgnoreLimbo.Checked = True Then
            objFBCmd.Parameters(9).Value = "Y"
        Else
            objFBCmd.Parameters(9).Value = "N"
        End If
        If cbxMetadataOnly.Checked = True Then
            objFBCmd.Parameters(10).Value = "Y"
        Else
            objFBCmd.Parameters(10).Value = "N"
        End If
        If cbxSuppressTriggers.Checked = True Then
            objFBCmd.Parameters(11).Value = "Y"
        Else
            objFBCmd.Parameters(11).Value = "N"
        End If
        If cbxConvertTables.Checked = True Then
            objFBCmd.Parameters(12).Value = "Y"
        Else
            objFBCmd.Parameters(12).Value = "N"
        End If
        If cbxUncompressed.Checked = True Then
            objFBCmd.Parameters(13).Value = "Y"
        Else
            objFBCmd.Parameters(13).Value = "N"
        End If
        If cbxCreateZipCopy.Checked = True Then
            objFBCmd.Parameters(14).Value = "Y"
        Else
            objFBCmd.Parameters(14).Value = "N"
        End If
        If cbxSaveToCloudStorage.Checked = True Then
            objFBCmd.Parameters(15).Value = "Y"
        Else
            objFBCmd.Parameters(15).Value = "N"
        End If
        ' Restore text is sent even when restores are disallowed. Disabled text boxes still hold
        ' their values, so these columns keep whatever was last entered.
        objFBCmd.Parameters(16).Value = txtRestoreLocation.Text
        objFBCmd.Parameters(17).Value = txtRestoreFilename.Text
        ' Disabled restore check boxes keep their Checked state, so their flags are saved as they
        ' stand regardless of NoRestoreAllowed.
        If cbxNoRestoreAllowed.Checked = True Then
            objFBCmd.Parameters(18).Value = "Y"
        Else
            objFBCmd.Parameters(18).Value = "N"
        End If
        If cbxCreateNewDB.Checked = True Then
            objFBCmd.Parameters(19).Value = "Y"
        Else
            objFBCmd.Parameters(19).Value = "N"
        End If
        If cbxReplaceDB.Checked = True Then
            objFBCmd.Parameters(20).Value = "Y"
        Else
            objFBCmd.Parameters(20).Value = "N"
        End If
        If cbxDeactivateIndexes.Checked = True Then
            objFBCmd.Parameters(21).Value = "Y"
        Else
            objFBCmd.Parameters(21).Value = "N"
        End If
        If cbxNoShadows.Checked = True Then
            objFBCmd.Parameters(22).Value = "Y"
        Else
            objFBCmd.Parameters(22).Value = "N"
        End If
        If cbxNoConstraints.Checked = True Then
            objFBCmd.Parameters(23).Value = "Y"
        Else
            objFBCmd.Parameters(23).Value = "N"
        End If
        If cbxUseAllSpace.Checked = True Then
            objFBCmd.Parameters(24).Value = "Y"
        Else
            objFBCmd.Parameters(24).Value = "N"
        End If
        If cbxIndividualCommit.Checked = True Then
            objFBCmd.Parameters(25).Value = "Y"
        Else
            objFBCmd.Parameters(25).Value = "N"
        End If
        If gloEditMode = "Edit" Then
            ' Identifies the existing row the update procedure changes. It comes from the caller,
            ' not from the fetched row.
            objFBCmd.Parameters(26).Value = gloBackupTaskID
        End If

        Try
            ' Only FbException is handled. On such a failure the connection is closed and the
            ' error text is shown.
            objFBCmd.ExecuteNonQuery()
        Catch ex As FbException
            ' The dialog stays open so the task can be corrected.
            objFBConn.Close()
            MsgBox("Error saving backup task.  Message: " & ex.Message, MsgBoxStyle.Critical, "Error saving backup task")
            Return
        End Try

        ' Close the connection to the task database
        objFBConn.Close()
        ' Reached only after a successful execute. The OK result lets the caller tell a saved task
        ' from a cancelled one.
        objFBCmd.Dispose()
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Enables or disables every restore control together. Values are left untouched, so unchecking
    ''' the box restores the section with its previous entries.
    ''' </summary>
    Private Sub cbxNoRestoreAllowed_CheckedChanged(sender As Object, e As EventArgs) Handles cbxNoRestoreAllowed.CheckedChanged
        If cbxNoRestoreAllowed.Checked = True Then
            txtRestoreLocation.Enabled = False
            txtRestoreFilename.Enabled = False
            btnRestoreLocation.Enabled = False
            cbxCreateNewDB.Enabled = False
            cbxReplaceDB.Enabled = False
            cbxDeactivateIndexes.Enabled = False
            cbxNoShadows.Enabled = False
            cbxNoConstraints.Enabled = False
            cbxUseAllSpace.Enabled = False
            cbxIndividualCommit.Enabled = False
        Else
            txtRestoreLocation.Enabled = True
            txtRestoreFilename.Enabled = True
            btnRestoreLocation.Enabled = True
            cbxCreateNewDB.Enabled = True
            cbxReplaceDB.Enabled = True
            cbxDeactivateIndexes.Enabled = True
            cbxNoShadows.Enabled = True
            cbxNoConstraints.Enabled = True
            cbxUseAllSpace.Enabled = True
            cbxIndividualCommit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Zip and cloud options are backup-only settings, so they are disabled while the restore tab
    ''' is showing and re-enabled on any other tab. Only Enabled changes; their checked state is
    ''' kept and still saved.
    ''' </summary>
    Private Sub tbcTaskOptions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbcTaskOptions.SelectedIndexChanged
        'If the restore tab is selected then disable the zip and cloud options
        If tbcTaskOptions.SelectedTab.Text = tbpRestoreOptions.Text Then
            cbxCreateZipCopy.Enabled = False
            cbxSaveToCloudStorage.Enabled = False
        Else
            cbxCreateZipCopy.Enabled = True
            cbxSaveToCloudStorage.Enabled = True
        End If
    End Sub
End Class
