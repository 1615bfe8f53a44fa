Imports FirebirdSql.Data.Services
Imports Microsoft.Win32

Public Class SettingsTests
    Private ReadOnly g As New fclsGlobals

    Public Sub New()
        UseTaskDatabase()
    End Sub

    ''' <summary>
    ''' Reads the raw value under the program's registry key, so asserts see what was stored rather
    ''' than what fclsGlobals returns; the result is Nothing when the value is absent.
    ''' </summary>
    Private Function Stored(name As String) As Object
        Return Registry.CurrentUser.OpenSubKey(g.strProgramRegKey).GetValue(name)
    End Function

    <Fact>
    Public Sub DatabaseSettingsSaveRefuseBlankAndConnect()
        ' Deleting the whole key, with no error if it is missing, starts the main form with no
        ' saved connection.
        Registry.CurrentUser.DeleteSubKeyTree(g.strProgramRegKey, False)
        Dim reopened As String() = Nothing
        Using w As New ModalWatcher, f As New fclsBackupDatabases
            w.OnDialog(Of fclsBackupSettings)(
                Sub(d)
                    d.txtDatabaseName.Text = DbFile
                    ' The first save, with a blank user name, must be refused with one box; the
                    ' second, with name and password filled in, saves.
                    d.txtUserName.Text = ""
                    d.btnSaveConnection.PerformClick()
                    d.txtUserName.Text = "SYSDBA"
                    d.txtPassword.Text = DbPassword
                    d.btnSaveConnection.PerformClick()
                    d.Close()
                End Sub)
            f.Show()
            ' Boxes from the main form's load on an empty registry are cleared so that only the
            ' settings dialog's boxes are counted.
            ModalWatcher.Pump()
            w.Messages.Clear()
            f.btnBackupDBSettings.PerformClick()
            Assert.Equal({"Missing user name|You must provide the user name for the backup database."}, w.Messages)
        End Using
        Assert.Equal({"localhost", DbFile, "SYSDBA"}, {Stored("DataSource"), Stored("DBName"), Stored("DBUser")})
        ' The stored password differs from the typed one, yet the reopened dialog shows it as
        ' typed, so it is turned back on load.
        Assert.NotEqual(DbPassword, Stored("Password"))
        Using d As New fclsBackupSettings
            d.Show()
            reopened = {d.txtDatasource.Text, d.txtDatabaseName.Text, d.txtUserName.Text, d.txtPassword.Text}
        End Using
        Assert.Equal({"localhost", DbFile, "SYSDBA", DbPassword}, reopened)
        Assert.Equal(0, g.ReturnDSNShutdown())
    End Sub

    <Fact>
    Public Sub TestConnectionReportsUnreachableThenOnline()
        ' Saving a missing file first makes the first test fail; the two dataset errors also arise
        ' before that test's own box.
        g.SaveDBName(Work & "/missing.fdb")
        Using w As New ModalWatcher, d As New fclsBackupSettings
            d.Show()
            ' PerformClick raises Click only on a visible control, so the hidden button is shown
            ' first.
            d.btnTestConnections.Visible = True
            d.btnTestConnections.PerformClick()
            d.txtDatabaseName.Text = DbFile
            ' The connection test reports on the saved settings, so the corrected name is saved
            ' before the second test.
            d.btnSaveConnection.PerformClick()
            d.btnTestConnections.PerformClick()
            ' Error boxes are compared by title only; the connection-test boxes are compared in
            ' full.
            Assert.Equal({"Error loading dataset", "Error loading dataset", "Connection test|The database cannot be reached with the saved settings.  Please review the settings & try again.",
                          "Connection test|The database is reachable and online."}, w.Messages.Select(Function(m) If(m.StartsWith("Error"), m.Split("|"c)(0), m)))
        End Using
    End Sub

    <Fact>
    Public Sub LogLocationAndCompressionLevelShowAgain()
        Dim logs = Directory.CreateDirectory(Path.Combine(Work, "settings-logs")).FullName
        Using w As New ModalWatcher, d As New fclsBackupSettings
            ' The folder button opens a Browse For Folder window; accepting it keeps the path
            ' already typed, which is then stored.
            w.OnWindow("Browse For Folder", Sub(dlg) dlg.AcceptButton.PerformClick())
            d.Show()
            ' No save button is pressed, yet the reopened dialog shows Optimal, so ticking the
            ' option stores it.
            d.rbnOptimal.Checked = True
            d.txtLogFileLocation.Text = logs
            d.btnLogFileLocation.PerformClick()
        End Using
        Using d As New fclsBackupSettings
            d.Show()
            Assert.Equal(logs, d.txtLogFileLocation.Text)
            Assert.True(d.rbnOptimal.Checked)
            ' Fastest is returned by GetCompressionLevel after the dialog is gone, so this tick
            ' too is stored at once.
            d.rbnFastest.Checked = True
        End Using
        Assert.Equal("Fastest", g.GetCompressionLevel())
    End Sub

    <Fact>
    Public Sub CloudStorageSettingsStoreOnOkOnly()
        ' CreateSubKey opens or makes the key; removing the value, with no error if it is absent,
        ' lets Null below mean that nothing was saved.
        Registry.CurrentUser.CreateSubKey(g.strProgramRegKey).DeleteValue("CloudStorageAccountName", False)
        Using w As New ModalWatcher, d As New fclsCloudStorageSettings
            d.Show()
            d.txtStorageAccountName.Text = "MyAccount"
            d.btnCancel.PerformClick()
        End Using
        Assert.Null(Stored("CloudStorageAccountName"))
        Using w As New ModalWatcher, d As New fclsCloudStorageSettings
            d.Show()
            d.txtStorageAccountName.Focus()
            d.txtStorageAccountName.Text = "MyAccount"
            d.txtStorageContainerName.Focus()
            d.txtStorageContainerName.Text = "Backups"
            d.txtStorageAccountKey.Focus()
            ' A blank key must keep OK from storing anything, including the name and container
            ' typed before it.
            d.txtStorageAccountKey.Text = ""
            d.btnOK.PerformClick()
            Assert.Equal({"Missing Account Storage Key|Storage Account Key is required.  Please complete the storage account key."}, w.Messages)
            Assert.Null(Stored("CloudStorageAccountName"))
            d.txtStorageAccountKey.Text = "S2V5VGV4dA=="
            d.btnOK.PerformClick()
        End Using
        ' The name and container come back lower-cased while the key comes back as typed; the next
        ' line shows that the key is stored in another form.
        Assert.Equal({"myaccount", "S2V5VGV4dA==", "backups"}, {g.GetCloudStorageAccountName(), g.GetCloudStorageAccountKey(), g.GetCloudStorageContainerName()})
        Assert.NotEqual("S2V5VGV4dA==", Stored("CloudStorageAccountKey"))
    End Sub

    <Fact>
    Public Sub FlagTestingFormCombinesTickedFlags()
        Using f As New fclsBackupRestoreFlagTesting
            f.Show()
            f.cbxIgnoreLimbo.Checked = True
            f.cbxUncompressedBackup.Checked = True
            f.cbxSuppressTriggers.Checked = True
            f.cbxReplaceDatabase.Checked = True
            f.cbxNoConstraints.Checked = True
            f.cbxNoConstraints.Checked = False
            ' NoConstraints was ticked and then cleared, so only the three backup options and
            ' Replace count; each box shows its combined flag value as an integer.
            Assert.Equal(CInt(FbBackupFlags.IgnoreLimbo Or FbBackupFlags.Expand Or FbBackupFlags.NoDatabaseTriggers).ToString, f.txtBackupFlagStatus.Text)
            Assert.Equal(CInt(FbRestoreFlags.Replace).ToString, f.txtRestoreFlagStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EncryptDecryptFormRoundTripsAndRejectsForeignText()
        Using w As New ModalWatcher, f As New fclsEncryptDecryptTestUnit
            f.Show()
            f.txtPlainText.Text = "masterkey"
            f.btnEncryptText.PerformClick()
            Assert.NotEqual("masterkey", f.txtEncryptedText.Text)
            f.btnDecryptText.PerformClick()
            Assert.Equal("masterkey", f.txtDecryptText.Text)
            ' Text encrypted under another key must fail to decrypt here, with the same box as
            ' text that was never encrypted.
            f.txtEncryptedText.Text = New fclsEncryptionDecryption("another key").EncryptData("masterkey")
            f.btnDecryptText.PerformClick()
            f.txtEncryptedText.Text = "not encrypted!"
            f.btnDecryptText.PerformClick()
            ' Cutting each message at the bar drops the title; both bodies must be the decrypt
            ' failure text.
            Assert.Equal({"|The data could not be decrypted with the password.", "|The data could not be decrypted with the password."}, w.Messages.Select(Function(m) m.Substring(m.IndexOf("|"c))))
        End Using
    End Sub
End Class
