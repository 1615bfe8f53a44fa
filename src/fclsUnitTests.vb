' Provides a test form that opens two other test dialogs modally and runs a manual upload and
' download against Azure blob storage. Both storage handlers follow the same chain: get the
' account from fclsBlobStorage, create a blob client, resolve the container named in the settings,
' then take a block blob reference, writing a status message before each step. Download expects
' the blob to exist already, for example from an earlier upload, since both handlers use the same
' fixed blob name.
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob
Public Class fclsUnitTests
    ''' <summary>
    ''' Settings holder, read in both storage handlers for the container name.
    ''' </summary>
    Dim clsGlobals As New fclsGlobals
    
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnFlagTest_Click(sender As Object, e As EventArgs) Handles btnFlagTest.Click
        Dim frm As New fclsBackupRestoreFlagTesting
        frm.ShowDialog(Me)
    End Sub

    Private Sub btnEncryptTest_Click(sender As Object, e As EventArgs) Handles btnEncryptTest.Click
        Dim frm As New fclsEncryptDecryptTestUnit
        frm.ShowDialog(Me)
    End Sub

    Private Sub btnTestCloudStorage_Click(sender As Object, e As EventArgs) Handles btnTestCloudStorage.Click
        Dim clsAzureStorage As New fclsBlobStorage
        ' Each Refresh repaints the status box at once; the handler runs on the UI thread, so
        ' without it only the last message would appear.
        txtUploadCloudStorage.Text = "Connecting to storage account"
        txtUploadCloudStorage.Refresh()
        Dim storageAccount As CloudStorageAccount
        storageAccount = clsAzureStorage.GetBlobStorageAccount()
        ' A Nothing account means the name or key is not saved, so the handler stops before any
        ' storage call is made.
        If storageAccount Is Nothing Then
            MsgBox("The cloud storage account name or key has not been saved.", MsgBoxStyle.Critical, "Missing cloud storage account")
            Exit Sub
        End If
        txtUploadCloudStorage.Text = "Creating blob client"
        txtUploadCloudStorage.Refresh()
        Dim blobClient As CloudBlobClient = storageAccount.CreateCloudBlobClient()
        txtUploadCloudStorage.Text = "Fetching blob container"
        txtUploadCloudStorage.Refresh()
        ' The container and blob reference calls only build references locally; the service is
        ' first contacted by the transfer call.
        Dim container As CloudBlobContainer = blobClient.GetContainerReference(clsGlobals.GetCloudStorageContainerName)
        txtUploadCloudStorage.Text = "Fetching blob reference"
        txtUploadCloudStorage.Refresh()
        Dim blob As CloudBlockBlob = container.GetBlockBlobReference("sample_icereporter.zip")
        txtUploadCloudStorage.Text = "Uploading file to blob"
        txtUploadCloudStorage.Refresh()
        clsAzureStorage.UploadFileToBlob(blob, "D:\Users\jdoe\Backups\Ice Reporter Client Backups\Sample Client Files\Database Backups\SAMPLE_ICEREPORTER.zip")
        txtUploadCloudStorage.Text = "Blob upload completed"
        txtUploadCloudStorage.Refresh()
    End Sub

    Private Sub btnDownloadCloudStorage_Click(sender As Object, e As EventArgs) Handles btnDownloadCloudStorage.Click
        Dim clsAzureStorage As New fclsBlobStorage
        txtDownloadCloudStorage.Text = "Connecting to storage account"
        txtDownloadCloudStorage.Refresh()
        Dim storageAccount As CloudStorageAccount
        storageAccount = clsAzureStorage.GetBlobStorageAccount()
        If storageAccount Is Nothing Then
            MsgBox("The cloud storage account name or key has not been saved.", MsgBoxStyle.Critical, "Missing cloud storage account")
            Exit Sub
        End If
        txtDownloadCloudStorage.Text = "Creating blob client"
        txtDownloadCloudStorage.Refresh()
        Dim blobClient As CloudBlobClient = storageAccount.CreateCloudBlobClient()
        txtDownloadCloudStorage.Text = "Fetching blob container"
        txtDownloadCloudStorage.Refresh()
        ' The container name comes from the same setting as the upload, so both handlers address
        ' the same blob.
        Dim container As CloudBlobContainer = blobClient.GetContainerReference(clsGlobals.GetCloudStorageContainerName)
        txtDownloadCloudStorage.Text = "Fetching blob reference"
        txtDownloadCloudStorage.Refresh()
        Dim blob As CloudBlockBlob = container.GetBlockBlobReference("sample_icereporter.zip")
        txtDownloadCloudStorage.Text = "Downloading blob to file"
        txtDownloadCloudStorage.Refresh()
        ' FileMode.Create replaces any existing local file at this path.
        blob.DownloadToFile("C:\temp\sample_icereporter.zip", IO.FileMode.Create)
        txtDownloadCloudStorage.Text = "Blob download completed"
        txtDownloadCloudStorage.Refresh()
    End Sub
End Class
