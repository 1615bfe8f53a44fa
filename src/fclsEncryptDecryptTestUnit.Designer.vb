<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fclsEncryptDecryptTestUnit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsEncryptDecryptTestUnit))
        Me.txtPlainText = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEncryptedText = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDecryptText = New System.Windows.Forms.TextBox()
        Me.btnEncryptText = New System.Windows.Forms.Button()
        Me.btnDecryptText = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtPlainText
        '
        Me.txtPlainText.Location = New System.Drawing.Point(133, 17)
        Me.txtPlainText.Name = "txtPlainText"
        Me.txtPlainText.Size = New System.Drawing.Size(379, 20)
        Me.txtPlainText.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Text to Encrypt"
        '
        'txtEncryptedText
        '
        Me.txtEncryptedText.Location = New System.Drawing.Point(133, 86)
        Me.txtEncryptedText.Name = "txtEncryptedText"
        Me.txtEncryptedText.Size = New System.Drawing.Size(379, 20)
        Me.txtEncryptedText.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Encrypted Text"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Decrypted Text"
        '
        'txtDecryptText
        '
        Me.txtDecryptText.Location = New System.Drawing.Point(133, 153)
        Me.txtDecryptText.Name = "txtDecryptText"
        Me.txtDecryptText.Size = New System.Drawing.Size(379, 20)
        Me.txtDecryptText.TabIndex = 4
        '
        'btnEncryptText
        '
        Me.btnEncryptText.Location = New System.Drawing.Point(146, 43)
        Me.btnEncryptText.Name = "btnEncryptText"
        Me.btnEncryptText.Size = New System.Drawing.Size(103, 23)
        Me.btnEncryptText.TabIndex = 6
        Me.btnEncryptText.Text = "Encrypt Text"
        Me.btnEncryptText.UseVisualStyleBackColor = True
        '
        'btnDecryptText
        '
        Me.btnDecryptText.Location = New System.Drawing.Point(146, 112)
        Me.btnDecryptText.Name = "btnDecryptText"
        Me.btnDecryptText.Size = New System.Drawing.Size(103, 23)
        Me.btnDecryptText.TabIndex = 7
        Me.btnDecryptText.Text = "Decrypt Text"
        Me.btnDecryptText.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(466, 188)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'fclsEncryptDecryptTestUnit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(573, 222)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDecryptText)
        Me.Controls.Add(Me.btnEncryptText)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDecryptText)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtEncryptedText)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPlainText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fclsEncryptDecryptTestUnit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Encrypt/Decrypt Test Unit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPlainText As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtEncryptedText As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtDecryptText As TextBox
    Friend WithEvents btnEncryptText As Button
    Friend WithEvents btnDecryptText As Button
    Friend WithEvents btnClose As Button
End Class
