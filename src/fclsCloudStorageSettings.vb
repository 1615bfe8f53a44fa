''' <summary>
''' A settings form that loads the stored account name, key and container name into text boxes. On
''' OK it requires all three to be non-empty before saving them through fclsGlobals and closing.
''' Validation stops at the first empty field and focuses it so the user can fill it in, while
''' Cancel closes without saving. The account and container names are lowercased when their boxes
''' lose focus, but the key is left as typed.
''' </summary>
Public Class fclsCloudStorageSettings

    ''' <summary>
    ''' Its getters fill the boxes on load, and its save methods store them on OK.
    ''' </summary>
    Dim clsGlobals As fclsGlobals = New fclsGlobals()

    Private Sub fclsCloudStorageSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtStorageAccountName.Text = clsGlobals.GetCloudStorageAccountName()
        txtStorageAccountKey.Text = clsGlobals.GetCloudStorageAccountKey()
        txtStorageContainerName.Text = clsGlobals.GetCloudStorageContainerName()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' Checks run in field order, so with all three boxes empty only the account name message
        ' appears.
        If txtStorageAccountName.Text = "" Then

            MsgBox("Storage Account Name is required.  Please complete the storage account name.", MsgBoxStyle.Critical, "Missing Account Storage Name")
            txtStorageAccountName.Select()
            Exit Sub

        End If

        If txtStorageAccountKey.Text = "" Then

            MsgBox("Storage Account Key is required.  Please complete the storage account key.", MsgBoxStyle.Critical, "Missing Account Storage Key")
            txtStorageAccountKey.Select()
            Exit Sub

        End If

        If txtStorageContainerName.Text = "" Then

            MsgBox("Storage Container Name is required.  Please complete the storage container name.  Please ensure that the container exists in the Storage Account before attempting to copy the backup file.", MsgBoxStyle.Critical, "Missing Storage Container Name")
            txtStorageContainerName.Select()
            Exit Sub

        End If

        ' Reached only after all three checks pass, so this form never writes a partial set.
        clsGlobals.SaveCloudStorageAccountName(txtStorageAccountName.Text)
        clsGlobals.SaveCloudStorageAccountKey(txtStorageAccountKey.Text)
        clsGlobals.SaveCloudStorageContainerName(txtStorageContainerName.Text)

        Me.Close()

    End Sub

    Private Sub txtStorageAccountName_LostFocus(sender As Object, e As EventArgs) Handles txtStorageAccountName.LostFocus
        ' For example, "MyAccount" becomes "myaccount" once the box loses focus.
        txtStorageAccountName.Text = LCase(txtStorageAccountName.Text)
    End Sub

    Private Sub txtStorageContainerName_LostFocus(sender As Object, e As EventArgs) Handles txtStorageContainerName.LostFocus
        txtStorageContainerName.Text = LCase(txtStorageContainerName.Text)
    End Sub

End Class
