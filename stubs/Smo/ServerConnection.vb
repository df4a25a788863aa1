' Stand-in for SMO's ServerConnection (Microsoft.SqlServer.Management.Common): it opens a
' connection to a MariaDB server through MySqlConnector. See README.md.
Imports Microsoft.SqlServer.Management.Smo
Imports MySqlConnector

Namespace Microsoft.SqlServer.Management.Common

    ''' <summary>
    ''' ServerInstance is "host" or "host,port". LoginSecure stands for the OS login: the OS user with
    ''' no password, through the local socket when the host is localhost. Otherwise Login and Password
    ''' go over TCP.
    ''' </summary>
    Public Class ServerConnection
        Public Property ServerInstance As String
        Public Property ApplicationName As String
        Public Property LoginSecure As Boolean = True
        Public Property Login As String
        Public Property Password As String
        Friend Connection As MySqlConnection

        Public Sub Connect()
            Dim parts() As String = ServerInstance.Split(","c)
            Dim builder As New MySqlConnectionStringBuilder With {.ApplicationName = ApplicationName}
            If LoginSecure Then
                builder.UserID = Environment.UserName
            Else
                builder.UserID = Login
                builder.Password = Password
            End If
            If LoginSecure AndAlso parts(0).Trim().ToLower() = "localhost" Then
                builder.Server = "/run/mysqld/mysqld.sock"
                builder.ConnectionProtocol = MySqlConnectionProtocol.UnixSocket
            Else
                builder.Server = parts(0).Trim()
                builder.Port = If(parts.Length > 1, CUInt(parts(1).Trim()), 3306UI)
            End If
            Try
                Connection = New MySqlConnection(builder.ConnectionString)
                Connection.Open()
            Catch ex As MySqlException
                Connection = Nothing
                Throw New SmoException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Disconnect()
            If Connection IsNot Nothing Then Connection.Close()
            Connection = Nothing
        End Sub
    End Class

End Namespace
