<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fclsUnitTests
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsUnitTests))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnFlagTest = New System.Windows.Forms.Button()
        Me.btnEncryptTest = New System.Windows.Forms.Button()
        Me.btnTestCloudStorage = New System.Windows.Forms.Button()
        Me.txtUploadCloudStorage = New System.Windows.Forms.TextBox()
        Me.txtDownloadCloudStorage = New System.Windows.Forms.TextBox()
        Me.btnDownloadCloudStorage = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(307, 196)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnFlagTest
        '
        Me.btnFlagTest.Location = New System.Drawing.Point(21, 24)
        Me.btnFlagTest.Name = "btnFlagTest"
        Me.btnFlagTest.Size = New System.Drawing.Size(166, 23)
        Me.btnFlagTest.TabIndex = 14
        Me.btnFlagTest.Text = "Backup/Restore Flag Test"
        Me.btnFlagTest.UseVisualStyleBackColor = True
        '
        'btnEncryptTest
        '
        Me.btnEncryptTest.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEncryptTest.Location = New System.Drawing.Point(21, 67)
        Me.btnEncryptTest.Name = "btnEncryptTest"
        Me.btnEncryptTest.Size = New System.Drawing.Size(90, 23)
        Me.btnEncryptTest.TabIndex = 15
        Me.btnEncryptTest.Text = "Encrypt Test"
        Me.btnEncryptTest.UseVisualStyleBackColor = True
        '
        'btnTestCloudStorage
        '
        Me.btnTestCloudStorage.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTestCloudStorage.Location = New System.Drawing.Point(21, 108)
        Me.btnTestCloudStorage.Name = "btnTestCloudStorage"
        Me.btnTestCloudStorage.Size = New System.Drawing.Size(141, 23)
        Me.btnTestCloudStorage.TabIndex = 16
        Me.btnTestCloudStorage.Text = "Upload Cloud Storage"
        Me.btnTestCloudStorage.UseVisualStyleBackColor = True
        '
        'txtUploadCloudStorage
        '
        Me.txtUploadCloudStorage.Location = New System.Drawing.Point(168, 110)
        Me.txtUploadCloudStorage.Name = "txtUploadCloudStorage"
        Me.txtUploadCloudStorage.ReadOnly = True
        Me.txtUploadCloudStorage.Size = New System.Drawing.Size(214, 20)
        Me.txtUploadCloudStorage.TabIndex = 17
        '
        'txtDownloadCloudStorage
        '
        Me.txtDownloadCloudStorage.Location = New System.Drawing.Point(168, 152)
        Me.txtDownloadCloudStorage.Name = "txtDownloadCloudStorage"
        Me.txtDownloadCloudStorage.ReadOnly = True
        Me.txtDownloadCloudStorage.Size = New System.Drawing.Size(214, 20)
        Me.txtDownloadCloudStorage.TabIndex = 19
        '
        'btnDownloadCloudStorage
        '
        Me.btnDownloadCloudStorage.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDownloadCloudStorage.Enabled = False
        Me.btnDownloadCloudStorage.Location = New System.Drawing.Point(21, 150)
        Me.btnDownloadCloudStorage.Name = "btnDownloadCloudStorage"
        Me.btnDownloadCloudStorage.Size = New System.Drawing.Size(141, 23)
        Me.btnDownloadCloudStorage.TabIndex = 18
        Me.btnDownloadCloudStorage.Text = "Download Cloud Storage"
        Me.btnDownloadCloudStorage.UseVisualStyleBackColor = True
        '
        'fclsUnitTests
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 242)
        Me.Controls.Add(Me.txtDownloadCloudStorage)
        Me.Controls.Add(Me.btnDownloadCloudStorage)
        Me.Controls.Add(Me.txtUploadCloudStorage)
        Me.Controls.Add(Me.btnTestCloudStorage)
        Me.Controls.Add(Me.btnEncryptTest)
        Me.Controls.Add(Me.btnFlagTest)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fclsUnitTests"
        Me.Text = "Unit Tests"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnClose As Button
    Friend WithEvents btnFlagTest As Button
    Friend WithEvents btnEncryptTest As Button
    Friend WithEvents btnTestCloudStorage As Button
    Friend WithEvents txtUploadCloudStorage As TextBox
    Friend WithEvents txtDownloadCloudStorage As TextBox
    Friend WithEvents btnDownloadCloudStorage As Button
End Class
