' Uploads a local file to, or downloads it from, a block blob in an Azure storage account, using
' the account name, key and container name read through fclsGlobals. Each transfer first builds
' the account from a connection string, then a blob client, a container reference and a block blob
' reference. The blob's name is the value clsGlobals.StripFileName returns for the local path.
' Both public entry points check for an empty path and a missing account before touching storage.
Imports System.IO
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Blob

Public Class fclsBlobStorage

    ''' <summary>
    ''' Each instance creates its own fclsGlobals, from which the account name, key and container
    ''' name are read afresh on every call.
    ''' </summary>
    Dim clsGlobals As fclsGlobals = New fclsGlobals()

    Function GetBlobStorageAccount() As CloudStorageAccount

        Dim strAccountName As String = ""
        Dim strAccountValue As String = ""

        strAccountName = clsGlobals.GetCloudStorageAccountName()
        strAccountValue = clsGlobals.GetCloudStorageAccountKey()
        ' Both values must be non-empty; returning Nothing is how callers learn that settings are
        ' missing. And evaluates both comparisons, which is harmless for plain string tests.
        If strAccountName <> "" And strAccountValue <> "" Then
            ' For example, name "acct" and key "k" give
            ' "DefaultEndpointsProtocol=https;AccountName=acct;AccountKey=k".
            Return CloudStorageAccount.Parse("DefaultEndpointsProtocol=https;AccountName=" & strAccountName & ";AccountKey=" & strAccountValue)
        End If
        Return Nothing

    End Function

    Function GetBlobClient(storageAccount As CloudStorageAccount) As Blob.CloudBlobClient

        Return storageAccount.CreateCloudBlobClient()

    End Function

    ''' <summary>
    ''' References are built locally; no request reaches storage until an upload or download runs.
    ''' </summary>
    Function GetBlobContainer(blobClient As Blob.CloudBlobClient, strContainerName As String) As CloudBlobContainer

        Return blobClient.GetContainerReference(strContainerName)

    End Function

    Function GetBlockBlob(blobContainer As Blob.CloudBlobContainer, strBlockBlob As String) As CloudBlockBlob

        Return blobContainer.GetBlockBlobReference(strBlockBlob)

    End Function

    Sub UploadFileToBlob(blobBlock As Blob.CloudBlockBlob, strFileName As String)

        ' Using disposes the read-only stream even if the upload throws; a missing file throws
        ' from OpenRead before any storage call.
        Using fileStream = File.OpenRead(strFileName)
            blobBlock.UploadFromStream(fileStream)
        End Using

    End Sub

    Sub SaveFileToCloudStorage(strFileToUpload As String)

        Dim blob As CloudBlockBlob

        ' Only an empty path is rejected here; other bad paths fail later in File.OpenRead.
        If strFileToUpload <> "" Then

            ' Checked first so a missing name or key gives a message instead of a null reference
            ' in the chain below.
            If GetBlobStorageAccount() Is Nothing Then
                MsgBox("The cloud storage account name or key has not been saved.  No action was taken.  Please review the cloud storage settings and try again.", MsgBoxStyle.Critical, "Missing cloud storage account")
                Exit Sub
            End If
            ' get the block blob in the configured storage container
            blob = GetBlobStorageAccount().CreateCloudBlobClient.GetContainerReference(clsGlobals.GetCloudStorageContainerName()).GetBlockBlobReference(clsGlobals.StripFileName(strFileToUpload))
            ' upload the file
            UploadFileToBlob(blob, strFileToUpload)

        Else

            MsgBox("Invalid or missing file name to upload to blob storage on the cloud account.  No action was taken.  Please review and try again.", MsgBoxStyle.Critical, "Bad file name")

        End If

    End Sub

    ''' <summary>
    ''' Writes the blob named after the path into that same path, and FileMode.Create overwrites any
    ''' existing local file. Unlike the upload, an empty path exits without a message.
    ''' </summary>
    Sub DownloadCloudStorageToFile(strFileNameLocation As String)

        Dim blob As CloudBlockBlob

        If strFileNameLocation <> "" Then

            If GetBlobStorageAccount() Is Nothing Then
                MsgBox("The cloud storage account name or key has not been saved.  No action was taken.  Please review the cloud storage settings and try again.", MsgBoxStyle.Critical, "Missing cloud storage account")
                Exit Sub
            End If
            ' get the block blob in the configured storage container
            blob = GetBlobStorageAccount().CreateCloudBlobClient.GetContainerReference(clsGlobals.GetCloudStorageContainerName()).GetBlockBlobReference(clsGlobals.StripFileName(strFileNameLocation))
            ' download the file
            blob.DownloadToFile(strFileNameLocation, IO.FileMode.Create)

        End If

    End Sub

End Class
