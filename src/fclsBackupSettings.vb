Public Class fclsBackupSettings

    Private clsGlobals As New fclsGlobals
    Private booDatabaseSettingsChanged As Boolean = False

    Private Sub fclsBackupSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        txtDatasource.Text = clsGlobals.GetDBSource()
        txtDatabaseName.Text = clsGlobals.GetDBName()
        txtUserName.Text = clsGlobals.GetDBUserName()
        txtPassword.Text = clsGlobals.GetDBPassword()
        btnCreateNewDatabase.Enabled = False

        ' Any empty field leaves Save enabled, and an empty datasource becomes "localhost". Setting
        ' the text fires TextChanged, which also enables Save.
        If txtDatasource.Text = vbNullString Or txtDatabaseName.Text = vbNullString Or txtUserName.Text = vbNullString Or txtPassword.Text = vbNullString Then
            btnSaveConnection.Enabled = True
            btnCreateNewDatabase.Enabled = True
            If txtDatasource.Text = vbNullString Then txtDatasource.Text = "localhost"
        Else
            ' Must stay after the text assignments above, because each assignment fires a
            ' TextChanged handler that re-enables Save.
            btnSaveConnection.Enabled = False
        End If

        If clsGlobals.ReturnDSNShutdown = 0 Then
            btnTestConnections.Enabled = False

        Else
            btnTestConnections.Enabled = True
            btnCreateNewDatabase.Enabled = True
        End If

        txtLogFileLocation.Text = clsGlobals.GetLogFileLocation

        ' Any stored value other than "Optimal", including an empty one, selects Fastest. Checking
        ' a radio fires CheckedChanged, so loading also saves the level back.
        If clsGlobals.GetCompressionLevel = "Optimal" Then
            rbnOptimal.Checked = True
        Else
            rbnFastest.Checked = True
        End If


    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        ' The flag is set once Save has stored any field. End stops the process at once, so
        ' the new settings load only on the next start. Esc reaches this handler too, through
        ' CancelButton.
        If booDatabaseSettingsChanged = True Then
            MsgBox("The database settings have been changed.  The application must close now.  Please restart the application to use the new settings.")
            End
        End If

        Me.Close()

    End Sub

    Private Sub btnCloudStorageSettings_Click(sender As Object, e As EventArgs) Handles btnCloudStorageSettings.Click
        Dim clscloudstorageSettings As fclsCloudStorageSettings
        clscloudstorageSettings = New fclsCloudStorageSettings
        clscloudstorageSettings.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Fields are saved one at a time. A blank field stops the save, but the fields before it stay
    ''' saved, so the flag is set once the first field is saved.
    ''' </summary>
    Private Sub btnSaveConnection_Click(sender As Object, e As EventArgs) Handles btnSaveConnection.Click
        If txtDatasource.Text <> vbNullString Then
            clsGlobals.SaveDBSource(txtDatasource.Text)
            booDatabaseSettingsChanged = True
        Else
            MsgBox("You must provide a datasource.  It could be Localhost or an IP/Server name.", MsgBoxStyle.Critical, "Missing Datasource name")
            txtDatasource.Select()
            Exit Sub
        End If

        If txtDatabaseName.Text <> vbNullString Then
            clsGlobals.SaveDBName(txtDatabaseName.Text)
        Else
            MsgBox("You must provide the full-path location and name for the backup database.", MsgBoxStyle.Critical, "Missing database name")
            txtDatabaseName.Select()
            Exit Sub
        End If

        If txtUserName.Text <> vbNullString Then
            clsGlobals.SaveDBUserName(txtUserName.Text)
        Else
            MsgBox("You must provide the user name for the backup database.", MsgBoxStyle.Critical, "Missing user name")
            txtUserName.Select()
            Exit Sub
        End If

        If txtPassword.Text <> vbNullString Then
            clsGlobals.SaveDBPassword(txtPassword.Text)
        Else
            MsgBox("You must provide the password for the backup database.", MsgBoxStyle.Critical, "Missing password")
            txtPassword.Select()
            Exit Sub
        End If

        btnSaveConnection.Enabled = False
        btnTestConnections.Enabled = True
        booDatabaseSettingsChanged = True

    End Sub

    Private Sub btnLocateDatabase_Click(sender As Object, e As EventArgs) Handles btnLocateDatabase.Click

        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.Filter = "FDB Database (*.fdb)|*.fdb|All files (*.*)|*.*"

        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            'Get the file name selected in the dialog box.
            txtDatabaseName.Text = openFileDialog1.FileName
        Else
            ' Cancelling clears the database name. The clear fires TextChanged, which enables Save
            ' again.
            txtDatabaseName.Text = ""
        End If


    End Sub

    Private Sub btnLogFileLocation_Click(sender As Object, e As EventArgs) Handles btnLogFileLocation.Click
        Dim oDialog As New FolderBrowserDialog
        oDialog.Description = "Select the location to save the log files"

        If txtLogFileLocation.Text = vbNullString Then
            oDialog.SelectedPath = CurDir() & "\Logs"
        Else
            oDialog.SelectedPath = txtLogFileLocation.Text
        End If

        ' The location is saved only on OK. Cancelling keeps the stored location and shows it
        ' again.
        If oDialog.ShowDialog = DialogResult.OK Then
            txtLogFileLocation.Text = oDialog.SelectedPath
            clsGlobals.SaveLogFileLocation(txtLogFileLocation.Text)
        Else
            txtLogFileLocation.Text = clsGlobals.GetLogFileLocation
        End If
    End Sub

    ''' <summary>
    ''' Tests the stored settings with the same question that Load asks: 0 is a reachable, online
    ''' database, 2 one that answers but is not online, and 1 one that cannot be reached.
    ''' </summary>
    Private Sub btnTestConnections_Click(sender As Object, e As EventArgs) Handles btnTestConnections.Click
        Select Case clsGlobals.ReturnDSNShutdown
            Case 0
                MsgBox("The database is reachable and online.", MsgBoxStyle.Information, "Connection test")
            Case 2
                MsgBox("The database is reachable but is not online.", MsgBoxStyle.Exclamation, "Connection test")
            Case Else
                MsgBox("The database cannot be reached with the saved settings.  Please review the settings & try again.", MsgBoxStyle.Critical, "Connection test")
        End Select
    End Sub

    Private Sub btnShowDSN_Click(sender As Object, e As EventArgs) Handles btnShowDSN.Click
        MsgBox(clsGlobals.LoadDSNLogOnDetails)
    End Sub

    Private Sub btnUnitTests_Click(sender As Object, e As EventArgs) Handles btnUnitTests.Click
        Dim clsUnitTests As fclsUnitTests
        clsUnitTests = New fclsUnitTests
        clsUnitTests.ShowDialog(Me)
    End Sub

    Private Sub txtDatabaseName_TextChanged(sender As Object, e As EventArgs) Handles txtDatabaseName.TextChanged
        btnSaveConnection.Enabled = True
    End Sub

    Private Sub txtDatasource_TextChanged(sender As Object, e As EventArgs) Handles txtDatasource.TextChanged
        btnSaveConnection.Enabled = True
    End Sub

    Private Sub txtPassword_TextChanged(sender As Object, e As EventArgs) Handles txtPassword.TextChanged
        btnSaveConnection.Enabled = True
    End Sub

    Private Sub txtUserName_TextChanged(sender As Object, e As EventArgs) Handles txtUserName.TextChanged
        btnSaveConnection.Enabled = True
    End Sub

    ''' <summary>
    ''' Both radios raise CheckedChanged on a switch, so only the one now checked stores its level.
    ''' </summary>
    Private Sub rbnOptimal_CheckedChanged(sender As Object, e As EventArgs) Handles rbnOptimal.CheckedChanged
        If rbnOptimal.Checked = True Then
            clsGlobals.SetCompressionLevel("Optimal")
        End If
    End Sub

    Private Sub rbnFastest_CheckedChanged(sender As Object, e As EventArgs) Handles rbnFastest.CheckedChanged
        If rbnFastest.Checked = True Then
            clsGlobals.SetCompressionLevel("Fastest")
        End If
    End Sub
End Class
