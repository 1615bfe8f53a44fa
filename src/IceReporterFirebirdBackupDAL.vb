''' <summary>
''' Describes one Firebird backup-and-restore job and loads the saved jobs into a DataTable.
''' BackupTask is a settings record, and the names and types of its public properties also define
''' the columns of the empty table that CreateEmptyBackupTaskTable builds. LoadBackupTasks gets
''' logon details from its fclsGlobals instance and queries FIREBIRDBACKUPS, either every row or
''' only active ones. When the logon details are blank or the fetch throws, it shows a critical
''' message box and returns that empty table, so callers get no exception from this class.
''' </summary>
Public Class IceReporterFirebirdBackupDAL
    Public Class BackupTask
        Private m_BackupID As Integer
        Private m_TaskName As String
        Private m_DatabaseName As String
        Private m_UserName As String
        Private m_FBPassword As String
        Private m_BackupLocation As String
        Private m_BackupFilename As String
        Private m_UseNonTransportable As String 'Y or N
        Private m_NoGarbageCollection As String 'Y or N
        Private m_IgnoreChecksum As Boolean = False
        Private m_IgnoreLimbo As Boolean = False
        Private m_MetaDataOnly As Boolean = False
        Private m_SuppressTriggers As Boolean = False
        Private m_ConvertExternal As Boolean = False
        Private m_UncompressedBackup As Boolean = False
        Private m_YN_ZipCopy As Boolean = False
        Private m_SaveToCloudStorage As Boolean = False
        Private m_RestoreLocation As String
        Private m_RestoreFilename As String
        Private m_NoRestoreAllowed As Boolean = True
        Private m_CreateDatabase As Boolean = False
        Private m_ReplaceDatabase As Boolean = False
        Private m_DeactivateIndexes As Boolean = False
        Private m_NoShadows As Boolean = False
        Private m_NoConstraints As Boolean = False
        Private m_UseAllSpace As Boolean = False
        Private m_IndividualCommit As Boolean = False
        Private m_YN_Active As Boolean = False
        ''' <summary>
        ''' Each property below only stores and returns its backing field, with no checks. Its name,
        ''' upper-cased, and its declared type become one column of CreateEmptyBackupTaskTable, so a
        ''' new property here adds a column there.
        ''' </summary>
        Public Property BackupID() As Integer
            Get
                Return Me.m_BackupID
            End Get
            Set(value As Integer)
                Me.m_BackupID = value
            End Set
        End Property
        Public Property TaskName() As String
            Get
                Return Me.m_TaskName
            End Get
            Set(value As String)
                Me.m_TaskName = value
            End Set
        End Property
        Public Property DatabaseName() As String
            Get
                Return Me.m_DatabaseName
            End Get
            Set(value As String)
                Me.m_DatabaseName = value
            End Set
        End Property
        Public Property UserName() As String
            Get
                Return Me.m_UserName
            End Get
            Set(value As String)
                Me.m_UserName = value
            End Set
        End Property
        Public Property FBPassword() As String
            Get
                Return Me.m_FBPassword
            End Get
            Set(value As String)
                Me.m_FBPassword = value
            End Set
        End Property
        Public Property BackupLocation() As String
            Get
                Return Me.m_BackupLocation
            End Get
            Set(value As String)
                Me.m_BackupLocation = value
            End Set
        End Property
        Public Property BackupFilename() As String
            Get
                Return Me.m_BackupFilename
            End Get
            Set(value As String)
                Me.m_BackupFilename = value
            End Set
        End Property
        ''' <summary>
        ''' The type is String, unlike the Boolean options, so the empty table gets a String column
        ''' USENONTRANSPORTABLE. No check limits the value, so any text, including Nothing, is
        ''' stored as given.
        ''' </summary>
        Public Property UseNonTransportable() As String
            Get
                Return Me.m_UseNonTransportable
            End Get
            Set(value As String)
                Me.m_UseNonTransportable = value
            End Set
        End Property
        Public Property NoGarbageCollection() As String
            Get
                Return Me.m_NoGarbageCollection
            End Get
            Set(value As String)
                Me.m_NoGarbageCollection = value
            End Set
        End Property
        Public Property IgnoreChecksum() As Boolean
            Get
                Return Me.m_IgnoreChecksum
            End Get
            Set(value As Boolean)
                Me.m_IgnoreChecksum = value
            End Set
        End Property
        Public Property IgnoreLimbo() As Boolean
            Get
                Return Me.m_IgnoreLimbo
            End Get
            Set(value As Boolean)
                Me.m_IgnoreLimbo = value
            End Set
        End Property
        Public Property MetaDataOnly() As Boolean
            Get
                Return Me.m_MetaDataOnly
            End Get
            Set(value As Boolean)
                Me.m_MetaDataOnly = value
            End Set
        End Property
        Public Property SuppressTriggers() As Boolean
            Get
                Return Me.m_SuppressTriggers
            End Get
            Set(value As Boolean)
                Me.m_SuppressTriggers = value
            End Set
        End Property
        Public Property ConvertExternal() As Boolean
            Get
                Return Me.m_ConvertExternal
            End Get
            Set(value As Boolean)
                Me.m_ConvertExternal = value
            End Set
        End Property
        ''' <summary>
        ''' The property is spelled UnCompressedBackup but its field is m_UncompressedBackup.
        ''' Reflection uses the property name, and upper-casing turns both spellings into the same
        ''' column name, UNCOMPRESSEDBACKUP.
        ''' </summary>
        Public Property UnCompressedBackup() As Boolean
            Get
                Return Me.m_UncompressedBackup
            End Get
            Set(value As Boolean)
                Me.m_UncompressedBackup = value
            End Set
        End Property
        Public Property YN_ZipCopy() As Boolean
            Get
                Return Me.m_YN_ZipCopy
            End Get
            Set(value As Boolean)
                Me.m_YN_ZipCopy = value
            End Set
        End Property
        Public Property SaveToCloudStorage() As Boolean
            Get
                Return Me.m_SaveToCloudStorage
            End Get
            Set(value As Boolean)
                Me.m_SaveToCloudStorage = value
            End Set
        End Property
        Public Property RestoreLocation() As String
            Get
                Return Me.m_RestoreLocation
            End Get
            Set(value As String)
                Me.m_RestoreLocation = value
            End Set
        End Property
        Public Property RestoreFilename() As String
            Get
                Return Me.m_RestoreFilename
            End Get
            Set(value As String)
                Me.m_RestoreFilename = value
            End Set
        End Property
        ''' <summary>
        ''' This is the only option field initialised to True, so a new BackupTask has
        ''' NoRestoreAllowed set until a caller clears it.
        ''' </summary>
        Public Property NoRestoreAllowed() As Boolean
            Get
                Return Me.m_NoRestoreAllowed
            End Get
            Set(value As Boolean)
                Me.m_NoRestoreAllowed = value
            End Set
        End Property
        Public Property CreateDatabase() As Boolean
            Get
                Return Me.m_CreateDatabase
            End Get
            Set(value As Boolean)
                Me.m_CreateDatabase = value
            End Set
        End Property
        Public Property ReplaceDatabase() As Boolean
            Get
                Return Me.m_ReplaceDatabase
            End Get
            Set(value As Boolean)
                Me.m_ReplaceDatabase = value
            End Set
        End Property
        Public Property DeactivateIndexes() As Boolean
            Get
                Return Me.m_DeactivateIndexes
            End Get
            Set(value As Boolean)
                Me.m_DeactivateIndexes = value
            End Set
        End Property
        Public Property NoShadows() As Boolean
            Get
                Return Me.m_NoShadows
            End Get
            Set(value As Boolean)
                Me.m_NoShadows = value
            End Set
        End Property
        Public Property NoConstraints() As Boolean
            Get
                Return Me.m_NoConstraints
            End Get
            Set(value As Boolean)
                Me.m_NoConstraints = value
            End Set
        End Property
        Public Property UseAllSpace() As Boolean
            Get
                Return Me.m_UseAllSpace
            End Get
            Set(value As Boolean)
                Me.m_UseAllSpace = value
            End Set
        End Property
        Public Property IndividualCommit() As Boolean
            Get
                Return Me.m_IndividualCommit
            End Get
            Set(value As Boolean)
                Me.m_IndividualCommit = value
            End Set
        End Property
        ''' <summary>
        ''' This is Boolean here, so the empty table's YN_ACTIVE column is Boolean, while
        ''' LoadBackupTasks filters the stored column by the text 'Y'.
        ''' </summary>
        Public Property YN_Active() As Boolean
            Get
                Return Me.m_YN_Active
            End Get
            Set(value As Boolean)
                Me.m_YN_Active = value
            End Set
        End Property
    End Class 'BackupTask
    ''' <summary>
    ''' Each DAL object creates its own fclsGlobals when it is constructed. LoadBackupTasks uses it
    ''' both for the logon details and to run the query.
    ''' </summary>
    Private clsGlobals As New fclsGlobals
    ''' <summary>
    ''' Returns a table with columns but no rows. LoadBackupTasks falls back to it on both of its
    ''' failure paths, so grids bound to the result still get a schema.
    ''' </summary>
    Public Function CreateEmptyBackupTaskTable() As DataTable
        Dim tblReturn As New DataTable
        ' The instance is created only so its Type can be read. None of its field values reach the
        ' table.
        Dim objBackup As New BackupTask
        ' This name differs from the "BackupTasks" name that LoadBackupTasks passes to
        ' FetchDataTable.
        tblReturn.TableName = "IRFirebirdBackupTasks"
        ' Columns are built by reflection over BackupTask's public properties, so renaming, adding
        ' or retyping a property changes this table's schema. Reflection does not promise property
        ' order, so callers should find columns by name, not position. The names are upper-cased
        ' to match the database's column names, which the grid looks up case-sensitively.
        Dim objProperties As System.Reflection.PropertyInfo() = objBackup.GetType.GetProperties
        For Each objProp In objProperties
            ' For example, the property YN_ZipCopy becomes a Boolean column named YN_ZIPCOPY, and
            ' TaskName becomes a String column named TASKNAME. Two properties whose names differ
            ' only in case would collide here after ToUpper, and adding the second column would
            ' throw.
            tblReturn.Columns.Add(objProp.Name.ToUpper, objProp.PropertyType)
        Next
        Return tblReturn
    End Function
    ''' <summary>
    ''' With booShowAll True, every row is returned. With False, only rows whose YN_ACTIVE is 'Y'
    ''' are returned. The SQL is fixed text, so no caller value goes into it.
    ''' </summary>
    Public Function LoadBackupTasks(ByVal booShowAll As Boolean) As DataTable
        Dim strSQL As String
        If booShowAll = True Then
            strSQL = "SELECT * FROM FIREBIRDBACKUPS"
        Else
            strSQL = "SELECT * FROM FIREBIRDBACKUPS WHERE YN_ACTIVE='Y'"
        End If
        ' VB's string <> treats Nothing the same as "", so a Nothing result from
        ' LoadDSNLogOnDetails also takes the "logon details are missing" branch. In that case no
        ' query runs at all.
        Dim strDSN As String = clsGlobals.LoadDSNLogOnDetails
        Dim strTableName As String = "BackupTasks"
        Dim tblReturn As DataTable
        If strDSN <> "" Then
            Try
                ' Any exception from the fetch is caught. Its message is shown in a modal box and
                ' the empty schema table is returned in its place, so a caller sees a failed load
                ' as a table with no rows.
                tblReturn = clsGlobals.FetchDataTable(strSQL, strDSN, strTableName)
            Catch ex As System.Exception
                MsgBox("An error was encountered loading backup tasks from database.  Message: " & ex.Message, MsgBoxStyle.Critical, "Error loading backup tasks")
                tblReturn = CreateEmptyBackupTaskTable()
            End Try
        Else
            ' Blank logon details are reported to the user in a message box, not thrown. The
            ' caller still gets the empty table and cannot tell this case apart from an empty
            ' result.
            MsgBox("An error was encountered loading the database source logon details.  No logon details provided.  Please update the database connection settings.", MsgBoxStyle.Critical, "Logon details are missing")
            tblReturn = CreateEmptyBackupTaskTable()
        End If
        Return tblReturn
    End Function
End Class
