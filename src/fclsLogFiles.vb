Imports System.IO
Imports System.IO.Directory
Imports System.IO.Path
''' <summary>
''' Lists every file in the log folder by bare name and opens the chosen one in Notepad. The folder
''' is the configured location, or CurDir()\Logs when none is set.
''' </summary>
Public Class fclsLogFiles
    Dim dc As DataColumn
    Dim dt As New DataTable
    Dim clsGlobals As New fclsGlobals

    Private Sub fclsLogFiles_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Populate the form values with those loaded from the settings file
        If clsGlobals.GetLogFileLocation <> "" Then
            txtLogFileLocation.Text = clsGlobals.GetLogFileLocation
        Else
            ' CurDir() is read at load time, and the open handlers read it again. If the current
            ' directory changes in between, the listed folder and the opened path can differ.
            txtLogFileLocation.Text = CurDir() & "\Logs"
        End If
        ' There is only one column. The open handlers read column 0 as the file name, so this must
        ' stay first.
        dc = New DataColumn("FileName")
        dt.Columns.Add(dc)
        'Populate form
        LoadLogFileView()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnOpenLog_Click(sender As Object, e As EventArgs) Handles btnOpenLog.Click
        Dim LogFile As String
        Dim rowIndex As Integer
        If dgvLogFiles.Rows.Count > 0 Then
            rowIndex = dgvLogFiles.CurrentCell.RowIndex()
            If clsGlobals.GetLogFileLocation <> "" Then
                ' The folder prefix must follow the same rule as the Load handler, or the name
                ' shown will not resolve to the listed file.
                LogFile = clsGlobals.GetLogFileLocation & "\" & dgvLogFiles.Item(0, rowIndex).Value
            Else
                LogFile = CurDir() & "\Logs\" & dgvLogFiles.Item(0, rowIndex).Value
            End If
            Process.Start("notepad.exe", LogFile)
        End If
    End Sub

    Private Sub LoadLogFileView()
        Dim row As DataRow
        ' GetFiles lists the top level of the folder only. A folder that does not exist yet, as
        ' before the first run, lists no files.
        If Directory.Exists(txtLogFileLocation.Text) Then
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(txtLogFileLocation.Text)
                row = dt.NewRow
                row.Item(0) = StripFileName(foundFile)
                dt.Rows.Add(row)
            Next
        End If
        dgvLogFiles.DataSource = dt.DefaultView
        dgvLogFiles.AutoResizeColumns()
        ' This is a text sort on file names. It gives newest first only when log names begin with
        ' a date that sorts as text.
        dgvLogFiles.Sort(dgvLogFiles.Columns(0), System.ComponentModel.ListSortDirection.Descending)
    End Sub
    ''' <summary>
    ''' Returns everything up to and including the last separator. For example, "C:\Logs\run.log"
    ''' gives "C:\Logs\".
    ''' </summary>
    Function StripPathName(ByVal strPathname As String) As String
        'gets the pathname without the filename
        Dim strReturn As String = ""
        While InStr(strPathname, "\") <> 0          'Marker for the end of the path name is \
            strReturn = strReturn & Mid(strPathname, 1, InStr(strPathname, "\"))
            strPathname = strPathname.Remove(0, InStr(strPathname, "\"))
        End While
        While InStr(strPathname, "/") <> 0      'Marker for the end of the path name is /
            strReturn = strReturn & Mid(strPathname, 1, InStr(strPathname, "/"))
            strPathname = strPathname.Remove(0, InStr(strPathname, "/"))
        End While
        Return strReturn
    End Function


    ''' <summary>
    ''' InStr is 1-based, so Remove(0, n) also drops the separator itself. For example,
    ''' "C:\Logs\run.log" gives "run.log".
    ''' </summary>
    Function StripFileName(ByVal strFilename As String) As String
        'gets the filename without the path name
        While InStr(strFilename, "\") <> 0      'Marker for the end of the path name is \
            strFilename = strFilename.Remove(0, InStr(strFilename, "\"))
        End While
        While InStr(strFilename, "/") <> 0     'Marker for the end of the path name is /
            strFilename = strFilename.Remove(0, InStr(strFilename, "/"))
        End While
        Return strFilename
    End Function

    ''' <summary>
    ''' This mirrors btnOpenLog_Click. Keep the path rules in both handlers the same.
    ''' </summary>
    Private Sub dgvLogFiles_DoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvLogFiles.DoubleClick
        Dim LogFile As String
        Dim rowIndex As Integer
        If dgvLogFiles.Rows.Count > 0 Then
            rowIndex = dgvLogFiles.CurrentCell.RowIndex()
            If clsGlobals.GetLogFileLocation <> "" Then
                LogFile = clsGlobals.GetLogFileLocation & "\" & dgvLogFiles.Item(0, rowIndex).Value
            Else
                LogFile = CurDir() & "\Logs\" & dgvLogFiles.Item(0, rowIndex).Value
            End If
            Process.Start("notepad.exe", LogFile)
        End If
    End Sub
End Class
