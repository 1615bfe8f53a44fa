''' <summary>
''' A test form that encrypts the plain-text box into the encrypted box and decrypts the encrypted
''' box into the decrypted box, each on its own button. Both directions build a new
''' fclsEncryptionDecryption from the same resource password, so the only state they share is the
''' encrypted text box, which may be edited between the two steps.
''' </summary>
Public Class fclsEncryptDecryptTestUnit

    Private Sub fclsEncryptDecryptTestUnit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Public Sub TestEncoding()

        Dim crypto As New fclsEncryptionDecryption(My.Resources.EncryptionPassword)
        Dim encrypted As String = crypto.EncryptData(txtPlainText.Text)
        txtEncryptedText.Text = encrypted
    End Sub

    Public Sub TestDecoding()

        Dim crypto As New fclsEncryptionDecryption(My.Resources.EncryptionPassword)
        ' Only cryptographic and format failures are caught and shown with the same message; any
        ' other exception still propagates to the click handler.
        Try
            Dim decrypted As String = crypto.DecryptData(txtEncryptedText.Text)
            txtDecryptText.Text = decrypted
        Catch ex As System.Security.Cryptography.CryptographicException
            MsgBox("The data could not be decrypted with the password.")
        Catch ex As FormatException
            MsgBox("The data could not be decrypted with the password.")
        End Try
    End Sub

    Private Sub btnEncryptText_Click(sender As Object, e As EventArgs) Handles btnEncryptText.Click
        TestEncoding()
    End Sub

    Private Sub btnDecryptText_Click(sender As Object, e As EventArgs) Handles btnDecryptText.Click
        TestDecoding()
    End Sub
End Class
