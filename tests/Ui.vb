Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports MySqlConnector
Imports WindowsApplication

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The one main form that the tests share, shown on a UI thread of its own, and the server that
''' its clicks change.
''' </summary>
Friend Module Ui
    Private form As ServerDetails

    Sub New()
        Dim ready As New ManualResetEvent(False)
        Dim created As ServerDetails = Nothing
        Dim thread As New Thread(Sub()
                                     created = New ServerDetails()
                                     created.Show()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        ready.WaitOne()
        form = created
    End Sub

    ''' <summary>Runs the steps on the UI thread, with the form connected to localhost when asked.</summary>
    Friend Sub Run(ByVal connected As Boolean, ByVal steps As Action(Of ServerDetails))
        Dim failure As ExceptionDispatchInfo = Nothing
        form.Invoke(New MethodInvoker(Sub()
                                          Try
                                              If (form.btnConnect.Text = "DisConnect") <> connected Then
                                                  If connected Then
                                                      form.txtServerName.Text = "localhost"
                                                      form.chkUseIntegratedAuthentication.Checked = True
                                                  End If
                                                  form.btnConnect.PerformClick()
                                              End If
                                              steps(form)
                                          Catch ex As Exception
                                              failure = ExceptionDispatchInfo.Capture(ex)
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Clicks a control whose handler shows a message box; closes the box and returns its text (Mono's box keeps it in msgbox_text).</summary>
    Friend Function MessageOf(ByVal click As Action) As String
        Dim text As String = Nothing
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms
                                        If open.GetType().Name = "MessageBoxForm" Then
                                            text = CStr(open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(open))
                                            closer.Stop()
                                            open.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        click()
        closer.Dispose()
        Return text
    End Function

    ''' <summary>Clicks the form's button of that name.</summary>
    Friend Sub Click(ByVal form As ServerDetails, ByVal button As String)
        CType(form.Controls.Find(button, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>Lists with that button in sample, scripts the item from the General tab and returns the script window's text.</summary>
    Friend Function ScriptOf(ByVal form As ServerDetails, ByVal listButton As String, ByVal item As String) As String
        form.cbDBList.SelectedItem = "sample"
        Click(form, listButton)
        form.tabctrlOptions.SelectedIndex = 0
        form.lbObjectList.SelectedItem = item
        form.btnScriptSelected.PerformClick()
        Dim window As ScriptForm = Application.OpenForms.OfType(Of ScriptForm)().Single()
        Dim text As String = window.rtbScriptBox.Text.Replace(vbCr, "")
        window.Close()
        Return text
    End Function

    ''' <summary>Asserts that the parts stand in the text in this order.</summary>
    Friend Sub AssertInOrder(ByVal text As String, ByVal ParamArray parts() As String)
        Dim at As Integer = 0
        For Each part As String In parts
            Dim found As Integer = text.IndexOf(part, at, StringComparison.Ordinal)
            Assert.True(found >= 0, "missing after position " & at & ": " & part & vbLf & text)
            at = found + part.Length
        Next
    End Sub

    ''' <summary>The first column of the first row of a query, with its values as @p0, @p1, …, run on the server as the OS user.</summary>
    Friend Function Sql(ByVal query As String, ByVal ParamArray values() As Object) As Object
        Using connection As New MySqlConnection("Server=/run/mysqld/mysqld.sock;Protocol=Unix;User ID=" & Environment.UserName)
            connection.Open()
            Dim command As New MySqlCommand(query, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function
End Module
