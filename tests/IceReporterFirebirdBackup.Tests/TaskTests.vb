''' <summary>
''' Drives the main task list and the add, edit and deactivate dialogs against the task database
''' that each instance's constructor selects. Tasks are inserted straight into FIREBIRDBACKUPS with
''' AddTask under Unique names, so rows left by other tests do not clash. The main window is then
''' opened through ShowMain, and a ModalWatcher answers message boxes and fills in the dialogs that
''' buttons open. Results are read back from the grid and, for added tasks, from the table.
''' </summary>
Public Class TaskTests
    Public Sub New()
        UseTaskDatabase()
    End Sub

    <Fact>
    Public Sub ListShowsActiveTasksByNameAndEnablesRunButtons()
        ' The prefixes fix the sort order, so LA_… comes before LB_… whatever random tail follows.
        Dim b = Unique("LB"), a = Unique("LA"), c = Unique("LC"), off = Unique("LD")
        AddTask(b)
        AddTask(a, "NORESTOREALLOWED=Y")
        AddTask(c, "YN_ACTIVE=N")
        AddTask(off, "YN_ACTIVE=N")
        Using w As New ModalWatcher, f As fclsBackupDatabases = ShowMain(w)
            Dim names = GridNames(f)
            ' Only relative order is checked, since other tests' tasks share the grid.
            Assert.True(names.IndexOf(a) < names.IndexOf(b) AndAlso names.IndexOf(a) >= 0)
            Assert.DoesNotContain(c, names)
            SelectTask(f, a)
            Assert.True(f.btnBackupNow.Enabled)
            ' Task a has NORESTOREALLOWED=Y, so only Backup Now is enabled for it.
            Assert.False(f.btnRestoreNow.Enabled)
            SelectTask(f, b)
            Assert.True(f.btnBackupNow.Enabled AndAlso f.btnRestoreNow.Enabled)

            ' Show All also lists inactive tasks, and both run buttons stay disabled on them.
            f.cbxShowAll.Checked = True
            Assert.Contains(c, GridNames(f))
            SelectTask(f, c)
            Assert.False(f.btnBackupNow.Enabled OrElse f.btnRestoreNow.Enabled)
            ' Selecting and filtering must not raise any box.
            Assert.Empty(w.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AddTaskRefusesBlankNameThenSavesTheTask()
        Dim name = Unique("ADD")
        Using w As New ModalWatcher, f As fclsBackupDatabases = ShowMain(w)
            w.OnDialog(Of fclsEditBackupTask)(
                Sub(d)
                    ' Saving with every field still empty must give the blank-name box.
                    d.btnSaveBackupTask.PerformClick()
                    d.txtTaskName.Text = name
                    d.txtDatabase.Text = DbFile
                    d.txtUserName.Text = "SYSDBA"
                    d.txtPassword.Text = DbPassword
                    d.txtBackupLocation.Text = Work & "/"
                    d.txtBackupFilename.Text = name & ".fbk"
                    d.cbxCreateZipCopy.Checked = True
                    Try
                        ' The action runs for both Add clicks, so the second save reuses a name
                        ' that now exists and shows a save error.
                        d.btnSaveBackupTask.PerformClick()
                    Finally
                        ' A second task of the same name is refused and its dialog stays open.
                        If d.DialogResult <> DialogResult.OK Then d.Close()
                    End Try
                End Sub)
            f.btnAddBackupTask.PerformClick()
            f.btnAddBackupTask.PerformClick()
            Dim blank = "Missing task name|Task name cannot be blank.  Please enter a task name."
            ' The body is kept only for the blank-name boxes; the save error is matched by its
            ' title.
            Assert.Equal({blank, blank, "Error saving backup task"}, w.Messages.Select(Function(m) If(m = blank, m, m.Split("|"c)(0))))
            Assert.Contains(name, GridNames(f))
        End Using
        Dim row = Tasks("SELECT * FROM FIREBIRDBACKUPS WHERE TASKNAME=@p0", name).Rows(0)
        ' Besides the ticked zip copy, the row is stored active, with USENONTRANSPORTABLE N and
        ' NORESTOREALLOWED Y, without those boxes being touched.
        Assert.Equal({"Y", "Y", "N", "Y"}, {row("YN_ACTIVE"), row("YN_ZIPCOPY"), row("USENONTRANSPORTABLE"), row("NORESTOREALLOWED")})
    End Sub

    <Fact>
    Public Sub EditTaskShowsStoredValuesAndSavesChange()
        Dim name = Unique("EDIT")
        Dim id = AddTask(name, "IGNORELIMBO=Y", "REPLACEDATABASE=Y")
        Dim shown As New List(Of Object)
        Using w As New ModalWatcher, f As fclsBackupDatabases = ShowMain(w)
            w.OnDialog(Of fclsEditBackupTask)(
                Sub(d)
                    ' The snapshot is taken before anything changes, so it shows what the dialog
                    ' loaded from the row written by AddTask.
                    shown.AddRange({d.Text, d.txtTaskName.Text, d.txtBackupFilename.Text, d.cbxIgnoreLimbo.Checked,
                                    d.cbxReplaceDB.Checked, d.cbxNoRestoreAllowed.Checked, d.cbxNoGarbage.Checked})
                    d.txtBackupFilename.Text = "CHANGED.FBK"
                    d.btnSaveBackupTask.PerformClick()
                End Sub)
            SelectTask(f, name)
            f.btnEditBackupTask.PerformClick()
            ' The row is looked up again, and its index is used to read the saved file name from
            ' the grid.
            Dim i = SelectTask(f, name)
            Assert.Equal("CHANGED.FBK", f.dgvBackupTasks("BACKUPFILENAME", i).Value)
        End Using
        ' The title carries the BACKUPID that AddTask returned; IGNORELIMBO and REPLACEDATABASE
        ' show ticked, and the other two show unticked because AddTask stored them as N.
        Assert.Equal(New Object() {"Edit Backup/Restore Task (Task ID: " & id & ")", name, name & ".fbk", True, True, False, False}, shown.ToArray())
    End Sub

    <Fact>
    Public Sub DeactivateTaskLeavesActiveListOnlyAfterConfirming()
        Dim name = Unique("DEACT")
        AddTask(name)
        Using w As New ModalWatcher, f As fclsBackupDatabases = ShowMain(w)
            SelectTask(f, name)
            ' Answering No to the confirmation must leave the task listed and active.
            w.MessageAnswer = DialogResult.No
            f.btnDeactivateBackupTask.PerformClick()
            Assert.Contains(name, GridNames(f))
            SelectTask(f, name)
            w.MessageAnswer = DialogResult.Yes
            f.btnDeactivateBackupTask.PerformClick()
            Assert.DoesNotContain(name, GridNames(f))
            f.cbxShowAll.Checked = True
            ' With Show All, the deactivated task is still in the table, now marked N.
            Assert.Equal("N", f.dgvBackupTasks("YN_ACTIVE", SelectTask(f, name)).Value)
        End Using
    End Sub
End Class
