' Stand-in for SMO's Database, its object collections, the scriptable objects (Table, View,
' StoredProcedure, UserDefinedFunction, DatabaseDdlTrigger, Agent.Job) and ScriptingOptions
' (Microsoft.SqlServer.Management.Smo), over a MariaDB server's information_schema and its
' SHOW CREATE statements. See README.md.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Linq
Imports System.Text.RegularExpressions

Namespace Microsoft.SqlServer.Management.Smo

    Public MustInherit Class NamedSmoObject
        Friend srv As Server
        Friend dbName As String
        Public Property Name As String

        ''' <summary>Row: the name, the database, then what a kind reads besides.</summary>
        Friend Overridable Sub Load(ByVal server As Server, ByVal row() As Object)
            srv = server
            Name = CStr(row(0))
            dbName = CStr(row(1))
        End Sub
    End Class

    ''' <summary>A list read once, ordered by name; items by index or by name.</summary>
    Public Class SmoCollection(Of T As {NamedSmoObject, New})
        Implements IEnumerable(Of T)
        Private ReadOnly items As New List(Of T)

        Friend Sub New(ByVal srv As Server, ByVal sql As String, ByVal ParamArray values() As Object)
            For Each row As Object() In srv.Query(sql, values)
                Dim item As New T
                item.Load(srv, row)
                items.Add(item)
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                Return items(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As T
            Get
                Return items.Find(Function(i) i.Name = name)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class DatabaseDdlTriggerCollection
        Inherits SmoCollection(Of DatabaseDdlTrigger)

        Friend Sub New(ByVal srv As Server, ByVal sql As String, ByVal ParamArray values() As Object)
            MyBase.New(srv, sql, values)
        End Sub
    End Class

    Public Class Database
        Inherits NamedSmoObject
        Private _tables As SmoCollection(Of Table)
        Private _views As SmoCollection(Of View)
        Private _procedures As SmoCollection(Of StoredProcedure)
        Private _functions As SmoCollection(Of UserDefinedFunction)
        Private _triggers As DatabaseDdlTriggerCollection

        Public ReadOnly Property Tables As SmoCollection(Of Table)
            Get
                If _tables Is Nothing Then _tables = New SmoCollection(Of Table)(srv, TablesSql & "<> 'VIEW' ORDER BY TABLE_NAME", Name)
                Return _tables
            End Get
        End Property

        Public ReadOnly Property Views As SmoCollection(Of View)
            Get
                If _views Is Nothing Then _views = New SmoCollection(Of View)(srv, TablesSql & "= 'VIEW' ORDER BY TABLE_NAME", Name)
                Return _views
            End Get
        End Property

        Public ReadOnly Property StoredProcedures As SmoCollection(Of StoredProcedure)
            Get
                If _procedures Is Nothing Then _procedures = New SmoCollection(Of StoredProcedure)(srv, RoutinesSql, Name, "PROCEDURE")
                Return _procedures
            End Get
        End Property

        Public ReadOnly Property UserDefinedFunctions As SmoCollection(Of UserDefinedFunction)
            Get
                If _functions Is Nothing Then _functions = New SmoCollection(Of UserDefinedFunction)(srv, RoutinesSql, Name, "FUNCTION")
                Return _functions
            End Get
        End Property

        Public ReadOnly Property Triggers As DatabaseDdlTriggerCollection
            Get
                If _triggers Is Nothing Then _triggers = New DatabaseDdlTriggerCollection(srv,
                    "SELECT TRIGGER_NAME, TRIGGER_SCHEMA FROM information_schema.TRIGGERS WHERE TRIGGER_SCHEMA = @p0 ORDER BY TRIGGER_NAME", Name)
                Return _triggers
            End Get
        End Property

        ''' <summary>
        ''' Gives the bare name, whereas SMO's ToString gives a named object's name in square
        ''' brackets.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

        Private Const TablesSql As String = "SELECT TABLE_NAME, TABLE_SCHEMA FROM information_schema.TABLES WHERE TABLE_SCHEMA = @p0 AND TABLE_TYPE "
        Private Const RoutinesSql As String = "SELECT ROUTINE_NAME, ROUTINE_SCHEMA FROM information_schema.ROUTINES WHERE ROUTINE_SCHEMA = @p0 AND ROUTINE_TYPE = @p1 ORDER BY ROUTINE_NAME"
    End Class

    Public Class ScriptingOptions
        Public Property IncludeHeaders As Boolean
        Public Property Indexes As Boolean
        Public Property DriAllKeys As Boolean
        Public Property NoCollation As Boolean
        Public Property SchemaQualify As Boolean
        Public Property SchemaQualifyForeignKeysReferences As Boolean
        Public Property Permissions As Boolean
        Public Property ScriptDrops As Boolean
        Public Property IncludeIfNotExists As Boolean
    End Class

    ''' <summary>
    ''' An object that scripts itself from the server. Kind is the word that SHOW CREATE and DROP
    ''' take; CreateColumn is where SHOW CREATE puts the statement.
    ''' </summary>
    Public MustInherit Class ScriptableObject
        Inherits NamedSmoObject
        Private ReadOnly kind As String
        Private ReadOnly createColumn As Integer

        Protected Sub New(ByVal kind As String, ByVal createColumn As Integer)
            Me.kind = kind
            Me.createColumn = createColumn
        End Sub

        Public ReadOnly Property IsSystemObject As Boolean
            Get
                ' Every object in one of these four databases counts as a system object, and no
                ' other object does. This is judged by the database name alone, whereas SMO reads
                ' the flag from each object itself.
                Return {"information_schema", "mysql", "performance_schema", "sys"}.Contains(dbName.ToLower())
            End Get
        End Property

        ''' <summary>`database`.`name`</summary>
        Friend ReadOnly Property QualifiedName As String
            Get
                Return Quote(dbName) & "." & Quote(Name)
            End Get
        End Property

        ''' <summary>One statement an element.</summary>
        Public Function Script(ByVal options As ScriptingOptions) As StringCollection
            Dim result As New StringCollection()
            Dim qualified As String = QualifiedName
            If options.ScriptDrops Then
                result.Add("DROP " & kind & If(options.IncludeIfNotExists, " IF EXISTS ", " ") & qualified)
                Return result
            End If
            Dim text As String = CStr(srv.Query("SHOW CREATE " & kind & " " & qualified)(0)(createColumn))
            ' The name after the kind word, quoted or not, with or without its database.
            Dim namePattern As String = "(\b" & kind & "\s+)(?:(?:" & Regex.Escape(Quote(dbName)) & "|" & Regex.Escape(dbName) &
                ")\.)?(?:" & Regex.Escape(Quote(Name)) & "|" & Regex.Escape(Name) & "(?=[\s(]))"
            text = New Regex(namePattern).Replace(text, Function(m) m.Groups(1).Value & If(options.SchemaQualify, qualified, Quote(Name)), 1)
            If kind = "TABLE" Then text = FilterKeys(text, options)
            If options.NoCollation Then text = Regex.Replace(text, "\s+COLLATE[ =]\w+", "")
            If options.SchemaQualifyForeignKeysReferences Then
                text = Regex.Replace(text, "REFERENCES (`(?:[^`]|``)*` \()", Function(m) "REFERENCES " & Quote(dbName) & "." & m.Groups(1).Value)
            End If
            If options.IncludeHeaders Then
                result.Add("/****** Object:  " & Me.GetType().Name & " " & qualified & "    Script Date: " & DateTime.Now.ToString() & " ******/")
            End If
            result.Add(text)
            If options.Permissions Then
                For Each row As Object() In Grants()
                    result.Add("GRANT " & CStr(row(1)) & " ON " & If(kind = "TABLE" OrElse kind = "VIEW", "", kind & " ") & qualified & " TO " & CStr(row(0)))
                Next
            End If
            Return result
        End Function

        ''' <summary>Rows of grantee and privilege list.</summary>
        Private Function Grants() As List(Of Object())
            If kind = "TABLE" OrElse kind = "VIEW" Then
                Return srv.Query("SELECT GRANTEE, GROUP_CONCAT(PRIVILEGE_TYPE ORDER BY PRIVILEGE_TYPE SEPARATOR ', ') FROM information_schema.TABLE_PRIVILEGES " &
                                 "WHERE TABLE_SCHEMA = @p0 AND TABLE_NAME = @p1 GROUP BY GRANTEE ORDER BY GRANTEE", dbName, Name)
            ElseIf kind = "PROCEDURE" OrElse kind = "FUNCTION" Then
                Return srv.Query("SELECT CONCAT(QUOTE(User), '@', QUOTE(Host)), UPPER(REPLACE(Proc_priv, ',', ', ')) FROM mysql.procs_priv " &
                                 "WHERE Db = @p0 AND Routine_name = @p1 AND Routine_type = @p2 ORDER BY User, Host", dbName, Name, kind)
            End If
            Return New List(Of Object())
        End Function

        ''' <summary>Drops plain KEY lines without Indexes, and PRIMARY, UNIQUE and FOREIGN KEY lines without DriAllKeys.</summary>
        Private Shared Function FilterKeys(ByVal text As String, ByVal options As ScriptingOptions) As String
            Dim lines() As String = text.Split(ControlChars.Lf)
            Dim body As New List(Of String)
            For Each line As String In lines.Skip(1).Take(lines.Length - 2)
                Dim item As String = line.Trim()
                Dim isIndex As Boolean = item.StartsWith("KEY ")
                Dim isKey As Boolean = item.StartsWith("PRIMARY KEY") OrElse item.StartsWith("UNIQUE KEY") OrElse item.Contains(" FOREIGN KEY ")
                If (options.Indexes OrElse Not isIndex) AndAlso (options.DriAllKeys OrElse Not isKey) Then
                    body.Add(If(line.EndsWith(","), line.Substring(0, line.Length - 1), line))
                End If
            Next
            Return lines(0) & ControlChars.Lf & String.Join("," & ControlChars.Lf, body) & ControlChars.Lf & lines(lines.Length - 1)
        End Function

        Private Shared Function Quote(ByVal identifier As String) As String
            Return "`" & identifier.Replace("`", "``") & "`"
        End Function
    End Class

    Public Class Table
        Inherits ScriptableObject

        Public Sub New()
            MyBase.New("TABLE", 1)
        End Sub
    End Class

    Public Class View
        Inherits ScriptableObject

        Public Sub New()
            MyBase.New("VIEW", 1)
        End Sub
    End Class

    Public Class StoredProcedure
        Inherits ScriptableObject

        Public Sub New()
            MyBase.New("PROCEDURE", 2)
        End Sub
    End Class

    Public Class UserDefinedFunction
        Inherits ScriptableObject

        Public Sub New()
            MyBase.New("FUNCTION", 2)
        End Sub
    End Class

    ''' <summary>MariaDB has no DDL triggers: a database's triggers stand in for them.</summary>
    Public Class DatabaseDdlTrigger
        Inherits ScriptableObject

        Public Sub New()
            MyBase.New("TRIGGER", 2)
        End Sub
    End Class

End Namespace

Namespace Microsoft.SqlServer.Management.Smo.Agent

    ''' <summary>A MariaDB event stands in for an agent job.</summary>
    Public Class Job
        Inherits ScriptableObject
        Public Property IsEnabled As Boolean

        Public Sub New()
            MyBase.New("EVENT", 3)
        End Sub

        Friend Overrides Sub Load(ByVal server As Server, ByVal row() As Object)
            MyBase.Load(server, row)
            IsEnabled = CStr(row(2)) = "ENABLED"
        End Sub

        ''' <summary>Writes IsEnabled to the server.</summary>
        Public Sub Alter()
            ' Sends only IsEnabled, and sends it even when it is unchanged, whereas SMO's Alter
            ' writes every property that was changed.
            srv.Query("ALTER EVENT " & QualifiedName & If(IsEnabled, " ENABLE", " DISABLE"))
        End Sub
    End Class

End Namespace
