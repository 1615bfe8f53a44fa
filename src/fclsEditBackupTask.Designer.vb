<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fclsEditBackupTask
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsEditBackupTask))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTaskName = New System.Windows.Forms.TextBox()
        Me.cbxNonTransportable = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.tbcTaskOptions = New System.Windows.Forms.TabControl()
        Me.tbpBackupOptions = New System.Windows.Forms.TabPage()
        Me.cbxCreateZipCopy = New System.Windows.Forms.CheckBox()
        Me.txtBackupFilename = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnBackupLocation = New System.Windows.Forms.Button()
        Me.txtBackupLocation = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbxUncompressed = New System.Windows.Forms.CheckBox()
        Me.cbxConvertTables = New System.Windows.Forms.CheckBox()
        Me.cbxSuppressTriggers = New System.Windows.Forms.CheckBox()
        Me.cbxMetadataOnly = New System.Windows.Forms.CheckBox()
        Me.cbxIgnoreLimbo = New System.Windows.Forms.CheckBox()
        Me.cbxIgnoreChecksum = New System.Windows.Forms.CheckBox()
        Me.cbxNoGarbage = New System.Windows.Forms.CheckBox()
        Me.tbpRestoreOptions = New System.Windows.Forms.TabPage()
        Me.txtRestoreFilename = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnRestoreLocation = New System.Windows.Forms.Button()
        Me.txtRestoreLocation = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbxIndividualCommit = New System.Windows.Forms.CheckBox()
        Me.cbxUseAllSpace = New System.Windows.Forms.CheckBox()
        Me.cbxNoConstraints = New System.Windows.Forms.CheckBox()
        Me.cbxNoShadows = New System.Windows.Forms.CheckBox()
        Me.cbxDeactivateIndexes = New System.Windows.Forms.CheckBox()
        Me.cbxReplaceDB = New System.Windows.Forms.CheckBox()
        Me.cbxCreateNewDB = New System.Windows.Forms.CheckBox()
        Me.cbxNoRestoreAllowed = New System.Windows.Forms.CheckBox()
        Me.btnSaveBackupTask = New System.Windows.Forms.Button()
        Me.btnDBLocation = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.cbxSaveToCloudStorage = New System.Windows.Forms.CheckBox()
        Me.tbcTaskOptions.SuspendLayout()
        Me.tbpBackupOptions.SuspendLayout()
        Me.tbpRestoreOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Task Name"
        '
        'txtTaskName
        '
        Me.txtTaskName.Location = New System.Drawing.Point(123, 12)
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.Size = New System.Drawing.Size(300, 20)
        Me.txtTaskName.TabIndex = 0
        '
        'cbxNonTransportable
        '
        Me.cbxNonTransportable.AutoSize = True
        Me.cbxNonTransportable.Location = New System.Drawing.Point(6, 78)
        Me.cbxNonTransportable.Name = "cbxNonTransportable"
        Me.cbxNonTransportable.Size = New System.Drawing.Size(162, 17)
        Me.cbxNonTransportable.TabIndex = 4
        Me.cbxNonTransportable.Text = "Use non-transportable format"
        Me.cbxNonTransportable.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Database"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "User Name"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Password"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(123, 53)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(300, 20)
        Me.txtDatabase.TabIndex = 1
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(123, 95)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(141, 20)
        Me.txtUserName.TabIndex = 3
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(123, 136)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(141, 20)
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'tbcTaskOptions
        '
        Me.tbcTaskOptions.Controls.Add(Me.tbpBackupOptions)
        Me.tbcTaskOptions.Controls.Add(Me.tbpRestoreOptions)
        Me.tbcTaskOptions.Location = New System.Drawing.Point(12, 185)
        Me.tbcTaskOptions.Name = "tbcTaskOptions"
        Me.tbcTaskOptions.SelectedIndex = 0
        Me.tbcTaskOptions.Size = New System.Drawing.Size(460, 235)
        Me.tbcTaskOptions.TabIndex = 8
        '
        'tbpBackupOptions
        '
        Me.tbpBackupOptions.Controls.Add(Me.txtBackupFilename)
        Me.tbpBackupOptions.Controls.Add(Me.Label6)
        Me.tbpBackupOptions.Controls.Add(Me.btnBackupLocation)
        Me.tbpBackupOptions.Controls.Add(Me.txtBackupLocation)
        Me.tbpBackupOptions.Controls.Add(Me.Label3)
        Me.tbpBackupOptions.Controls.Add(Me.cbxUncompressed)
        Me.tbpBackupOptions.Controls.Add(Me.cbxConvertTables)
        Me.tbpBackupOptions.Controls.Add(Me.cbxSuppressTriggers)
        Me.tbpBackupOptions.Controls.Add(Me.cbxMetadataOnly)
        Me.tbpBackupOptions.Controls.Add(Me.cbxIgnoreLimbo)
        Me.tbpBackupOptions.Controls.Add(Me.cbxIgnoreChecksum)
        Me.tbpBackupOptions.Controls.Add(Me.cbxNoGarbage)
        Me.tbpBackupOptions.Controls.Add(Me.cbxNonTransportable)
        Me.tbpBackupOptions.Location = New System.Drawing.Point(4, 22)
        Me.tbpBackupOptions.Name = "tbpBackupOptions"
        Me.tbpBackupOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpBackupOptions.Size = New System.Drawing.Size(452, 209)
        Me.tbpBackupOptions.TabIndex = 0
        Me.tbpBackupOptions.Text = "Backup Options"
        Me.tbpBackupOptions.UseVisualStyleBackColor = True
        '
        'cbxCreateZipCopy
        '
        Me.cbxCreateZipCopy.AutoSize = True
        Me.cbxCreateZipCopy.Location = New System.Drawing.Point(22, 426)
        Me.cbxCreateZipCopy.Name = "cbxCreateZipCopy"
        Me.cbxCreateZipCopy.Size = New System.Drawing.Size(154, 17)
        Me.cbxCreateZipCopy.TabIndex = 3
        Me.cbxCreateZipCopy.Text = "Create Zip Copy of Backup"
        Me.cbxCreateZipCopy.UseVisualStyleBackColor = True
        '
        'txtBackupFilename
        '
        Me.txtBackupFilename.Location = New System.Drawing.Point(107, 41)
        Me.txtBackupFilename.Name = "txtBackupFilename"
        Me.txtBackupFilename.Size = New System.Drawing.Size(206, 20)
        Me.txtBackupFilename.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Backup Filename"
        '
        'btnBackupLocation
        '
        Me.btnBackupLocation.Location = New System.Drawing.Point(407, 11)
        Me.btnBackupLocation.Name = "btnBackupLocation"
        Me.btnBackupLocation.Size = New System.Drawing.Size(40, 20)
        Me.btnBackupLocation.TabIndex = 1
        Me.btnBackupLocation.Text = "..."
        Me.btnBackupLocation.UseVisualStyleBackColor = True
        '
        'txtBackupLocation
        '
        Me.txtBackupLocation.Location = New System.Drawing.Point(107, 11)
        Me.txtBackupLocation.Name = "txtBackupLocation"
        Me.txtBackupLocation.Size = New System.Drawing.Size(294, 20)
        Me.txtBackupLocation.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Backup Location"
        '
        'cbxUncompressed
        '
        Me.cbxUncompressed.AutoSize = True
        Me.cbxUncompressed.Location = New System.Drawing.Point(226, 180)
        Me.cbxUncompressed.Name = "cbxUncompressed"
        Me.cbxUncompressed.Size = New System.Drawing.Size(168, 17)
        Me.cbxUncompressed.TabIndex = 11
        Me.cbxUncompressed.Text = "Create uncompressed backup"
        Me.cbxUncompressed.UseVisualStyleBackColor = True
        '
        'cbxConvertTables
        '
        Me.cbxConvertTables.AutoSize = True
        Me.cbxConvertTables.Location = New System.Drawing.Point(226, 146)
        Me.cbxConvertTables.Name = "cbxConvertTables"
        Me.cbxConvertTables.Size = New System.Drawing.Size(214, 17)
        Me.cbxConvertTables.TabIndex = 9
        Me.cbxConvertTables.Text = "Convert external tables to internal tables"
        Me.cbxConvertTables.UseVisualStyleBackColor = True
        '
        'cbxSuppressTriggers
        '
        Me.cbxSuppressTriggers.AutoSize = True
        Me.cbxSuppressTriggers.Location = New System.Drawing.Point(226, 112)
        Me.cbxSuppressTriggers.Name = "cbxSuppressTriggers"
        Me.cbxSuppressTriggers.Size = New System.Drawing.Size(154, 17)
        Me.cbxSuppressTriggers.TabIndex = 7
        Me.cbxSuppressTriggers.Text = "Suppress database triggers"
        Me.cbxSuppressTriggers.UseVisualStyleBackColor = True
        '
        'cbxMetadataOnly
        '
        Me.cbxMetadataOnly.AutoSize = True
        Me.cbxMetadataOnly.Location = New System.Drawing.Point(226, 78)
        Me.cbxMetadataOnly.Name = "cbxMetadataOnly"
        Me.cbxMetadataOnly.Size = New System.Drawing.Size(132, 17)
        Me.cbxMetadataOnly.TabIndex = 5
        Me.cbxMetadataOnly.Text = "Backup metadata only"
        Me.cbxMetadataOnly.UseVisualStyleBackColor = True
        '
        'cbxIgnoreLimbo
        '
        Me.cbxIgnoreLimbo.AutoSize = True
        Me.cbxIgnoreLimbo.Location = New System.Drawing.Point(6, 180)
        Me.cbxIgnoreLimbo.Name = "cbxIgnoreLimbo"
        Me.cbxIgnoreLimbo.Size = New System.Drawing.Size(143, 17)
        Me.cbxIgnoreLimbo.TabIndex = 10
        Me.cbxIgnoreLimbo.Text = "Ignore limbo transactions"
        Me.cbxIgnoreLimbo.UseVisualStyleBackColor = True
        '
        'cbxIgnoreChecksum
        '
        Me.cbxIgnoreChecksum.AutoSize = True
        Me.cbxIgnoreChecksum.Location = New System.Drawing.Point(6, 146)
        Me.cbxIgnoreChecksum.Name = "cbxIgnoreChecksum"
        Me.cbxIgnoreChecksum.Size = New System.Drawing.Size(137, 17)
        Me.cbxIgnoreChecksum.TabIndex = 8
        Me.cbxIgnoreChecksum.Text = "Ignore checksum errors"
        Me.cbxIgnoreChecksum.UseVisualStyleBackColor = True
        '
        'cbxNoGarbage
        '
        Me.cbxNoGarbage.AutoSize = True
        Me.cbxNoGarbage.Location = New System.Drawing.Point(6, 112)
        Me.cbxNoGarbage.Name = "cbxNoGarbage"
        Me.cbxNoGarbage.Size = New System.Drawing.Size(186, 17)
        Me.cbxNoGarbage.TabIndex = 6
        Me.cbxNoGarbage.Text = "Do not perform garbage collection"
        Me.cbxNoGarbage.UseVisualStyleBackColor = True
        '
        'tbpRestoreOptions
        '
        Me.tbpRestoreOptions.Controls.Add(Me.txtRestoreFilename)
        Me.tbpRestoreOptions.Controls.Add(Me.Label7)
        Me.tbpRestoreOptions.Controls.Add(Me.btnRestoreLocation)
        Me.tbpRestoreOptions.Controls.Add(Me.txtRestoreLocation)
        Me.tbpRestoreOptions.Controls.Add(Me.Label8)
        Me.tbpRestoreOptions.Controls.Add(Me.cbxIndividualCommit)
        Me.tbpRestoreOptions.Controls.Add(Me.cbxUseAllSpace)
        Me.tbpRestoreOptions.Controls.Add(Me.cbxNoConstraints)
        Me.tbpRestoreOptions.Controls.Add(Me.cbxNoShadows)
        Me.tbpRestoreOptions.Controls.Add(Me.cbxDeactivateIndexes)
        Me.tbpRestoreOptions.Controls.Add(Me.cbxReplaceDB)
        Me.tbpRestoreOptions.Controls.Add(Me.cbxCreateNewDB)
        Me.tbpRestoreOptions.Controls.Add(Me.cbxNoRestoreAllowed)
        Me.tbpRestoreOptions.Location = New System.Drawing.Point(4, 22)
        Me.tbpRestoreOptions.Name = "tbpRestoreOptions"
        Me.tbpRestoreOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpRestoreOptions.Size = New System.Drawing.Size(452, 209)
        Me.tbpRestoreOptions.TabIndex = 1
        Me.tbpRestoreOptions.Text = "Restore Options"
        Me.tbpRestoreOptions.UseVisualStyleBackColor = True
        '
        'txtRestoreFilename
        '
        Me.txtRestoreFilename.Enabled = False
        Me.txtRestoreFilename.Location = New System.Drawing.Point(107, 41)
        Me.txtRestoreFilename.Name = "txtRestoreFilename"
        Me.txtRestoreFilename.Size = New System.Drawing.Size(206, 20)
        Me.txtRestoreFilename.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Restore Filename"
        '
        'btnRestoreLocation
        '
        Me.btnRestoreLocation.Enabled = False
        Me.btnRestoreLocation.Location = New System.Drawing.Point(407, 11)
        Me.btnRestoreLocation.Name = "btnRestoreLocation"
        Me.btnRestoreLocation.Size = New System.Drawing.Size(40, 20)
        Me.btnRestoreLocation.TabIndex = 1
        Me.btnRestoreLocation.Text = "..."
        Me.btnRestoreLocation.UseVisualStyleBackColor = True
        '
        'txtRestoreLocation
        '
        Me.txtRestoreLocation.Enabled = False
        Me.txtRestoreLocation.Location = New System.Drawing.Point(107, 11)
        Me.txtRestoreLocation.Name = "txtRestoreLocation"
        Me.txtRestoreLocation.Size = New System.Drawing.Size(294, 20)
        Me.txtRestoreLocation.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Restore Location"
        '
        'cbxIndividualCommit
        '
        Me.cbxIndividualCommit.AutoSize = True
        Me.cbxIndividualCommit.Enabled = False
        Me.cbxIndividualCommit.Location = New System.Drawing.Point(262, 180)
        Me.cbxIndividualCommit.Name = "cbxIndividualCommit"
        Me.cbxIndividualCommit.Size = New System.Drawing.Size(145, 17)
        Me.cbxIndividualCommit.TabIndex = 10
        Me.cbxIndividualCommit.Text = "Individually commit tables"
        Me.cbxIndividualCommit.UseVisualStyleBackColor = True
        '
        'cbxUseAllSpace
        '
        Me.cbxUseAllSpace.AutoSize = True
        Me.cbxUseAllSpace.Enabled = False
        Me.cbxUseAllSpace.Location = New System.Drawing.Point(262, 146)
        Me.cbxUseAllSpace.Name = "cbxUseAllSpace"
        Me.cbxUseAllSpace.Size = New System.Drawing.Size(90, 17)
        Me.cbxUseAllSpace.TabIndex = 8
        Me.cbxUseAllSpace.Text = "Use all space"
        Me.cbxUseAllSpace.UseVisualStyleBackColor = True
        '
        'cbxNoConstraints
        '
        Me.cbxNoConstraints.AutoSize = True
        Me.cbxNoConstraints.Enabled = False
        Me.cbxNoConstraints.Location = New System.Drawing.Point(262, 112)
        Me.cbxNoConstraints.Name = "cbxNoConstraints"
        Me.cbxNoConstraints.Size = New System.Drawing.Size(182, 17)
        Me.cbxNoConstraints.TabIndex = 6
        Me.cbxNoConstraints.Text = "Do not restore validity constraints"
        Me.cbxNoConstraints.UseVisualStyleBackColor = True
        '
        'cbxNoShadows
        '
        Me.cbxNoShadows.AutoSize = True
        Me.cbxNoShadows.Enabled = False
        Me.cbxNoShadows.Location = New System.Drawing.Point(262, 78)
        Me.cbxNoShadows.Name = "cbxNoShadows"
        Me.cbxNoShadows.Size = New System.Drawing.Size(136, 17)
        Me.cbxNoShadows.TabIndex = 4
        Me.cbxNoShadows.Text = "Do not create shadows"
        Me.cbxNoShadows.UseVisualStyleBackColor = True
        '
        'cbxDeactivateIndexes
        '
        Me.cbxDeactivateIndexes.AutoSize = True
        Me.cbxDeactivateIndexes.Enabled = False
        Me.cbxDeactivateIndexes.Location = New System.Drawing.Point(6, 180)
        Me.cbxDeactivateIndexes.Name = "cbxDeactivateIndexes"
        Me.cbxDeactivateIndexes.Size = New System.Drawing.Size(117, 17)
        Me.cbxDeactivateIndexes.TabIndex = 9
        Me.cbxDeactivateIndexes.Text = "Deactivate indexes"
        Me.cbxDeactivateIndexes.UseVisualStyleBackColor = True
        '
        'cbxReplaceDB
        '
        Me.cbxReplaceDB.AutoSize = True
        Me.cbxReplaceDB.Enabled = False
        Me.cbxReplaceDB.Location = New System.Drawing.Point(6, 146)
        Me.cbxReplaceDB.Name = "cbxReplaceDB"
        Me.cbxReplaceDB.Size = New System.Drawing.Size(255, 17)
        Me.cbxReplaceDB.TabIndex = 7
        Me.cbxReplaceDB.Text = "Replace database (overwrites existing database)"
        Me.cbxReplaceDB.UseVisualStyleBackColor = True
        '
        'cbxCreateNewDB
        '
        Me.cbxCreateNewDB.AutoSize = True
        Me.cbxCreateNewDB.Enabled = False
        Me.cbxCreateNewDB.Location = New System.Drawing.Point(6, 112)
        Me.cbxCreateNewDB.Name = "cbxCreateNewDB"
        Me.cbxCreateNewDB.Size = New System.Drawing.Size(234, 17)
        Me.cbxCreateNewDB.TabIndex = 5
        Me.cbxCreateNewDB.Text = "Create new database (Target must not exist)"
        Me.cbxCreateNewDB.UseVisualStyleBackColor = True
        '
        'cbxNoRestoreAllowed
        '
        Me.cbxNoRestoreAllowed.AutoSize = True
        Me.cbxNoRestoreAllowed.Checked = True
        Me.cbxNoRestoreAllowed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxNoRestoreAllowed.Location = New System.Drawing.Point(6, 78)
        Me.cbxNoRestoreAllowed.Name = "cbxNoRestoreAllowed"
        Me.cbxNoRestoreAllowed.Size = New System.Drawing.Size(229, 17)
        Me.cbxNoRestoreAllowed.TabIndex = 3
        Me.cbxNoRestoreAllowed.Text = "Do not allow Restore operation for this task"
        Me.cbxNoRestoreAllowed.UseVisualStyleBackColor = True
        '
        'btnSaveBackupTask
        '
        Me.btnSaveBackupTask.Location = New System.Drawing.Point(390, 89)
        Me.btnSaveBackupTask.Name = "btnSaveBackupTask"
        Me.btnSaveBackupTask.Size = New System.Drawing.Size(78, 44)
        Me.btnSaveBackupTask.TabIndex = 5
        Me.btnSaveBackupTask.Text = "Save Task"
        Me.btnSaveBackupTask.UseVisualStyleBackColor = True
        '
        'btnDBLocation
        '
        Me.btnDBLocation.Location = New System.Drawing.Point(428, 53)
        Me.btnDBLocation.Name = "btnDBLocation"
        Me.btnDBLocation.Size = New System.Drawing.Size(40, 20)
        Me.btnDBLocation.TabIndex = 2
        Me.btnDBLocation.Text = "..."
        Me.btnDBLocation.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(390, 139)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 44)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cbxSaveToCloudStorage
        '
        Me.cbxSaveToCloudStorage.AutoSize = True
        Me.cbxSaveToCloudStorage.Location = New System.Drawing.Point(242, 426)
        Me.cbxSaveToCloudStorage.Name = "cbxSaveToCloudStorage"
        Me.cbxSaveToCloudStorage.Size = New System.Drawing.Size(173, 17)
        Me.cbxSaveToCloudStorage.TabIndex = 16
        Me.cbxSaveToCloudStorage.Text = "Save Backup to Cloud Storage"
        Me.cbxSaveToCloudStorage.UseVisualStyleBackColor = True
        '
        'fclsEditBackupTask
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(484, 450)
        Me.Controls.Add(Me.cbxCreateZipCopy)
        Me.Controls.Add(Me.cbxSaveToCloudStorage)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDBLocation)
        Me.Controls.Add(Me.btnSaveBackupTask)
        Me.Controls.Add(Me.tbcTaskOptions)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.txtDatabase)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTaskName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fclsEditBackupTask"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Backup/Restore Task"
        Me.tbcTaskOptions.ResumeLayout(False)
        Me.tbpBackupOptions.ResumeLayout(False)
        Me.tbpBackupOptions.PerformLayout()
        Me.tbpRestoreOptions.ResumeLayout(False)
        Me.tbpRestoreOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtTaskName As TextBox
    Friend WithEvents cbxNonTransportable As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtDatabase As TextBox
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents tbcTaskOptions As TabControl
    Friend WithEvents tbpBackupOptions As TabPage
    Friend WithEvents cbxSuppressTriggers As CheckBox
    Friend WithEvents cbxMetadataOnly As CheckBox
    Friend WithEvents cbxIgnoreLimbo As CheckBox
    Friend WithEvents cbxIgnoreChecksum As CheckBox
    Friend WithEvents cbxNoGarbage As CheckBox
    Friend WithEvents tbpRestoreOptions As TabPage
    Friend WithEvents btnSaveBackupTask As Button
    Friend WithEvents btnDBLocation As Button
    Friend WithEvents cbxNoConstraints As CheckBox
    Friend WithEvents cbxNoShadows As CheckBox
    Friend WithEvents cbxDeactivateIndexes As CheckBox
    Friend WithEvents cbxReplaceDB As CheckBox
    Friend WithEvents cbxCreateNewDB As CheckBox
    Friend WithEvents cbxNoRestoreAllowed As CheckBox
    Friend WithEvents cbxUncompressed As CheckBox
    Friend WithEvents cbxConvertTables As CheckBox
    Friend WithEvents cbxUseAllSpace As CheckBox
    Friend WithEvents cbxIndividualCommit As CheckBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents btnBackupLocation As Button
    Friend WithEvents txtBackupLocation As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtBackupFilename As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtRestoreFilename As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents btnRestoreLocation As Button
    Friend WithEvents txtRestoreLocation As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cbxCreateZipCopy As CheckBox
    Friend WithEvents cbxSaveToCloudStorage As CheckBox
End Class
