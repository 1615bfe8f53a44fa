Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' The task database that tests/run makes from the shipped schema, and the stored settings that
''' point the program at it.
''' </summary>
Public Module TestDb
    Public ReadOnly Work As String = Environment.GetEnvironmentVariable("IRFB_WORK")
    Public ReadOnly DbFile As String = Environment.GetEnvironmentVariable("IRFB_DB")
    Public ReadOnly DbPassword As String = Environment.GetEnvironmentVariable("IRFB_PASSWORD")
    Private ReadOnly Flags As String() = {"USENONTRANSPORTABLE", "NOGARBAGECOLLECTION", "IGNORECHECKSUM",
        "IGNORELIMBO", "METADATAONLY", "SUPPRESSTRIGGERS", "CONVERTEXTERNAL", "UNCOMPRESSEDBACKUP",
        "YN_ZIPCOPY", "SAVETOCLOUDSTORAGE", "NORESTOREALLOWED", "CREATEDATABASE", "REPLACEDATABASE",
        "DEACTIVATEINDEXES", "NOSHADOWS", "NOCONSTRAINTS", "USEALLSPACE", "INDIVIDUALCOMMIT"}

    Public Sub UseTaskDatabase()
        Dim g As New fclsGlobals
        g.SaveDBSource("localhost")
        g.SaveDBName(DbFile)
        g.SaveDBUserName("SYSDBA")
        g.SaveDBPassword(DbPassword)
    End Sub

    Public Function Unique(prefix As String) As String
        Return prefix & "_" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    Public Function Query(connect As String, sql As String, ParamArray values() As Object) As DataTable
        Using cn As New FbConnection(connect), cmd As New FbCommand(sql, cn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim dt As New DataTable
            cn.Open()
            Using da As New FbDataAdapter(cmd)
                da.Fill(dt)
            End Using
            Return dt
        End Using
    End Function

    Public Function Tasks(sql As String, ParamArray values() As Object) As DataTable
        Return Query(New fclsGlobals().LoadDSNLogOnDetails(), sql, values)
    End Function

    ''' <summary>
    ''' Adds an active task on the test database file with every flag 'N'; settings are
    ''' "COLUMN=value" pairs laid over that. Returns its BACKUPID.
    ''' </summary>
    Public Function AddTask(name As String, ParamArray settings() As String) As Integer
        Dim cols As New Dictionary(Of String, Object) From {{"TASKNAME", name}, {"DATABASENAME", DbFile},
            {"USERNAME", "SYSDBA"}, {"FBPASSWORD", DbPassword}, {"BACKUPLOCATION", Work & "/"},
            {"BACKUPFILENAME", name & ".fbk"}, {"RESTORELOCATION", Work & "/"}, {"RESTOREFILENAME", "R_" & name & ".fdb"}}
        For Each f In Flags
            cols(f) = "N"
        Next
        For Each s In settings
            cols(s.Split("="c)(0)) = s.Split("="c)(1)
        Next
        Dim names = cols.Keys.ToList()
        Dim sql = "INSERT INTO FIREBIRDBACKUPS (" & String.Join(",", names) & ") VALUES (" &
            String.Join(",", names.Select(Function(n, i) "@p" & i)) & ") RETURNING BACKUPID"
        Return CInt(Tasks(sql, names.Select(Function(n) cols(n)).ToArray()).Rows(0)(0))
    End Function

    ''' <summary>
    ''' Opens the main window and forgets the boxes its Load showed: in the test runner, the
    ''' command line it reads is the runner's own.
    ''' </summary>
    Public Function ShowMain(w As ModalWatcher) As fclsBackupDatabases
        Dim f As New fclsBackupDatabases
        f.Show()
        ModalWatcher.Pump()
        w.Messages.Clear()
        Return f
    End Function

    ''' <summary>
    ''' Clicks Backup Now or Restore Now on the named task and returns what the run window showed.
    ''' The boxes shown go to messages when given; otherwise there must be none.
    ''' </summary>
    Public Function RunFromWindow(name As String, restore As Boolean, Optional messages As List(Of String) = Nothing) As String
        Dim shown As String = ""
        Dim until = Now.AddSeconds(120)
        Using w As New ModalWatcher, f As fclsBackupDatabases = ShowMain(w)
            w.OnDialog(Of fclsBackupRestoreDatabase)(
                Sub(d)
                    shown = d.txtLog.Text
                    d.btnClose.PerformClick()
                End Sub, Function(d) d.txtLog.Text.Contains("job completed..") OrElse Now > until)
            SelectTask(f, name)
            If restore Then f.btnRestoreNow.PerformClick() Else f.btnBackupNow.PerformClick()
            If messages Is Nothing Then Assert.Empty(w.Messages) Else messages.AddRange(w.Messages)
        End Using
        Return shown
    End Function

    ''' <summary>Makes the current cell of the main grid the row of the named task.</summary>
    Public Function SelectTask(f As fclsBackupDatabases, name As String) As Integer
        For Each r As DataGridViewRow In f.dgvBackupTasks.Rows
            If CStr(r.Cells("TASKNAME").Value) = name Then
                f.dgvBackupTasks.CurrentCell = f.dgvBackupTasks(1, r.Index)
                Return r.Index
            End If
        Next
        Return -1
    End Function

    Public Function GridNames(f As fclsBackupDatabases) As List(Of String)
        Return f.dgvBackupTasks.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("TASKNAME").Value)).ToList()
    End Function
End Module
