<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fclsBackupSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fclsBackupSettings))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnShowDSN = New System.Windows.Forms.Button()
        Me.btnSaveConnection = New System.Windows.Forms.Button()
        Me.btnTestConnections = New System.Windows.Forms.Button()
        Me.btnLocateDatabase = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDatasource = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCreateNewDatabase = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnLogFileLocation = New System.Windows.Forms.Button()
        Me.txtLogFileLocation = New System.Windows.Forms.TextBox()
        Me.btnUnitTests = New System.Windows.Forms.Button()
        Me.btnCloudStorageSettings = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbnFastest = New System.Windows.Forms.RadioButton()
        Me.rbnOptimal = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnShowDSN)
        Me.GroupBox1.Controls.Add(Me.btnSaveConnection)
        Me.GroupBox1.Controls.Add(Me.btnTestConnections)
        Me.GroupBox1.Controls.Add(Me.btnLocateDatabase)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.txtUserName)
        Me.GroupBox1.Controls.Add(Me.txtDatabaseName)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDatasource)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(511, 156)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ICE Firebird Database Settings"
        '
        'btnShowDSN
        '
        Me.btnShowDSN.Location = New System.Drawing.Point(391, 26)
        Me.btnShowDSN.Name = "btnShowDSN"
        Me.btnShowDSN.Size = New System.Drawing.Size(98, 23)
        Me.btnShowDSN.TabIndex = 11
        Me.btnShowDSN.Text = "Show DSN string"
        Me.btnShowDSN.UseVisualStyleBackColor = True
        Me.btnShowDSN.Visible = False
        '
        'btnSaveConnection
        '
        Me.btnSaveConnection.Location = New System.Drawing.Point(391, 82)
        Me.btnSaveConnection.Name = "btnSaveConnection"
        Me.btnSaveConnection.Size = New System.Drawing.Size(98, 23)
        Me.btnSaveConnection.TabIndex = 10
        Me.btnSaveConnection.Text = "Save Connection"
        Me.btnSaveConnection.UseVisualStyleBackColor = True
        '
        'btnTestConnections
        '
        Me.btnTestConnections.Location = New System.Drawing.Point(391, 110)
        Me.btnTestConnections.Name = "btnTestConnections"
        Me.btnTestConnections.Size = New System.Drawing.Size(98, 23)
        Me.btnTestConnections.TabIndex = 9
        Me.btnTestConnections.Text = "Test Connection"
        Me.btnTestConnections.UseVisualStyleBackColor = True
        Me.btnTestConnections.Visible = False
        '
        'btnLocateDatabase
        '
        Me.btnLocateDatabase.Location = New System.Drawing.Point(440, 54)
        Me.btnLocateDatabase.Name = "btnLocateDatabase"
        Me.btnLocateDatabase.Size = New System.Drawing.Size(38, 23)
        Me.btnLocateDatabase.TabIndex = 8
        Me.btnLocateDatabase.Text = "..."
        Me.btnLocateDatabase.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(133, 112)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(235, 20)
        Me.txtPassword.TabIndex = 7
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(133, 84)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(235, 20)
        Me.txtUserName.TabIndex = 6
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Location = New System.Drawing.Point(133, 56)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.txtDatabaseName.Size = New System.Drawing.Size(301, 20)
        Me.txtDatabaseName.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Password"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "User Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Database Name"
        '
        'txtDatasource
        '
        Me.txtDatasource.Location = New System.Drawing.Point(133, 28)
        Me.txtDatasource.Name = "txtDatasource"
        Me.txtDatasource.Size = New System.Drawing.Size(235, 20)
        Me.txtDatasource.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Datasource"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(452, 295)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(71, 23)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnCreateNewDatabase
        '
        Me.btnCreateNewDatabase.Location = New System.Drawing.Point(12, 295)
        Me.btnCreateNewDatabase.Name = "btnCreateNewDatabase"
        Me.btnCreateNewDatabase.Size = New System.Drawing.Size(166, 23)
        Me.btnCreateNewDatabase.TabIndex = 11
        Me.btnCreateNewDatabase.Text = "Create new Backup Database"
        Me.btnCreateNewDatabase.UseVisualStyleBackColor = True
        Me.btnCreateNewDatabase.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnLogFileLocation)
        Me.GroupBox2.Controls.Add(Me.txtLogFileLocation)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 174)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(511, 54)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Log File Location (if blank, logs are saved under the same directory where the pro" &
    "gram is executed)"
        '
        'btnLogFileLocation
        '
        Me.btnLogFileLocation.Location = New System.Drawing.Point(467, 17)
        Me.btnLogFileLocation.Name = "btnLogFileLocation"
        Me.btnLogFileLocation.Size = New System.Drawing.Size(38, 23)
        Me.btnLogFileLocation.TabIndex = 11
        Me.btnLogFileLocation.Text = "..."
        Me.btnLogFileLocation.UseVisualStyleBackColor = True
        '
        'txtLogFileLocation
        '
        Me.txtLogFileLocation.Location = New System.Drawing.Point(6, 19)
        Me.txtLogFileLocation.Name = "txtLogFileLocation"
        Me.txtLogFileLocation.Size = New System.Drawing.Size(455, 20)
        Me.txtLogFileLocation.TabIndex = 11
        '
        'btnUnitTests
        '
        Me.btnUnitTests.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnUnitTests.Location = New System.Drawing.Point(356, 295)
        Me.btnUnitTests.Name = "btnUnitTests"
        Me.btnUnitTests.Size = New System.Drawing.Size(90, 23)
        Me.btnUnitTests.TabIndex = 14
        Me.btnUnitTests.Text = "Unit Tests"
        Me.btnUnitTests.UseVisualStyleBackColor = True
        '
        'btnCloudStorageSettings
        '
        Me.btnCloudStorageSettings.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCloudStorageSettings.Location = New System.Drawing.Point(184, 295)
        Me.btnCloudStorageSettings.Name = "btnCloudStorageSettings"
        Me.btnCloudStorageSettings.Size = New System.Drawing.Size(139, 23)
        Me.btnCloudStorageSettings.TabIndex = 15
        Me.btnCloudStorageSettings.Text = "Cloud Storage Settings"
        Me.btnCloudStorageSettings.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbnFastest)
        Me.GroupBox3.Controls.Add(Me.rbnOptimal)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 234)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(511, 49)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Compression Option"
        '
        'rbnFastest
        '
        Me.rbnFastest.AutoSize = True
        Me.rbnFastest.Location = New System.Drawing.Point(271, 19)
        Me.rbnFastest.Name = "rbnFastest"
        Me.rbnFastest.Size = New System.Drawing.Size(193, 17)
        Me.rbnFastest.TabIndex = 1
        Me.rbnFastest.Text = "Fastest (faster time, file not as small)"
        Me.rbnFastest.UseVisualStyleBackColor = True
        '
        'rbnOptimal
        '
        Me.rbnOptimal.AutoSize = True
        Me.rbnOptimal.Location = New System.Drawing.Point(24, 19)
        Me.rbnOptimal.Name = "rbnOptimal"
        Me.rbnOptimal.Size = New System.Drawing.Size(181, 17)
        Me.rbnOptimal.TabIndex = 0
        Me.rbnOptimal.Text = "Optimal (takes longer, smaller file)"
        Me.rbnOptimal.UseVisualStyleBackColor = True
        '
        'fclsBackupSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(535, 330)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnCloudStorageSettings)
        Me.Controls.Add(Me.btnUnitTests)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnCreateNewDatabase)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fclsBackupSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ice Reporter Firebird BackupSettings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btnLocateDatabase As Button
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents txtDatabaseName As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtDatasource As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnTestConnections As Button
    Friend WithEvents btnSaveConnection As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents btnCreateNewDatabase As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txtLogFileLocation As TextBox
    Friend WithEvents btnLogFileLocation As Button
    Friend WithEvents btnShowDSN As Button
    Friend WithEvents btnUnitTests As Button
    Friend WithEvents btnCloudStorageSettings As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents rbnFastest As RadioButton
    Friend WithEvents rbnOptimal As RadioButton
End Class
