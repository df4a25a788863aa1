Imports WindowsApplication

''' <summary>
''' Drives the ServerDetails form through connect, disconnect and exit, and checks its controls and
''' the text it shows.
''' </summary>
Public Class ConnectionTests

    ''' <summary>Unchecks integrated login and fills in the sample's SQL login with this password.</summary>
    Private Shared Sub FillSqlLogin(ByVal form As ServerDetails, ByVal password As String)
        form.txtServerName.Text = "localhost"
        form.chkUseIntegratedAuthentication.Checked = False
        form.txtUserName.Text = "sample_login"
        form.mtxtPassword.Text = password
    End Sub

    <Fact>
    Public Sub StartOpensTheMainWindowWithListingAndScriptingDisabled()
        Ui.Run(False, Sub(main)
                          Using form As New ServerDetails()
                              form.Show()
                              Assert.Equal("MS SQL Server scripter - by SBrimevel (brimevel.info)", form.Text)
                              Assert.False(form.gbxListing.Enabled)
                              Assert.False(form.gbxScripting.Enabled)
                              ' Clicking the Listing tab does not enable them before a connect.
                              GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.TabCtrlObjects, {EventArgs.Empty})
                              Assert.False(form.gbxListing.Enabled)
                          End Using
                      End Sub)
    End Sub

    <Fact>
    Public Sub ConnectWithIntegratedLoginShowsTheServerAndItsDatabases()
        Ui.Run(True, Sub(form)
                         Assert.Equal("DisConnect", form.btnConnect.Text)
                         ' The details must carry the same text that SELECT @@version returns,
                         ' which is the value Information.VersionString holds, so the test does
                         ' not fix a server version.
                         Assert.Contains("SQL Server Version: " & CStr(Ui.Sql("SELECT @@version")), form.rtbDetails.Text)
                         Assert.Contains("Instance Name:      LOCALHOST", form.rtbDetails.Text)
                         ' Counted from information_schema.SCHEMATA, the table Server.Databases
                         ' reads, so the details line and the label agree with the list whatever
                         ' databases the server holds.
                         Dim count As Long = CLng(Ui.Sql("SELECT COUNT(*) FROM information_schema.SCHEMATA"))
                         Assert.Contains("DataBase Count:     " & count, form.rtbDetails.Text)
                         Assert.Equal("(" & count & ")", form.lblNumDatabases.Text)
                         Assert.Contains("sample", form.cbDBList.Items.Cast(Of String))
                     End Sub)
    End Sub

    <Fact>
    Public Sub ConnectWithTheSqlLogin()
        Ui.Run(False, Sub(form)
                          FillSqlLogin(form, "sample-pw")
                          form.btnConnect.PerformClick()
                          Assert.Equal("DisConnect", form.btnConnect.Text)
                          ' Only information_schema and sample are expected, because MariaDB shows
                          ' in SCHEMATA only the databases this login holds some privilege on.
                          Assert.Equal(New String() {"information_schema", "sample"}, form.cbDBList.Items.Cast(Of String))
                          ' Listing goes through the same login, so only the granted table shows.
                          form.cbDBList.SelectedItem = "sample"
                          form.btnGetTableList.PerformClick()
                          ' This click disconnects, since the button reads DisConnect, so the
                          ' assertion after it shows the listed names stay in the list once the
                          ' connection is closed.
                          form.btnConnect.PerformClick()
                          Assert.Equal({"customers"}, form.lbObjectList.Items.Cast(Of String))
                      End Sub)
    End Sub

    <Fact>
    Public Sub SqlLoginWithAnEmptyFieldGivesItsMessageAndDoesNotConnect()
        Ui.Run(False, Sub(form)
                          FillSqlLogin(form, "")
                          ' With an empty password the message comes from the form's own check,
                          ' and the button text shows that no connection was made.
                          Assert.Equal("Login/Password fields can't be Empty", Ui.MessageOf(AddressOf form.btnConnect.PerformClick))
                          Assert.NotEqual("DisConnect", form.btnConnect.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub SqlLoginWithAWrongPasswordShowsTheErrorAndStaysDisconnected()
        Ui.Run(False, Sub(form)
                          FillSqlLogin(form, "wrong")
                          ' Connect wraps the MySqlException in an SmoException with the same
                          ' message, so the server's Access denied text is what the user sees.
                          Assert.Contains("Access denied", Ui.MessageOf(AddressOf form.btnConnect.PerformClick))
                          Assert.Equal("Connect", form.btnConnect.Text)
                          Assert.False(form.gbxListing.Enabled)
                      End Sub)
    End Sub

    <Fact>
    Public Sub DisconnectUnlocksTheServerNameAndDisablesListing()
        Ui.Run(True, Sub(form)
                         form.btnConnect.PerformClick()
                         Assert.Equal("Connect", form.btnConnect.Text)
                         Assert.True(form.txtServerName.Enabled)
                         Assert.False(form.gbxListing.Enabled)
                         Assert.False(form.gbxScripting.Enabled)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Ui.Run(False, Sub(main)
                          Dim form As New ServerDetails()
                          form.Show()
                          form.btnExit.PerformClick()
                          ' WinForms disposes a modeless form when it closes, so IsDisposed shows
                          ' that the Exit button closed it.
                          Assert.True(form.IsDisposed)
                      End Sub)
    End Sub
End Class
