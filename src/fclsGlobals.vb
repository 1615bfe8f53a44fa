' Keeps the program's settings as named values under one key in the current user's registry hive,
' and adds helpers for Firebird queries, file exports and date arithmetic. LoadDSNLogOnDetails
' reads the database name, user, password and data source through the Get methods and builds a
' connection string. ReturnDSNShutdown, GetTaskIDFromTaskName and TaskRestoreAllowed pass that
' string to FetchDataSet or FetchDataTable, each of which opens and closes its own connection. The
' password and cloud account key are encrypted on save and decrypted on read, both with the same
' resource passphrase, so each Get/Save pair must keep using it. FBConnectStr and strSQL are the
' only instance state, and each call overwrites them.
Imports FirebirdSql.Data.FirebirdClient
Imports System.Data.DataSet
Imports System.Windows.Forms
Imports System.String
Imports System.IO
Imports System.Reflection.Assembly
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Data.Common
Imports System.Collections.Generic
Public Class fclsGlobals
    Public strODBCRegKey32 As String = "SOFTWARE\\ODBC\\ODBC.INI"
    ''' <summary>
    ''' Subkey path under HKEY_CURRENT_USER that every settings getter opens read-only and every
    ''' setter opens or creates with CreateSubKey.
    ''' </summary>
    Public strProgramRegKey As String = "SOFTWARE\\IRFIREBIRDBACKUP"
    ''' <summary>
    ''' Last connection string built by LoadDSNLogOnDetails; it is empty when any of the four logon
    ''' values was missing.
    ''' </summary>
    Private FBConnectStr As String
    ''' <summary>
    ''' Query text set by ReturnDSNShutdown; GetTaskIDFromTaskName and TaskRestoreAllowed declare a
    ''' local of the same name that hides this field.
    ''' </summary>
    Private strSQL As String

    ''' <summary>
    ''' Each getter is wrapped so an exception becomes a default instead of stopping startup. The
    ''' user, database and password fall back to empty and the data source to LOCALHOST. The
    ''' registry is read again on every call, so values saved in between take effect at once.
    ''' </summary>
    Public Function LoadDSNLogOnDetails() As String
        Dim strDefaultDatabase As String
        Dim strDefaultUser As String
        Dim strDefaultPassword As String
        Dim strDefaultDataSource As String

        'Open the database start parameters key under Programs if one is set.  Otherwise initialise the database start parameters
        Try
            strDefaultUser = GetDBUserName()
        Catch excpt As Exception
            strDefaultUser = ""
        End Try
        Try
            strDefaultDatabase = GetDBName()
        Catch excpt As Exception
            strDefaultDatabase = ""
        End Try
        Try
            strDefaultPassword = GetDBPassword()
        Catch excpt As Exception
            strDefaultPassword = ""
        End Try
        Try
            strDefaultDataSource = GetDBSource()
        Catch excpt As Exception
            strDefaultDataSource = "LOCALHOST"
        End Try

        'Once statup parameters set, end this subroutine and program starts
        If strDefaultDatabase = "" Or strDefaultUser = "" Or strDefaultPassword = "" Or strDefaultDataSource = "" Then
            FBConnectStr = ""
        Else
            ' Dialect=3 selects Firebird SQL dialect 3. The builder quotes values that hold ; or =.
            FBConnectStr = (New FbConnectionStringBuilder With {.Database = strDefaultDatabase, .UserID = strDefaultUser, .Password = strDefaultPassword, .DataSource = strDefaultDataSource, .Dialect = 3}).ToString()
        End If

        Return FBConnectStr
    End Function

    ''' <summary>
    ''' Returns "" when the program key does not exist. A stored value is decrypted only when it
    ''' looks like encrypted text; otherwise it is returned as stored.
    ''' </summary>
    Public Function GetDBPassword() As String
        Dim regProgramKey As RegistryKey
        Dim strEncryptedPWD As String
        Dim strDecryptedPWD As String

        Try

            regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
            Dim EnDecrypter As New fclsEncryptionDecryption(My.Resources.EncryptionPassword)
            If regProgramKey IsNot Nothing Then
                strEncryptedPWD = regProgramKey.GetValue("Password")
                'Only convert if multiple of 4
                If Len(strEncryptedPWD) Mod 4 = 0 Then
                    strDecryptedPWD = EnDecrypter.DecryptData(strEncryptedPWD)
                Else
                    strDecryptedPWD = strEncryptedPWD
                End If

                Return strDecryptedPWD
            Else
                Return ""
            End If
        Catch ex As System.Security.Cryptography.CryptographicException
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' CreateSubKey opens the key if it exists and creates it if not. The encrypted text is stored
    ''' so that GetDBPassword, using the same passphrase, can reverse it.
    ''' </summary>
    Public Sub SaveDBPassword(ByVal strPWD As String)
        Dim regProgramKey As RegistryKey
        Dim strEncryptedPWD As String

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        Dim EnDecrypter As New fclsEncryptionDecryption(My.Resources.EncryptionPassword)
        strEncryptedPWD = EnDecrypter.EncryptData(strPWD)
        regProgramKey.SetValue("Password", strEncryptedPWD)

    End Sub

    ''' <summary>
    ''' OpenSubKey returns Nothing when the key is absent, so GetValue throws and the Catch returns
    ''' "". A key that exists without a DBUser value returns Nothing rather than "".
    ''' </summary>
    Public Function GetDBUserName() As String
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
        Try
            Return regProgramKey.GetValue("DBUser")
        Catch excpt As Exception
            Return ""
        End Try
    End Function

    Public Sub SaveDBUserName(ByVal strUser As String)
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        regProgramKey.SetValue("DBUser", strUser)
    End Sub

    ''' <summary>
    ''' Same pattern as GetDBUserName, reading the DBName value.
    ''' </summary>
    Public Function GetDBName() As String
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
        Try
            Return regProgramKey.GetValue("DBName")
        Catch excpt As Exception
            Return ""
        End Try
    End Function

    Public Sub SaveDBName(ByVal strName As String)
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        regProgramKey.SetValue("DBName", strName)
    End Sub

    ''' <summary>
    ''' Same pattern as GetDBUserName: an absent key yields "" from the Catch here, and an absent
    ''' value yields Nothing.
    ''' </summary>
    Public Function GetDBSource() As String
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
        Try
            ' Reads the value under the same name that SaveDBSource writes. Mono's registry names
            ' are case-sensitive.
            Return regProgramKey.GetValue("DataSource")
        Catch excpt As Exception
            Return ""
        End Try
    End Function

    Public Sub SaveDBSource(ByVal strSource As String)
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        regProgramKey.SetValue("DataSource", strSource)
    End Sub

    ''' <summary>
    ''' Read with the same pattern as the other plain settings. An absent key gives "", so callers
    ''' must handle an unset log location.
    ''' </summary>
    Public Function GetLogFileLocation() As String
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
        Try
            Return regProgramKey.GetValue("LogFileLocation")
        Catch excpt As Exception
            Return ""
        End Try
    End Function

    Public Sub SaveLogFileLocation(ByVal strSource As String)
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        regProgramKey.SetValue("LogFileLocation", strSource)
    End Sub

    ''' <summary>
    ''' Plain (unencrypted) cloud storage account name, read with the same absent-key pattern.
    ''' </summary>
    Public Function GetCloudStorageAccountName() As String
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
        Try
            Return regProgramKey.GetValue("CloudStorageAccountName")
        Catch excpt As Exception
            Return ""
        End Try
    End Function

    Public Sub SaveCloudStorageAccountName(ByVal strName As String)
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        regProgramKey.SetValue("CloudStorageAccountName", strName)
    End Sub

    ''' <summary>
    ''' Unlike GetDBPassword, the key is opened outside the Try and only CryptographicException is
    ''' caught. If the program key is absent, the NullReferenceException from GetValue propagates to
    ''' the caller instead of giving "".
    ''' </summary>
    Public Function GetCloudStorageAccountKey() As String
        Dim regProgramKey As RegistryKey
        Dim strEncryptedPWD As String
        Dim strDecryptedPWD As String
        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
        Dim EnDecrypter As New fclsEncryptionDecryption(My.Resources.EncryptionPassword)

        Try

            strEncryptedPWD = regProgramKey.GetValue("CloudStorageAccountKey")
            'Only convert if multiple of 4 and not equal to ""
            If Len(strEncryptedPWD) Mod 4 = 0 And strEncryptedPWD <> "" Then
                strDecryptedPWD = EnDecrypter.DecryptData(strEncryptedPWD)
            Else
                strDecryptedPWD = strEncryptedPWD
            End If

            Return strDecryptedPWD

        Catch ex As CryptographicException
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Encrypts with the same resource passphrase that GetCloudStorageAccountKey uses to decrypt.
    ''' </summary>
    Public Sub SaveCloudStorageAccountKey(ByVal strPWD As String)
        Dim regProgramKey As RegistryKey
        Dim strEncryptedPWD As String

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        Dim EnDecrypter As New fclsEncryptionDecryption(My.Resources.EncryptionPassword)
        strEncryptedPWD = EnDecrypter.EncryptData(strPWD)
        regProgramKey.SetValue("CloudStorageAccountKey", strEncryptedPWD)

    End Sub

    Public Function GetCloudStorageContainerName() As String
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
        Try
            Return regProgramKey.GetValue("CloudStorageContainerName")
        Catch excpt As Exception
            Return ""
        End Try
    End Function

    Public Sub SaveCloudStorageContainerName(ByVal strName As String)
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        regProgramKey.SetValue("CloudStorageContainerName", strName)
    End Sub

    ''' <summary>
    ''' Returns 0 when Firebird's MON$DATABASE reports shutdown mode 0 (online). Returns 2 when the
    ''' query ran but gave no single non-null row, or the mode was not 0. Returns 1 when logon
    ''' details are missing, the query threw, or no dataset came back.
    ''' </summary>
    Public Function ReturnDSNShutdown() As Integer
        Dim myShutdownDataSet As DataSet
        Dim myShutdownDataTable As DataTable
        Dim intShutdownResult As Integer
        Dim myDataRow As DataRow

        strSQL = "SELECT MON$SHUTDOWN_MODE FROM MON$DATABASE"
        ' An empty connection string means the registry lacks logon details, so no connection is
        ' attempted. The details are loaded a second time for the actual query.
        If LoadDSNLogOnDetails() = "" Then Return 1
        Try
            ' FetchDataSet handles FbException itself by showing a message and returning Nothing,
            ' so only other exceptions reach this Catch.
            myShutdownDataSet = FetchDataSet(strSQL, LoadDSNLogOnDetails(), "Shutdown")
        Catch excpt As Exception
            Return 1
        End Try

        If myShutdownDataSet IsNot Nothing Then
            intShutdownResult = 2
            myShutdownDataTable = myShutdownDataSet.Tables("Shutdown")
            If myShutdownDataTable.Rows.Count = 1 Then
                myDataRow = myShutdownDataTable.Rows(0)
                If Not myDataRow.IsNull("MON$SHUTDOWN_MODE") Then
                    ' The column value is an Object and is compared with 0 through late binding.
                    If myDataRow.Item("MON$SHUTDOWN_MODE") = 0 Then
                        intShutdownResult = 0
                    End If
                End If
            End If
            myShutdownDataTable = Nothing
            Return intShutdownResult
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Each call opens a new connection from strDSN, fills a new DataSet with one table named
    ''' strTable, and closes the connection. Any empty argument returns Nothing without connecting.
    ''' A Firebird error shows a message box and returns Nothing, so callers must test for Nothing.
    ''' </summary>
    Public Function FetchDataSet(ByVal strSQL As String, _
                                 ByVal strDSN As String, ByVal strTable As String) As DataSet

        Dim myFBConnection As FbConnection
        Dim myFBDataAdapter As FbDataAdapter
        Dim myFBCommand As FbCommand
        Dim myDataSet As DataSet

        'Do some basic validation before we try and do anything
        If strSQL <> "" And strDSN <> "" And strTable <> "" Then
            ' The wait cursor is reset to the default on the success, Firebird-error and
            ' empty-argument paths alike.
            Cursor.Current = Cursors.WaitCursor

            Try
                myFBConnection = New FbConnection(strDSN)
                myFBConnection.Open()
                myFBDataAdapter = New FbDataAdapter
                myFBCommand = New FbCommand(strSQL, myFBConnection)
                myDataSet = New DataSet
                myFBDataAdapter.SelectCommand = myFBCommand
                myFBDataAdapter.Fill(myDataSet, strTable)
                myFBDataAdapter.Dispose()
                myFBConnection.Close()
                Cursor.Current = Cursors.Default
                Return myDataSet
            Catch fbexcpt As FbException
                myFBConnection.Close()
                Cursor.Current = Cursors.Default
                MsgBox("Error in loading dataset name " & strTable & ".  Exception: " & fbexcpt.ErrorCode & " = " _
                       & fbexcpt.Message, MsgBoxStyle.Information, "Error loading dataset")
                Return Nothing
            End Try
        Else
            Cursor.Current = Cursors.Default
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Same steps as FetchDataSet, but it returns only the filled table, looked up by the name it
    ''' was filled under.
    ''' </summary>
    Public Function FetchDataTable(ByVal strSQL As String, _
                                 ByVal strDSN As String, ByVal strTable As String) As DataTable

        Dim myFBConnection As FbConnection
        Dim myFBDataAdapter As FbDataAdapter
        Dim myFBCommand As FbCommand
        Dim myDataSet As DataSet

        'Do some basic validation before we try and do anything
        If strSQL <> "" And strDSN <> "" And strTable <> "" Then
            Cursor.Current = Cursors.WaitCursor

            Try
                myFBConnection = New FbConnection(strDSN)
                myFBConnection.Open()
                myFBDataAdapter = New FbDataAdapter
                myFBCommand = New FbCommand(strSQL, myFBConnection)
                myDataSet = New DataSet
                myFBDataAdapter.SelectCommand = myFBCommand
                myFBDataAdapter.Fill(myDataSet, strTable)
                myFBDataAdapter.Dispose()
                myFBConnection.Close()
                Cursor.Current = Cursors.Default
                Return myDataSet.Tables(strTable)
            Catch fbexcpt As FbException
                myFBConnection.Close()
                Cursor.Current = Cursors.Default
                MsgBox("Error in loading datatable name " & strTable & ".  Exception: " & fbexcpt.ErrorCode & " = " _
                       & fbexcpt.Message, MsgBoxStyle.Information, "Error loading datatable")
                Return Nothing
            End Try
        Else
            Cursor.Current = Cursors.Default
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Asks for a target file and writes a header line of column names followed by one line per
    ''' row. Every field, the last included, is followed by a tab: columns A and B with a row 1, x
    ''' give "A&lt;tab&gt;B&lt;tab&gt;" and "1&lt;tab&gt;x&lt;tab&gt;". Returns True only after both
    ''' writers close; a cancelled dialog or any exception returns False.
    ''' </summary>
    Public Function ExportTableData(ByVal IceTable As DataTable, ByVal strDatatype As String) As Boolean
        Dim SaveFile As New SaveFileDialog
        Dim intCurrentArrayVariable As Integer

        SaveFile.Title = "Select location to export data"
        SaveFile.FileName = strDatatype & ".txt"
        SaveFile.Filter = "Tab-delimited|*.txt"
        SaveFile.FilterIndex = 1

        If SaveFile.ShowDialog() = DialogResult.OK Then
            'Try and open file

            Try
                ' FileMode.Create overwrites an existing file of the chosen name.
                Dim fs As New FileStream(SaveFile.FileName, FileMode.Create, FileAccess.Write)
                Dim IceStreamWriter As New StreamWriter(fs)
                For intCurrentArrayVariable = 0 To IceTable.Columns.Count - 1
                    IceStreamWriter.Write(IceTable.Columns(intCurrentArrayVariable).ToString & vbTab)
                Next
                IceStreamWriter.Write(vbNewLine)
                For Each IceRow As DataRow In IceTable.Rows
                    Dim IceRowValues As Object() = IceRow.ItemArray
                    For intCurrentArrayVariable = 0 To UBound(IceRowValues)
                        ' ToString on a DBNull value gives "", so null fields become empty cells.
                        IceStreamWriter.Write(IceRowValues(intCurrentArrayVariable).ToString & vbTab)
                    Next
                    IceStreamWriter.Write(vbNewLine)
                Next
                IceStreamWriter.Close()
                fs.Close()
                'Return true if successful
                Return True
            Catch exp As Exception
                'Return false if not successful
                Return False
            End Try
        Else
            'Return false if the file is not selected
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the file version from the executing assembly's version resource on disk; this can
    ''' differ from the assembly version that GetPublishVersion reads.
    ''' </summary>
    Public Function GetAssemblyVersion() As String
        Return FileVersionInfo.GetVersionInfo(GetExecutingAssembly.Location).FileVersion
    End Function

    Public Function GetPublishVersion() As String
        Dim publishVer As System.Version = GetExecutingAssembly.GetName.Version

        GetPublishVersion = publishVer.Major & "." & publishVer.Minor & "." & publishVer.Build & "." & publishVer.Revision
    End Function

    Public Function GetAssemblyCopyright() As String
        Return FileVersionInfo.GetVersionInfo(GetExecutingAssembly.Location).LegalCopyright
    End Function

    Public Function GetAssemblyCompanyName() As String
        Return FileVersionInfo.GetVersionInfo(GetExecutingAssembly.Location).CompanyName
    End Function

    ''' <summary>
    ''' Returns "" when the program key is absent and Nothing when the key exists without a Version
    ''' value.
    ''' </summary>
    Public Function GetRegistryVersion() As String
        Dim regProgramKey As RegistryKey, StrVersion As String

        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
        Try
            StrVersion = regProgramKey.GetValue("Version")
        Catch excpt As Exception
            StrVersion = ""
        End Try
        Return StrVersion
    End Function

    ''' <summary>
    ''' Stores the current file version, so a later GetRegistryVersion returns the same text as
    ''' GetAssemblyVersion.
    ''' </summary>
    Public Sub SetRegistryVersion()
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        regProgramKey.SetValue("Version", GetAssemblyVersion())
    End Sub

    ''' <summary>
    ''' Opens the key writable, which DeleteValue needs. Each delete has its own Try, so a failure
    ''' on the first does not skip the second; an absent key makes both throw, and both are ignored.
    ''' </summary>
    Public Sub DeleteRegistryEntries()
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey, True)
        Try
            regProgramKey.DeleteValue("Version")
        Catch excpt As Exception
        End Try
        Try
            regProgramKey.DeleteValue("DefaultDataSource")
        Catch excpt As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The compression level is kept as text; "" is returned when the program key is absent.
    ''' </summary>
    Public Function GetCompressionLevel() As String
        Dim regProgramKey As RegistryKey, StrCompressionLevel As String

        regProgramKey = Registry.CurrentUser.OpenSubKey(strProgramRegKey)
        Try
            StrCompressionLevel = regProgramKey.GetValue("CompressionLevel")
        Catch excpt As Exception
            StrCompressionLevel = ""
        End Try
        Return StrCompressionLevel
    End Function

    Public Sub SetCompressionLevel(ByVal strCompressionLevel As String)
        Dim regProgramKey As RegistryKey

        regProgramKey = Registry.CurrentUser.CreateSubKey(strProgramRegKey)
        regProgramKey.SetValue("CompressionLevel", strCompressionLevel)
    End Sub

    ''' <summary>
    ''' Mid is 1-based, so index i reads character i + 1. For example "a.b.c" with '.' gives 2, and
    ''' an empty input skips the loop and gives 0.
    ''' </summary>
    Public Function CountChars(ByVal strinput As String, ByVal strchar As Char) As Integer
        Dim myLoopCount, myCharCount As Integer

        myCharCount = 0
        For myLoopCount = 0 To Len(strinput) - 1
            If Mid(strinput, myLoopCount + 1, 1) = strchar Then
                myCharCount = myCharCount + 1
            End If
        Next
        Return myCharCount
    End Function

    ''' <summary>
    ''' Moves everything up to and including each separator into the result, so the directory part
    ''' keeps its trailing separator. "C:\db\x.fdb" gives "C:\db\", and a name with no separator
    ''' gives "". Backslashes are consumed first; a forward slash is used only once no backslash
    ''' remains.
    ''' </summary>
    Public Function StripPathName(ByVal strPathname As String) As String
        Dim strName As String


        strName = ""
        While InStr(strPathname, "\") <> 0 Or InStr(strPathname, "/") <> 0
            If InStr(strPathname, "\") = 0 Then
                'Try to strip route out by searching for a forward slash
                strName = strName & Mid(strPathname, 1, InStr(strPathname, "/"))
                strPathname = strPathname.Remove(0, InStr(strPathname, "/"))
            Else
                strName = strName & Mid(strPathname, 1, InStr(strPathname, "\"))
                strPathname = strPathname.Remove(0, InStr(strPathname, "\"))
            End If
        End While

        Return strName
    End Function

    ''' <summary>
    ''' Deletes everything through each separator until none remain, leaving the final name:
    ''' "C:\db\x.fdb" gives "x.fdb". InStr's 1-based position equals the number of characters to
    ''' remove.
    ''' </summary>
    Public Function StripFileName(ByVal strFilename As String) As String

        Do While InStr(strFilename, "\") <> 0 Or InStr(strFilename, "/") <> 0
            If InStr(strFilename, "\") = 0 Then
                strFilename = strFilename.Remove(0, InStr(strFilename, "/"))
            Else
                strFilename = strFilename.Remove(0, InStr(strFilename, "\"))
            End If
        Loop

        Return strFilename

    End Function

    ''' <summary>
    ''' Gives month-day-year without zero padding: the 7th of March gives "3-7-" followed by the
    ''' year.
    ''' </summary>
    Public Function FormatUSFirebirdDate(ByVal datDate As Date) As String
        Return Month(datDate) & "-" & DateAndTime.Day(datDate) & "-" & Year(datDate)
    End Function

    Public Sub CalculateDateRange(ByVal CalcDate As DateTime, ByRef MonthStart As String, ByRef MonthEnd As String, Optional ByVal DateFormat As String = "")

        'This function calculates the start and end of a month in order to provide a date range
        Dim intMonth, intYear, intDays As Integer

        intMonth = Month(CalcDate)
        intYear = Year(CalcDate)
        ' DateSerial rolls month 13 over to January of the next year, so December is handled
        ' without a special case.
        intDays = DateAndTime.Day(DateSerial(intYear, intMonth + 1, 1).AddDays(-1))    'Find last date in given month.  Fortunately .NET does most of the work.
        'The .AddDays got 1 day after the last day of the month.  So we take away 1 for the last day of the month we were on.
        'The 1 day after just gets us to the next month and our starting point.

        Select Case DateFormat
            Case "US"
                MonthStart = intMonth & "/1/" & intYear
                MonthEnd = intMonth & "/" & intDays & "/" & intYear
            Case Else
                MonthStart = "1/" & intMonth & "/" & intYear
                MonthEnd = intDays & "/" & intMonth & "/" & intYear
        End Select
    End Sub

    ''' <summary>
    ''' Writes the grid to a new CSV named from strDSName plus a yyyyMMdd_HHmmss stamp, in C:\Temp
    ''' or on the desktop if that folder cannot be created. Column names come from each column's
    ''' Name, not its HeaderText. Errors opening the file are not caught and reach the caller.
    ''' </summary>
    Public Sub ExportData2CSV(ByVal strDSName As String, ByVal dgvDataView As DataGridView, Optional ByVal booShowMsg As Boolean = True)
        Dim intRowLoop, intColumnLoop As Integer
        Dim strCurrentDateTime, strFileName, strDirectory, strDataLine As String
        Dim pgbTransferProgress As New ProgressBar

        Cursor.Current = Cursors.WaitCursor
        strCurrentDateTime = Format(Now, "yyyyMMdd_HHmmss")
        strDirectory = "C:\Temp"
        strFileName = strDSName & strCurrentDateTime & ".csv"
        pgbTransferProgress.Show()
        pgbTransferProgress.Visible = True
        pgbTransferProgress.Value = 0

        If Not Directory.Exists(strDirectory) Then
            MsgBox("C:\Temp directory not found.  Will now attempt to create directory C:\Temp.", MsgBoxStyle.Information, "Temp directory not found")
            Try
                Directory.CreateDirectory(strDirectory)
            Catch excpt As Exception
                MsgBox("Unable to create the directory C:\Temp.  Will now save the export to your desktop.", MsgBoxStyle.Information, "Saving to desktop")
                ' The desktop path is built from USERPROFILE and is not checked before the file is
                ' opened.
                strDirectory = Environment.GetEnvironmentVariable("USERPROFILE") & "\Desktop"
            End Try
        End If

        Dim fsCSV As New FileStream(strDirectory & "\" & strFileName, FileMode.Create, FileAccess.Write)
        Dim swCSV As New StreamWriter(fsCSV)
        strDataLine = ""

        'The progress bar max should be the number of rows in the data grid view
        pgbTransferProgress.Maximum = dgvDataView.RowCount

        'Write the column names
        For intColumnLoop = 0 To dgvDataView.Columns.Count - 1
            strDataLine = strDataLine & dgvDataView.Columns(intColumnLoop).Name
            'Add comma if not the last column
            If intColumnLoop <> dgvDataView.Columns.Count - 1 Then
                strDataLine = strDataLine & ","
            End If
        Next
        swCSV.WriteLine(strDataLine)

        'Loop thru data and write to file
        For intRowLoop = 0 To dgvDataView.RowCount - 1
            ' The grid's new-row placeholder is always last and holds no data.
            If dgvDataView.Rows(intRowLoop).IsNewRow Then Exit For
            strDataLine = ""
            For intColumnLoop = 0 To dgvDataView.ColumnCount - 1
                'Get what's in the datagridview and export it to the right column.  To get this to work you need to use a For Next as .Rows(iRowloop).Cells(intColumnLoop).Value was not exporting the correct value.
                'I think it's to do with how it interprets rowindex, columnindex ie xyz coordinates on the datagridview
                strDataLine = strDataLine & Convert.ToString(dgvDataView(intColumnLoop, intRowLoop).Value).Replace(",", " ")
                If intColumnLoop <> dgvDataView.Columns.Count - 1 Then
                    strDataLine = strDataLine & ","
                End If
            Next
            swCSV.WriteLine(strDataLine)
            pgbTransferProgress.Value = intRowLoop
        Next

        pgbTransferProgress.Visible = False
        pgbTransferProgress.Hide()
        swCSV.Close()
        swCSV.Dispose()
        fsCSV.Close()
        fsCSV.Dispose()
        Cursor.Current = Cursors.Default

        If booShowMsg Then
            ' The shown path is rebuilt from the same parts used to open the file, so it names the
            ' file actually written.
            MsgBox(strDSName & " data has been exported to " & strDirectory & "\" & strDSName & strCurrentDateTime & ".csv")
        End If
    End Sub

    ''' <summary>
    ''' Every element, the last included, is followed by a newline, so {"a", "b"} gives "a",
    ''' newline, "b", newline, and an empty list gives "".
    ''' </summary>
    Public Function CreateStringFromList(ByVal strList As List(Of String)) As String
        Dim strCombinedString As String

        strCombinedString = ""
        For Each element As String In strList
            strCombinedString = strCombinedString & element & vbNewLine
        Next
        Return strCombinedString
    End Function

    ''' <summary>
    ''' Counts weekdays with both end dates included. Weekday defaults to Sunday = 1, so 2 to 6 are
    ''' Monday to Friday. From a Friday to the next Monday, DateDiff gives 3 and the loop visits
    ''' four days, counting 2. Equal dates return 0, not 1.
    ''' </summary>
    Public Function WorkDaysInDateRange(datStart As Date, datEnd As Date) As Integer
        Dim CurrentDate As Date
        Dim WorkDayCounter As Integer

        If datStart >= datEnd Then
            'Can't work out interval as start date is >= end date.  Return 0
            Return 0
        Else
            For DayLoop As Integer = 0 To DateDiff(DateInterval.Day, datStart, datEnd)
                CurrentDate = DateAdd(DateInterval.Day, DayLoop, datStart)
                If Weekday(CurrentDate) >= 2 And Weekday(CurrentDate) <= 6 Then
                    WorkDayCounter += 1
                End If
            Next
            Return WorkDayCounter
        End If
    End Function

    ''' <summary>
    ''' Moves back to the 1st of the month, adds a month, subtracts a day and takes the day number.
    ''' Any day in a 30-day month gives 30, and Nothing gives 0.
    ''' </summary>
    Public Function ComputeLastDayOfMonth(ByVal TheDate As Object) As Integer
        If TheDate IsNot Nothing Then
            ComputeLastDayOfMonth = DatePart("d", DateAdd("d", -1, DateAdd("m", 1, DateAdd("d", -DatePart("d", TheDate) + 1, TheDate))))
        Else
            ComputeLastDayOfMonth = 0
        End If
    End Function

    ''' <summary>
    ''' One line per column in collection order, as the index, a space and the Name, for example "0
    ''' BACKUPID".
    ''' </summary>
    Public Function ListDGVColumnNames(ByVal dgv As DataGridView) As String
        Dim headerText As String
        Dim intColumnIndex As Integer
        Dim column As DataGridViewColumn

        headerText = ""
        intColumnIndex = 0
        For Each column In dgv.Columns
            headerText = headerText & intColumnIndex & " " & column.Name & vbNewLine
            intColumnIndex = intColumnIndex + 1
        Next
        Return headerText
    End Function

    ''' <summary>
    ''' Doubling single quotes keeps a task name containing an apostrophe inside one SQL string
    ''' literal. A result of 0 means no logon details, a query error (FetchDataTable returns
    ''' Nothing) or no matching row.
    ''' </summary>
    Public Function GetTaskIDFromTaskName(ByVal strTaskName As String) As Integer
        Dim TaskNameDataTable As DataTable
        Dim strDSConnect, strSQL As String

        'Return the task id from the taskname.  Return 0 if task doesn't exist
        strSQL = "SELECT BACKUPID FROM FIREBIRDBACKUPS WHERE TASKNAME='" & Strings.Replace(strTaskName, "'", "''") & "'"
        strDSConnect = LoadDSNLogOnDetails()
        TaskNameDataTable = FetchDataTable(strSQL, strDSConnect, "Task")
        If TaskNameDataTable IsNot Nothing Then
            If TaskNameDataTable.Rows.Count > 0 Then
                'In theory there should be only 1 row as TaskName is the primary key in the table
                Return CInt(TaskNameDataTable.Rows(0).Item("BACKUPID"))
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' True only when NORESTOREALLOWED is exactly "N"; any other value, no row, no logon details or
    ''' a failed query gives False. The id is an Integer, so only digits are concatenated into the
    ''' SQL.
    ''' </summary>
    Public Function TaskRestoreAllowed(ByVal intTaskid As Integer) As Boolean
        Dim TaskDataTable As DataTable
        Dim strDSConnect, strSQL As String

        'Return true or false based on whether a task can be restored to: True = Restore allowed, False = Restore not allowed
        strSQL = "SELECT NORESTOREALLOWED FROM FIREBIRDBACKUPS WHERE BACKUPID=" & intTaskid
        strDSConnect = LoadDSNLogOnDetails()
        TaskDataTable = FetchDataTable(strSQL, strDSConnect, "Task")
        If TaskDataTable IsNot Nothing Then
            If TaskDataTable.Rows.Count > 0 Then
                'In theory there should be only 1 row as ID is the primary key in the table
                If TaskDataTable.Rows(0).Item("NORESTOREALLOWED") = "N" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

End Class
