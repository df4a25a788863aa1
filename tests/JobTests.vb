Imports WindowsApplication

Public Class JobTests

    ''' <summary>
    ''' Matches the event by name in any schema and reads the STATUS column that Job.Load turns into
    ''' IsEnabled, so it shows what Alter wrote to the server.
    ''' </summary>
    Private Shared Function Status(ByVal job As String) As String
        Return CStr(Ui.Sql("SELECT STATUS FROM information_schema.EVENTS WHERE EVENT_NAME = @p0", job))
    End Function

    <Fact>
    Public Sub JobsListsTheServersEvents()
        Ui.Run(True, Sub(form)
                         form.btnGetJobList.PerformClick()
                         Assert.Equal("Total number of Jobs on localhost: 2", form.lblObjList.Text)
                         ' Jobs are ordered by schema and then by name, which puts these two
                         ' events in this order.
                         Assert.Equal({"purge_empty_orders", "weekly_report"}, form.lbObjectList.Items.Cast(Of String))
                         Assert.Equal(1, form.tabctrlOptions.SelectedIndex)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ScriptSelectedScriptsAJob()
        Ui.Run(True, Sub(form)
                         form.ChkWithDrop.Checked = True
                         ' The DISABLE fragment comes from SHOW CREATE EVENT, so weekly_report is
                         ' stored disabled, while purge_empty_orders is expected ENABLED in the
                         ' tests below.
                         Ui.AssertInOrder(Ui.ScriptOf(form, "btnGetJobList", "weekly_report"), "USE MSDB " & vbLf & "GO", vbLf & "go" & vbLf,
                                          "EVENT `weekly_report` ON SCHEDULE EVERY 1 WEEK", "DISABLE DO SELECT COUNT(*) FROM orders",
                                          vbLf & "GO" & vbLf & "--- End Of Script ---")
                     End Sub)
    End Sub

    <Fact>
    Public Sub DisableAndEnableJobWriteToTheServer()
        Ui.Run(True, Sub(form)
                         form.btnGetJobList.PerformClick()
                         form.lbObjectList.SelectedItem = "purge_empty_orders"
                         Assert.Equal("purge_empty_orders.IsEnabled = False", Ui.MessageOf(AddressOf form.btnDisableJob.PerformClick))
                         Assert.Equal("DISABLED", Status("purge_empty_orders"))
                         ' Re-enabling restores the state that the next test checks for, since
                         ' Alter writes to the server and the change outlasts this form.
                         Assert.Equal("purge_empty_orders.IsEnabled = True", Ui.MessageOf(AddressOf form.btnEnableJob.PerformClick))
                         Assert.Equal("ENABLED", Status("purge_empty_orders"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub EnableOrDisableWithoutAListedJobSelectedGivesItsMessage()
        Ui.Run(True, Sub(form)
                         Dim message As String = "List the Jobs by clicking on the ""Jobs"" button and select a Job to Enable of Disable"
                         form.cbDBList.SelectedItem = "sample"
                         form.btnGetTableList.PerformClick()
                         ' This selects a table, customers, so a selected item that is not a
                         ' listed job must still give the message.
                         form.lbObjectList.SelectedIndex = 0
                         form.tabctrlOptions.SelectedIndex = 1
                         Assert.Equal(message, Ui.MessageOf(AddressOf form.btnDisableJob.PerformClick))
                         ' Listing the jobs leaves no job selected, so the enable click must give
                         ' the same message.
                         form.btnGetJobList.PerformClick()
                         Assert.Equal(message, Ui.MessageOf(AddressOf form.btnEnableJob.PerformClick))
                         ' Neither refused click changed the event.
                         Assert.Equal("ENABLED", Status("purge_empty_orders"))
                     End Sub)
    End Sub
End Class
