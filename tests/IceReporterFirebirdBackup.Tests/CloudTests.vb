Imports Microsoft.WindowsAzure.Storage.Blob

''' <summary>
''' Checks copying of backups to Azure Blob storage against a local Blob service. The constructor
''' points the program at the task database and stores the account, key and container through
''' fclsGlobals, so every test starts from those settings. BlobBytes reads a blob back through the
''' program's own fclsBlobStorage account, which lets a test compare what was uploaded with the file
''' on disk. The tests drive a backup run from the main window and the upload and download buttons
''' of the fclsUnitTests screen, and they read the message boxes that a ModalWatcher records.
''' </summary>
Public Class CloudTests
    ' The account, key and container that stubs/start-blob-service gives the local Blob service.
    Private Const Account As String = "irfbbackup", AccountKey As String = "aXJmYmJhY2t1cC1sb2NhbC1ibG9iLWtleQ==", Container As String = "backups"
    Private ReadOnly g As New fclsGlobals

    Public Sub New()
        UseTaskDatabase()
        g.SaveCloudStorageAccountName(Account)
        g.SaveCloudStorageAccountKey(AccountKey)
        g.SaveCloudStorageContainerName(Container)
    End Sub

    Private Function BlobBytes(name As String) As Byte()
        ' The read goes through the program's own account object, so it uses the same stored name
        ' and key as the upload; the container is the constant that the constructor saved.
        Dim blob = New fclsBlobStorage().GetBlobStorageAccount().CreateCloudBlobClient().GetContainerReference(Container).GetBlockBlobReference(name)
        Using ms As New MemoryStream
            blob.DownloadToStream(ms)
            Return ms.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub BackupNowCopiesTheZipCopyToCloudStorage()
        Dim name = Unique("CLOUD")
        ' A log folder of its own lets Single below find exactly this run's log file.
        Dim logs = Directory.CreateDirectory(Path.Combine(Work, "logs-" & name)).FullName
        g.SaveLogFileLocation(logs)
        ' YN_ZIPCOPY and SAVETOCLOUDSTORAGE together make the zip copy the file that is uploaded,
        ' so the blob is looked for under the .ZIP name rather than the .fbk name.
        AddTask(name, "YN_ZIPCOPY=Y", "SAVETOCLOUDSTORAGE=Y")
        RunFromWindow(name, False)
        ' Byte-for-byte equality shows that the whole zip reached storage unchanged.
        Assert.Equal(File.ReadAllBytes(Path.Combine(Work, name & ".ZIP")), BlobBytes(name & ".ZIP"))
        Dim log = File.ReadAllText(Directory.GetFiles(logs).Single())
        Assert.Contains("Starting file copy to cloud storage " & Container, log)
        Assert.Contains("Copying of backup file to cloud storage completed in", log)
    End Sub

    <Fact>
    Public Sub CloudCopyWithoutSavedAccountSaysSo()
        ' Only the account name is blanked; the key and container saved by the constructor stay,
        ' so the box must come from the missing name alone.
        g.SaveCloudStorageAccountName("")
        Dim name = Unique("NOACCOUNT")
        AddTask(name, "SAVETOCLOUDSTORAGE=Y")
        Dim messages As New List(Of String)
        Assert.Contains("Backup job completed..", RunFromWindow(name, False, messages))
        ' Only the title before the bar is compared, not the box's body.
        Assert.Equal({"Missing cloud storage account"}, messages.Select(Function(m) m.Split("|"c)(0)))
        Using w As New ModalWatcher, f As New fclsUnitTests
            f.Show()
            f.btnTestCloudStorage.PerformClick()
            ' The download button is enabled by hand so that its handler runs here as well, and it
            ' is expected to raise the same box as the upload.
            f.btnDownloadCloudStorage.Enabled = True
            f.btnDownloadCloudStorage.PerformClick()
            Assert.Equal({"Missing cloud storage account", "Missing cloud storage account"}, w.Messages.Select(Function(m) m.Split("|"c)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub TestCloudUploadAndDownloadRoundTripTheSampleFile()
        ' Where the screen's fixed Windows path leads under MONO_IOMAP from the working directory.
        Dim sample = Path.Combine(CurDir(), "D:/Users/jdoe/Backups/Ice Reporter Client Backups/Sample Client Files/Database Backups/SAMPLE_ICEREPORTER.zip")
        Directory.CreateDirectory(Path.GetDirectoryName(sample))
        ' Sixteen random bytes give content that no earlier run can have left in the blob or in
        ' the download folder.
        Dim bytes = Guid.NewGuid.ToByteArray()
        File.WriteAllBytes(sample, bytes)
        Using w As New ModalWatcher, f As New fclsUnitTests
            f.Show()
            f.btnTestCloudStorage.PerformClick()
            Assert.Equal("Blob upload completed", f.txtUploadCloudStorage.Text)
            ' The download is read back below from this mapped C:/temp folder, which is created
            ' first.
            Directory.CreateDirectory(Path.Combine(CurDir(), "C:/temp"))
            f.btnDownloadCloudStorage.Enabled = True
            f.btnDownloadCloudStorage.PerformClick()
            Assert.Equal("Blob download completed", f.txtDownloadCloudStorage.Text)
        End Using
        ' The blob and the downloaded file both carry the lower-cased file name, not the
        ' upper-case name on the screen's path.
        Assert.Equal(bytes, BlobBytes("sample_icereporter.zip"))
        Assert.Equal(bytes, File.ReadAllBytes(Path.Combine(CurDir(), "C:/temp/sample_icereporter.zip")))
    End Sub
End Class
