<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fclsLogFiles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsLogFiles))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLogFileLocation = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnOpenLog = New System.Windows.Forms.Button()
        Me.dgvLogFiles = New System.Windows.Forms.DataGridView()
        CType(Me.dgvLogFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Log File Location"
        '
        'txtLogFileLocation
        '
        Me.txtLogFileLocation.Location = New System.Drawing.Point(12, 43)
        Me.txtLogFileLocation.Name = "txtLogFileLocation"
        Me.txtLogFileLocation.ReadOnly = True
        Me.txtLogFileLocation.Size = New System.Drawing.Size(675, 20)
        Me.txtLogFileLocation.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(612, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOpenLog
        '
        Me.btnOpenLog.Location = New System.Drawing.Point(531, 12)
        Me.btnOpenLog.Name = "btnOpenLog"
        Me.btnOpenLog.Size = New System.Drawing.Size(75, 25)
        Me.btnOpenLog.TabIndex = 4
        Me.btnOpenLog.Text = "Open Log"
        Me.btnOpenLog.UseVisualStyleBackColor = True
        '
        'dgvLogFiles
        '
        Me.dgvLogFiles.AllowUserToAddRows = False
        Me.dgvLogFiles.AllowUserToDeleteRows = False
        Me.dgvLogFiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLogFiles.Location = New System.Drawing.Point(12, 69)
        Me.dgvLogFiles.Name = "dgvLogFiles"
        Me.dgvLogFiles.ReadOnly = True
        Me.dgvLogFiles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLogFiles.Size = New System.Drawing.Size(675, 397)
        Me.dgvLogFiles.TabIndex = 5
        '
        'fclsLogFiles
        '
        Me.AcceptButton = Me.btnOpenLog
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(699, 478)
        Me.Controls.Add(Me.dgvLogFiles)
        Me.Controls.Add(Me.btnOpenLog)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtLogFileLocation)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fclsLogFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log Files"
        CType(Me.dgvLogFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtLogFileLocation As TextBox
    Friend WithEvents btnClose As Button
    Friend WithEvents btnOpenLog As Button
    Friend WithEvents dgvLogFiles As DataGridView
End Class
