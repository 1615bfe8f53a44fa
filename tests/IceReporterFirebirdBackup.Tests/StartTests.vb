Imports Microsoft.Win32

Public Class StartTests
    <Fact>
    Public Sub FreshInstallOpensMainFormWithTaskColumns()
        ' Deleting the program's registry key gives a start with no saved logon; the main form
        ' reports that in a box and still builds its empty grid.
        Registry.CurrentUser.DeleteSubKeyTree(New fclsGlobals().strProgramRegKey, False)
        Using w As New ModalWatcher, f As New fclsBackupDatabases
            f.Show()
            ModalWatcher.Pump()
            Assert.Contains(w.Messages, Function(m) m.StartsWith("Logon details are missing|"))
            Assert.Equal(0, f.dgvBackupTasks.Rows.Count)
            Assert.Equal("Task Name", f.dgvBackupTasks.Columns("TASKNAME").HeaderText)
            ' The password column is part of the grid but kept hidden.
            Assert.False(f.dgvBackupTasks.Columns("FBPASSWORD").Visible)
        End Using
    End Sub
End Class
