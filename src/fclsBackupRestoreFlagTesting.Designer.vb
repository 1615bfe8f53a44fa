<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fclsBackupRestoreFlagTesting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsBackupRestoreFlagTesting))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtBackupFlagStatus = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxUncompressedBackup = New System.Windows.Forms.CheckBox()
        Me.cbxSuppressTriggers = New System.Windows.Forms.CheckBox()
        Me.cbxConvertExternal = New System.Windows.Forms.CheckBox()
        Me.cbxMetadataOnly = New System.Windows.Forms.CheckBox()
        Me.cbxIgnoreLimbo = New System.Windows.Forms.CheckBox()
        Me.cbxIgnoreCheckSum = New System.Windows.Forms.CheckBox()
        Me.cbxNoGarbageCollection = New System.Windows.Forms.CheckBox()
        Me.cbxUseNonTransportable = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtRestoreFlagStatus = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbxIndividualCommit = New System.Windows.Forms.CheckBox()
        Me.cbxUseAllSpaces = New System.Windows.Forms.CheckBox()
        Me.cbxNoConstraints = New System.Windows.Forms.CheckBox()
        Me.cbxNoShadows = New System.Windows.Forms.CheckBox()
        Me.cbxDeactivateIndexes = New System.Windows.Forms.CheckBox()
        Me.cbxReplaceDatabase = New System.Windows.Forms.CheckBox()
        Me.cbxCreateDatabase = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtBackupFlagStatus)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cbxUncompressedBackup)
        Me.GroupBox1.Controls.Add(Me.cbxSuppressTriggers)
        Me.GroupBox1.Controls.Add(Me.cbxConvertExternal)
        Me.GroupBox1.Controls.Add(Me.cbxMetadataOnly)
        Me.GroupBox1.Controls.Add(Me.cbxIgnoreLimbo)
        Me.GroupBox1.Controls.Add(Me.cbxIgnoreCheckSum)
        Me.GroupBox1.Controls.Add(Me.cbxNoGarbageCollection)
        Me.GroupBox1.Controls.Add(Me.cbxUseNonTransportable)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(282, 343)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Backup Flags"
        '
        'txtBackupFlagStatus
        '
        Me.txtBackupFlagStatus.Location = New System.Drawing.Point(136, 304)
        Me.txtBackupFlagStatus.Name = "txtBackupFlagStatus"
        Me.txtBackupFlagStatus.ReadOnly = True
        Me.txtBackupFlagStatus.Size = New System.Drawing.Size(123, 20)
        Me.txtBackupFlagStatus.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 307)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Flag Status Number"
        '
        'cbxUncompressedBackup
        '
        Me.cbxUncompressedBackup.AutoSize = True
        Me.cbxUncompressedBackup.Location = New System.Drawing.Point(22, 275)
        Me.cbxUncompressedBackup.Name = "cbxUncompressedBackup"
        Me.cbxUncompressedBackup.Size = New System.Drawing.Size(137, 17)
        Me.cbxUncompressedBackup.TabIndex = 8
        Me.cbxUncompressedBackup.Text = "Uncompressed Backup"
        Me.cbxUncompressedBackup.UseVisualStyleBackColor = True
        '
        'cbxSuppressTriggers
        '
        Me.cbxSuppressTriggers.AutoSize = True
        Me.cbxSuppressTriggers.Location = New System.Drawing.Point(22, 205)
        Me.cbxSuppressTriggers.Name = "cbxSuppressTriggers"
        Me.cbxSuppressTriggers.Size = New System.Drawing.Size(111, 17)
        Me.cbxSuppressTriggers.TabIndex = 7
        Me.cbxSuppressTriggers.Text = "Suppress Triggers"
        Me.cbxSuppressTriggers.UseVisualStyleBackColor = True
        '
        'cbxConvertExternal
        '
        Me.cbxConvertExternal.AutoSize = True
        Me.cbxConvertExternal.Location = New System.Drawing.Point(22, 240)
        Me.cbxConvertExternal.Name = "cbxConvertExternal"
        Me.cbxConvertExternal.Size = New System.Drawing.Size(104, 17)
        Me.cbxConvertExternal.TabIndex = 6
        Me.cbxConvertExternal.Text = "Convert External"
        Me.cbxConvertExternal.UseVisualStyleBackColor = True
        '
        'cbxMetadataOnly
        '
        Me.cbxMetadataOnly.AutoSize = True
        Me.cbxMetadataOnly.Location = New System.Drawing.Point(22, 170)
        Me.cbxMetadataOnly.Name = "cbxMetadataOnly"
        Me.cbxMetadataOnly.Size = New System.Drawing.Size(95, 17)
        Me.cbxMetadataOnly.TabIndex = 5
        Me.cbxMetadataOnly.Text = "Metadata Only"
        Me.cbxMetadataOnly.UseVisualStyleBackColor = True
        '
        'cbxIgnoreLimbo
        '
        Me.cbxIgnoreLimbo.AutoSize = True
        Me.cbxIgnoreLimbo.Location = New System.Drawing.Point(22, 135)
        Me.cbxIgnoreLimbo.Name = "cbxIgnoreLimbo"
        Me.cbxIgnoreLimbo.Size = New System.Drawing.Size(87, 17)
        Me.cbxIgnoreLimbo.TabIndex = 4
        Me.cbxIgnoreLimbo.Text = "Ignore Limbo"
        Me.cbxIgnoreLimbo.UseVisualStyleBackColor = True
        '
        'cbxIgnoreCheckSum
        '
        Me.cbxIgnoreCheckSum.AutoSize = True
        Me.cbxIgnoreCheckSum.Location = New System.Drawing.Point(22, 100)
        Me.cbxIgnoreCheckSum.Name = "cbxIgnoreCheckSum"
        Me.cbxIgnoreCheckSum.Size = New System.Drawing.Size(109, 17)
        Me.cbxIgnoreCheckSum.TabIndex = 3
        Me.cbxIgnoreCheckSum.Text = "Ignore Checksum"
        Me.cbxIgnoreCheckSum.UseVisualStyleBackColor = True
        '
        'cbxNoGarbageCollection
        '
        Me.cbxNoGarbageCollection.AutoSize = True
        Me.cbxNoGarbageCollection.Location = New System.Drawing.Point(22, 65)
        Me.cbxNoGarbageCollection.Name = "cbxNoGarbageCollection"
        Me.cbxNoGarbageCollection.Size = New System.Drawing.Size(133, 17)
        Me.cbxNoGarbageCollection.TabIndex = 2
        Me.cbxNoGarbageCollection.Text = "No Garbage Collection"
        Me.cbxNoGarbageCollection.UseVisualStyleBackColor = True
        '
        'cbxUseNonTransportable
        '
        Me.cbxUseNonTransportable.AutoSize = True
        Me.cbxUseNonTransportable.Location = New System.Drawing.Point(22, 30)
        Me.cbxUseNonTransportable.Name = "cbxUseNonTransportable"
        Me.cbxUseNonTransportable.Size = New System.Drawing.Size(136, 17)
        Me.cbxUseNonTransportable.TabIndex = 1
        Me.cbxUseNonTransportable.Text = "Use Non-Transportable"
        Me.cbxUseNonTransportable.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtRestoreFlagStatus)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cbxIndividualCommit)
        Me.GroupBox2.Controls.Add(Me.cbxUseAllSpaces)
        Me.GroupBox2.Controls.Add(Me.cbxNoConstraints)
        Me.GroupBox2.Controls.Add(Me.cbxNoShadows)
        Me.GroupBox2.Controls.Add(Me.cbxDeactivateIndexes)
        Me.GroupBox2.Controls.Add(Me.cbxReplaceDatabase)
        Me.GroupBox2.Controls.Add(Me.cbxCreateDatabase)
        Me.GroupBox2.Location = New System.Drawing.Point(315, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(282, 343)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Restore Flags"
        '
        'txtRestoreFlagStatus
        '
        Me.txtRestoreFlagStatus.Location = New System.Drawing.Point(138, 304)
        Me.txtRestoreFlagStatus.Name = "txtRestoreFlagStatus"
        Me.txtRestoreFlagStatus.ReadOnly = True
        Me.txtRestoreFlagStatus.Size = New System.Drawing.Size(123, 20)
        Me.txtRestoreFlagStatus.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 307)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Flag Status Number"
        '
        'cbxIndividualCommit
        '
        Me.cbxIndividualCommit.AutoSize = True
        Me.cbxIndividualCommit.Location = New System.Drawing.Point(20, 240)
        Me.cbxIndividualCommit.Name = "cbxIndividualCommit"
        Me.cbxIndividualCommit.Size = New System.Drawing.Size(108, 17)
        Me.cbxIndividualCommit.TabIndex = 6
        Me.cbxIndividualCommit.Text = "Individual Commit"
        Me.cbxIndividualCommit.UseVisualStyleBackColor = True
        '
        'cbxUseAllSpaces
        '
        Me.cbxUseAllSpaces.AutoSize = True
        Me.cbxUseAllSpaces.Location = New System.Drawing.Point(20, 205)
        Me.cbxUseAllSpaces.Name = "cbxUseAllSpaces"
        Me.cbxUseAllSpaces.Size = New System.Drawing.Size(98, 17)
        Me.cbxUseAllSpaces.TabIndex = 5
        Me.cbxUseAllSpaces.Text = "Use All Spaces"
        Me.cbxUseAllSpaces.UseVisualStyleBackColor = True
        '
        'cbxNoConstraints
        '
        Me.cbxNoConstraints.AutoSize = True
        Me.cbxNoConstraints.Location = New System.Drawing.Point(20, 170)
        Me.cbxNoConstraints.Name = "cbxNoConstraints"
        Me.cbxNoConstraints.Size = New System.Drawing.Size(133, 17)
        Me.cbxNoConstraints.TabIndex = 4
        Me.cbxNoConstraints.Text = "No Constraints/Validity"
        Me.cbxNoConstraints.UseVisualStyleBackColor = True
        '
        'cbxNoShadows
        '
        Me.cbxNoShadows.AutoSize = True
        Me.cbxNoShadows.Location = New System.Drawing.Point(20, 135)
        Me.cbxNoShadows.Name = "cbxNoShadows"
        Me.cbxNoShadows.Size = New System.Drawing.Size(87, 17)
        Me.cbxNoShadows.TabIndex = 3
        Me.cbxNoShadows.Text = "No Shadows"
        Me.cbxNoShadows.UseVisualStyleBackColor = True
        '
        'cbxDeactivateIndexes
        '
        Me.cbxDeactivateIndexes.AutoSize = True
        Me.cbxDeactivateIndexes.Location = New System.Drawing.Point(20, 100)
        Me.cbxDeactivateIndexes.Name = "cbxDeactivateIndexes"
        Me.cbxDeactivateIndexes.Size = New System.Drawing.Size(118, 17)
        Me.cbxDeactivateIndexes.TabIndex = 2
        Me.cbxDeactivateIndexes.Text = "Deactivate Indexes"
        Me.cbxDeactivateIndexes.UseVisualStyleBackColor = True
        '
        'cbxReplaceDatabase
        '
        Me.cbxReplaceDatabase.AutoSize = True
        Me.cbxReplaceDatabase.Location = New System.Drawing.Point(20, 65)
        Me.cbxReplaceDatabase.Name = "cbxReplaceDatabase"
        Me.cbxReplaceDatabase.Size = New System.Drawing.Size(115, 17)
        Me.cbxReplaceDatabase.TabIndex = 1
        Me.cbxReplaceDatabase.Text = "Replace Database"
        Me.cbxReplaceDatabase.UseVisualStyleBackColor = True
        '
        'cbxCreateDatabase
        '
        Me.cbxCreateDatabase.AutoSize = True
        Me.cbxCreateDatabase.Location = New System.Drawing.Point(20, 30)
        Me.cbxCreateDatabase.Name = "cbxCreateDatabase"
        Me.cbxCreateDatabase.Size = New System.Drawing.Size(106, 17)
        Me.cbxCreateDatabase.TabIndex = 0
        Me.cbxCreateDatabase.Text = "Create Database"
        Me.cbxCreateDatabase.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(522, 361)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'fclsBackupRestoreFlagTesting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(609, 390)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fclsBackupRestoreFlagTesting"
        Me.Text = "Backup/Restore FlagTesting"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxUncompressedBackup As System.Windows.Forms.CheckBox
    Friend WithEvents cbxSuppressTriggers As System.Windows.Forms.CheckBox
    Friend WithEvents cbxConvertExternal As System.Windows.Forms.CheckBox
    Friend WithEvents cbxMetadataOnly As System.Windows.Forms.CheckBox
    Friend WithEvents cbxIgnoreLimbo As System.Windows.Forms.CheckBox
    Friend WithEvents cbxIgnoreCheckSum As System.Windows.Forms.CheckBox
    Friend WithEvents cbxNoGarbageCollection As System.Windows.Forms.CheckBox
    Friend WithEvents cbxUseNonTransportable As System.Windows.Forms.CheckBox
    Friend WithEvents cbxIndividualCommit As System.Windows.Forms.CheckBox
    Friend WithEvents cbxUseAllSpaces As System.Windows.Forms.CheckBox
    Friend WithEvents cbxNoConstraints As System.Windows.Forms.CheckBox
    Friend WithEvents cbxNoShadows As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDeactivateIndexes As System.Windows.Forms.CheckBox
    Friend WithEvents cbxReplaceDatabase As System.Windows.Forms.CheckBox
    Friend WithEvents cbxCreateDatabase As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtBackupFlagStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRestoreFlagStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
