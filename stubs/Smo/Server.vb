' Stand-in for SMO's Server, its Information, Logins and JobServer, and SmoException
' (Microsoft.SqlServer.Management.Smo), reading each from a MariaDB server. See README.md.
Imports System.Collections.Generic
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo.Agent
Imports MySqlConnector

Namespace Microsoft.SqlServer.Management.Smo

    ''' <summary>
    ''' Reads each thing once, when first asked, and keeps it. A Server made from a name logs in
    ''' with the OS login for each statement it runs.
    ''' </summary>
    Public Class Server
        Private ReadOnly conn As ServerConnection
        Private _information As Information
        Private _logins As LoginCollection
        Private _databases As SmoCollection(Of Database)
        Private _jobServer As JobServer

        Public Sub New(ByVal serverConnection As ServerConnection)
            conn = serverConnection
        End Sub

        Public Sub New(ByVal name As String)
            conn = New ServerConnection With {.ServerInstance = name}
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return conn.ServerInstance
            End Get
        End Property

        Public ReadOnly Property Information As Information
            Get
                If _information Is Nothing Then _information = New Information(Query(
                    "SELECT @@version, @@version_comment, @@collation_server, @@version_compile_os, " &
                    "(SELECT VARIABLE_VALUE FROM information_schema.GLOBAL_STATUS WHERE VARIABLE_NAME = 'MEMORY_USED'), " &
                    "@@thread_pool_size, @@wsrep_on, @@datadir, @@aria_log_dir_path")(0))
                Return _information
            End Get
        End Property

        Public ReadOnly Property Logins As LoginCollection
            Get
                If _logins Is Nothing Then _logins = New LoginCollection(CInt(Query(
                    "SELECT COUNT(DISTINCT GRANTEE) FROM information_schema.USER_PRIVILEGES")(0)(0)))
                Return _logins
            End Get
        End Property

        Public ReadOnly Property Databases As SmoCollection(Of Database)
            Get
                If _databases Is Nothing Then _databases = New SmoCollection(Of Database)(Me,
                    "SELECT SCHEMA_NAME, SCHEMA_NAME FROM information_schema.SCHEMATA ORDER BY SCHEMA_NAME")
                Return _databases
            End Get
        End Property

        Public ReadOnly Property JobServer As JobServer
            Get
                If _jobServer Is Nothing Then _jobServer = New JobServer(Me)
                Return _jobServer
            End Get
        End Property

        ''' <summary>
        ''' Runs one statement with its values as parameters @p0, @p1, … and returns its rows. A
        ''' connection that is not open is opened for this statement alone and given back to the pool.
        ''' </summary>
        Friend Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As List(Of Object())
            Dim opened As Boolean = conn.Connection Is Nothing
            If opened Then conn.Connect()
            Try
                Using command As New MySqlCommand(sql, conn.Connection)
                    For i As Integer = 0 To values.Length - 1
                        command.Parameters.AddWithValue("@p" & i, values(i))
                    Next
                    Dim rows As New List(Of Object())
                    Using reader As MySqlDataReader = command.ExecuteReader()
                        While reader.Read()
                            Dim row(reader.FieldCount - 1) As Object
                            reader.GetValues(row)
                            rows.Add(row)
                        End While
                    End Using
                    Return rows
                End Using
            Finally
                If opened Then conn.Disconnect()
            End Try
        End Function
    End Class

    Public Class Information
        Public ReadOnly VersionString, Edition, ProductLevel, Collation, OSVersion, MasterDBPath, MasterDBLogPath As String
        Public ReadOnly PhysicalMemory, Processors As Integer
        Public ReadOnly IsClustered As Boolean

        Friend Sub New(ByVal row() As Object)
            VersionString = CStr(row(0))
            Edition = CStr(row(1))
            ProductLevel = VersionString.Substring(VersionString.IndexOf("-"c) + 1)
            Collation = CStr(row(2))
            OSVersion = CStr(row(3))
            ' PhysicalMemory here is the server's MEMORY_USED status in MB, and Processors is its
            ' thread_pool_size. SMO reports the machine's physical memory and processor count
            ' instead.
            PhysicalMemory = CInt(CLng(row(4)) \ (1024 * 1024))
            Processors = CInt(row(5))
            IsClustered = CLng(row(6)) <> 0
            MasterDBPath = CStr(row(7))
            MasterDBLogPath = CStr(row(8))
        End Sub
    End Class

    ''' <summary>
    ''' Holds only a count of distinct grantees, with no Login items to enumerate or index, unlike
    ''' SMO's LoginCollection.
    ''' </summary>
    Public Class LoginCollection
        Public ReadOnly Count As Integer

        Friend Sub New(ByVal count As Integer)
            Me.Count = count
        End Sub
    End Class

    Public Class JobServer
        Private ReadOnly srv As Server
        Private _jobs As SmoCollection(Of Job)

        Friend Sub New(ByVal server As Server)
            srv = server
        End Sub

        Public ReadOnly Property ErrorLogFile As String
            Get
                ' Gives the database server's own error log path, where SMO's JobServer gives the
                ' agent's log file.
                Return CStr(srv.Query("SELECT @@log_error")(0)(0))
            End Get
        End Property

        ''' <summary>The events of all databases, by database then name.</summary>
        Public ReadOnly Property Jobs As SmoCollection(Of Job)
            Get
                If _jobs Is Nothing Then _jobs = New SmoCollection(Of Job)(srv,
                    "SELECT EVENT_NAME, EVENT_SCHEMA, STATUS FROM information_schema.EVENTS ORDER BY EVENT_SCHEMA, EVENT_NAME")
                Return _jobs
            End Get
        End Property
    End Class

    Public Class SmoException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

End Namespace
