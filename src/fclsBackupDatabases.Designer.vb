<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fclsBackupDatabases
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsBackupDatabases))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.dgvBackupTasks = New System.Windows.Forms.DataGridView()
        Me.btnEditBackupTask = New System.Windows.Forms.Button()
        Me.btnLogs = New System.Windows.Forms.Button()
        Me.btnBackupNow = New System.Windows.Forms.Button()
        Me.btnRestoreNow = New System.Windows.Forms.Button()
        Me.btnExportTaskSettings = New System.Windows.Forms.Button()
        Me.btnAddBackupTask = New System.Windows.Forms.Button()
        Me.txtProgramPath = New System.Windows.Forms.TextBox()
        Me.btnBackupDBSettings = New System.Windows.Forms.Button()
        Me.btnDeactivateBackupTask = New System.Windows.Forms.Button()
        Me.cbxShowAll = New System.Windows.Forms.CheckBox()
        CType(Me.dgvBackupTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(687, 12)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 55)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'dgvBackupTasks
        '
        Me.dgvBackupTasks.AllowUserToAddRows = False
        Me.dgvBackupTasks.AllowUserToDeleteRows = False
        Me.dgvBackupTasks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvBackupTasks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBackupTasks.Location = New System.Drawing.Point(12, 96)
        Me.dgvBackupTasks.MultiSelect = False
        Me.dgvBackupTasks.Name = "dgvBackupTasks"
        Me.dgvBackupTasks.ReadOnly = True
        Me.dgvBackupTasks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBackupTasks.Size = New System.Drawing.Size(750, 355)
        Me.dgvBackupTasks.TabIndex = 0
        '
        'btnEditBackupTask
        '
        Me.btnEditBackupTask.Location = New System.Drawing.Point(93, 12)
        Me.btnEditBackupTask.Name = "btnEditBackupTask"
        Me.btnEditBackupTask.Size = New System.Drawing.Size(75, 55)
        Me.btnEditBackupTask.TabIndex = 2
        Me.btnEditBackupTask.Text = "Edit Backup Task"
        Me.btnEditBackupTask.UseVisualStyleBackColor = True
        '
        'btnLogs
        '
        Me.btnLogs.Location = New System.Drawing.Point(255, 12)
        Me.btnLogs.Name = "btnLogs"
        Me.btnLogs.Size = New System.Drawing.Size(75, 55)
        Me.btnLogs.TabIndex = 3
        Me.btnLogs.Text = "Logs"
        Me.btnLogs.UseVisualStyleBackColor = True
        '
        'btnBackupNow
        '
        Me.btnBackupNow.Location = New System.Drawing.Point(336, 12)
        Me.btnBackupNow.Name = "btnBackupNow"
        Me.btnBackupNow.Size = New System.Drawing.Size(75, 55)
        Me.btnBackupNow.TabIndex = 4
        Me.btnBackupNow.Text = "Backup Now"
        Me.btnBackupNow.UseVisualStyleBackColor = True
        '
        'btnRestoreNow
        '
        Me.btnRestoreNow.Location = New System.Drawing.Point(417, 12)
        Me.btnRestoreNow.Name = "btnRestoreNow"
        Me.btnRestoreNow.Size = New System.Drawing.Size(75, 55)
        Me.btnRestoreNow.TabIndex = 5
        Me.btnRestoreNow.Text = "Restore Now"
        Me.btnRestoreNow.UseVisualStyleBackColor = True
        '
        'btnExportTaskSettings
        '
        Me.btnExportTaskSettings.Enabled = False
        Me.btnExportTaskSettings.Location = New System.Drawing.Point(498, 12)
        Me.btnExportTaskSettings.Name = "btnExportTaskSettings"
        Me.btnExportTaskSettings.Size = New System.Drawing.Size(75, 55)
        Me.btnExportTaskSettings.TabIndex = 6
        Me.btnExportTaskSettings.Text = "Export Task Settings"
        Me.btnExportTaskSettings.UseVisualStyleBackColor = True
        '
        'btnAddBackupTask
        '
        Me.btnAddBackupTask.Location = New System.Drawing.Point(12, 12)
        Me.btnAddBackupTask.Name = "btnAddBackupTask"
        Me.btnAddBackupTask.Size = New System.Drawing.Size(75, 55)
        Me.btnAddBackupTask.TabIndex = 1
        Me.btnAddBackupTask.Text = "Add Backup Task"
        Me.btnAddBackupTask.UseVisualStyleBackColor = True
        '
        'txtProgramPath
        '
        Me.txtProgramPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtProgramPath.Location = New System.Drawing.Point(12, 431)
        Me.txtProgramPath.Name = "txtProgramPath"
        Me.txtProgramPath.ReadOnly = True
        Me.txtProgramPath.Size = New System.Drawing.Size(750, 20)
        Me.txtProgramPath.TabIndex = 8
        Me.txtProgramPath.Visible = False
        '
        'btnBackupDBSettings
        '
        Me.btnBackupDBSettings.Location = New System.Drawing.Point(579, 12)
        Me.btnBackupDBSettings.Name = "btnBackupDBSettings"
        Me.btnBackupDBSettings.Size = New System.Drawing.Size(75, 55)
        Me.btnBackupDBSettings.TabIndex = 9
        Me.btnBackupDBSettings.Text = "Firebird Database Settings"
        Me.btnBackupDBSettings.UseVisualStyleBackColor = True
        '
        'btnDeactivateBackupTask
        '
        Me.btnDeactivateBackupTask.Location = New System.Drawing.Point(174, 12)
        Me.btnDeactivateBackupTask.Name = "btnDeactivateBackupTask"
        Me.btnDeactivateBackupTask.Size = New System.Drawing.Size(75, 55)
        Me.btnDeactivateBackupTask.TabIndex = 10
        Me.btnDeactivateBackupTask.Text = "Deactivate Backup Task"
        Me.btnDeactivateBackupTask.UseVisualStyleBackColor = True
        '
        'cbxShowAll
        '
        Me.cbxShowAll.AutoSize = True
        Me.cbxShowAll.Location = New System.Drawing.Point(12, 73)
        Me.cbxShowAll.Name = "cbxShowAll"
        Me.cbxShowAll.Size = New System.Drawing.Size(99, 17)
        Me.cbxShowAll.TabIndex = 11
        Me.cbxShowAll.Text = "Show All Tasks"
        Me.cbxShowAll.UseVisualStyleBackColor = True
        '
        'fclsBackupDatabases
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 456)
        Me.Controls.Add(Me.cbxShowAll)
        Me.Controls.Add(Me.btnDeactivateBackupTask)
        Me.Controls.Add(Me.btnBackupDBSettings)
        Me.Controls.Add(Me.txtProgramPath)
        Me.Controls.Add(Me.btnAddBackupTask)
        Me.Controls.Add(Me.btnExportTaskSettings)
        Me.Controls.Add(Me.btnRestoreNow)
        Me.Controls.Add(Me.btnBackupNow)
        Me.Controls.Add(Me.btnLogs)
        Me.Controls.Add(Me.btnEditBackupTask)
        Me.Controls.Add(Me.dgvBackupTasks)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fclsBackupDatabases"
        Me.Text = "Backup Ice Reporter/Firebird Databases"
        CType(Me.dgvBackupTasks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnExit As Button
    Friend WithEvents dgvBackupTasks As DataGridView
    Friend WithEvents btnEditBackupTask As Button
    Friend WithEvents btnLogs As Button
    Friend WithEvents btnBackupNow As Button
    Friend WithEvents btnRestoreNow As Button
    Friend WithEvents btnExportTaskSettings As Button
    Friend WithEvents btnAddBackupTask As Button
    Friend WithEvents txtProgramPath As TextBox
    Friend WithEvents btnBackupDBSettings As Button
    Friend WithEvents btnDeactivateBackupTask As Button
    Friend WithEvents cbxShowAll As CheckBox
End Class
