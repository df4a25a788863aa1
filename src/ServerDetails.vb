' Connects to a SQL Server instance through SMO, lists one kind of object at a time (tables,
' stored procedures, user-defined functions, views, database DDL triggers or Agent jobs) and
' writes a generated T-SQL script for the selected item into ScriptForm. The user has to connect
' first, because the listing group stays disabled until btnConnect_Click succeeds. Each listing
' handler fills lbObjectList and records the kind in dbObjType. Scripting, job enable/disable, tab
' selection and the database-change handler all read dbObjType to know what the list holds. Most
' handlers build a fresh Server on the shared conn, while the server details and the view list
' read srv.
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Public Class ServerDetails

#Region "Declaration and Global Variables"
    ''' <summary>
    ''' Tag for the kind of object currently in lbObjectList: "TABLE", "STOREDPROCEDURE", "FUNC",
    ''' "JOB", "VIEW" or "TRIGGER". It is unset until the first listing, and then no scripting
    ''' branch matches, so only the header and footer lines are produced.
    ''' </summary>
    Dim dbObjType As String
    ''' <summary>
    ''' Opened in btnConnect_Click and shared by every handler that builds its own Server object, so
    ''' it must stay connected while listing or scripting.
    ''' </summary>
    Dim conn As ServerConnection
    ''' <summary>
    ''' Replaced on connect, at each script run and at each trigger listing, always built on the
    ''' same conn.
    ''' </summary>
    Dim srv As Server
    ''' <summary>
    ''' Set only at script time to the database at the combo's selected index.
    ''' </summary>
    Dim db As Database
#End Region
#Region "Methods defined By me.."

    ''' <summary>
    ''' This reads the field dbObjType, not the parameter, so callers set the field before calling.
    ''' </summary>
    Public Sub CallAppropriateGroupbox(ByVal dbObjecttype As String)
        tabctrlOptions.Enabled = True
        ' The nested checks come down to this: "JOB" shows the job tab and any other tag shows the
        ' general tab.
        If dbObjType <> "JOB" Then
            tabctrlOptions.SelectTab(tabpageGeneral)
        Else
            If dbObjType = "JOB" Then
                tabctrlOptions.SelectTab(tabpageJob)
            Else
                tabctrlOptions.SelectTab(tabpageGeneral)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the whole text in one concatenation before assigning it, so if any property read
    ''' throws, rtbDetails keeps its previous text and the exception is shown instead. srv must
    ''' already be set.
    ''' </summary>
    Public Sub PopulateServerDetails()
        Try
            rtbDetails.Text = "SQL Server Version: " & srv.Information.VersionString _
                                 & ControlChars.NewLine & "SQL Server Edition: " & srv.Information.Edition _
                            & ControlChars.NewLine & "Product Level:      " & srv.Information.ProductLevel _
                            & ControlChars.NewLine & "Instance Name:      " & srv.Name.ToUpper _
                            & ControlChars.NewLine & "Collation:          " & srv.Information.Collation _
                            & ControlChars.NewLine & "Operation System:   " & srv.Information.OSVersion _
                            & ControlChars.NewLine & "PhysicalMemory(MB): " & srv.Information.PhysicalMemory.ToString _
                            & ControlChars.NewLine & "Processors:         " & srv.Information.Processors.ToString _
                            & ControlChars.NewLine & "Is Clustered:       " & srv.Information.IsClustered.ToString _
                            & ControlChars.NewLine & "srv.Logins.Count:   " & srv.Logins.Count _
                            & ControlChars.NewLine & "DataBase Count:     " & srv.Databases.Count.ToString _
                            & ControlChars.NewLine & "MasterDBPath:       " & srv.Information.MasterDBPath _
                            & ControlChars.NewLine & "MasterDBLogPath:    " & srv.Information.MasterDBLogPath _
                            & ControlChars.NewLine & "ErrorLogFile:      " & srv.JobServer.ErrorLogFile _
                            & ControlChars.NewLine
        Catch ex As Exception
            MsgBox("Try again; From:NonPooledConnectionBtnSubmit; " & System.Environment.NewLine & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the combo by position 0 to Count-1, so combo index i matches srv.Databases(i), which
    ''' the listing and scripting handlers rely on. With 5 databases the label reads "(5)".
    ''' </summary>
    Public Sub PopulateDBList()
        Try
            Dim ix As Integer = 0
            Dim numDB As Integer = srv.Databases.Count
            cbDBList.Items.Clear()
            While ix < numDB
                cbDBList.Items.Add(srv.Databases.Item(ix).ToString)
                ix += 1
            End While
            lblNumDatabases.Text = "(" & numDB.ToString & ")"
            ' This raises SelectedIndexChanged, which clears a non-job object list. With no
            ' databases, setting index 0 throws and the catch below shows the exception.
            cbDBList.SelectedIndex = 0
        Catch ex As Exception
            MsgBox("Try again; From:NonPooledConnectionBtnSubmit; " & System.Environment.NewLine & ex.ToString)
        End Try

    End Sub

#End Region
#Region "ALL Events"
    ''' <summary>
    ''' Sets the disconnected state: listing and scripting are off and the progress bar is hidden
    ''' until a connection and a list exist.
    ''' </summary>
    Private Sub ServerDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.AppStarting
        Me.Text = "MS SQL Server scripter - by SBrimevel (brimevel.info)"
        txtServerName.Text = "dbdev.example"
        gbxListing.Enabled = False
        gbxScripting.Enabled = False
        pbmain.Visible = False
        Dim m_toolTip As New ToolTip
        m_toolTip.ShowAlways = True
        m_toolTip.SetToolTip(Me.cbxExcludeSysObjects, "NOTE: Including the sysobjects will increase the speed of data retrival.")
        m_toolTip.SetToolTip(ChkWithDrop, "Generates Drop statements")
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' The button caption holds the connection state: "DisConnect" means connected, and any other
    ''' caption starts a new connection. On success, listing is enabled while scripting stays off
    ''' until a list is built. Any failure restores the "Connect" caption.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Me.Cursor = Cursors.WaitCursor
        If btnConnect.Text <> "DisConnect" Then
            conn = New ServerConnection()
            conn.ServerInstance = txtServerName.Text
            conn.ApplicationName = "MS SQL SERVER SCRIPTER by SCHALLA"
            If chkUseIntegratedAuthentication.Checked Then
                conn.LoginSecure = True
            Else
                ' Rejects a SQL login with an empty user name or password before any connection
                ' attempt, and restores the cursor because the method exits early.
                If txtUserName.Text = "" Or mtxtPassword.Text = "" Then
                    MessageBox.Show("Login/Password fields can't be Empty")
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End If
                conn.LoginSecure = False
                conn.Login = txtUserName.Text
                conn.Password = mtxtPassword.Text
            End If

            Try
                ' Connecting before creating the Server means that a bad instance name or bad
                ' credentials fail here and reach the catches below.
                conn.Connect()
                srv = New Server(conn)
                btnConnect.Text = "DisConnect"
                gbxListing.Enabled = True
                gbxScripting.Enabled = False
                txtServerName.Enabled = False
                cbDBList.Enabled = True
                ' Both helpers catch their own exceptions, so a failure in one shows its message
                ' and does not stop the other or reach the catches here.
                PopulateDBList()
                PopulateServerDetails()
            Catch ex As SmoException
                MsgBox("FROM: btnConnect_Click SmoException" & System.Environment.NewLine & ex.ToString)
                btnConnect.Text = "Connect"
            Catch ex As Exception
                MsgBox("FROM: btnConnect_Click Exception" & System.Environment.NewLine & ex.ToString)
                btnConnect.Text = "Connect"
            End Try
        Else
            ' The disconnect path only reverses the UI and closes conn. srv keeps its last value.
            btnConnect.Text = "Connect"
            txtServerName.Enabled = True
            gbxListing.Enabled = False
            gbxScripting.Enabled = False
            cbDBList.Enabled = False
            conn.Disconnect()
        End If
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Lists the tables of the database at the combo's index through a fresh Server. The label and
    ''' progress maximum use the full count even when system tables are filtered out. For example,
    ''' with 40 tables of which 10 are system tables and the box checked, the list shows 30 and the
    ''' bar still counts to 40.
    ''' </summary>
    Private Sub btnGetTableList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetTableList.Click
        Me.Cursor = Cursors.WaitCursor
        lbObjectList.Items.Clear()
        pbmain.Visible = True
        Dim dbindex As Integer
        Dim tbl As Table
        Dim tSvr As New Server(conn)
        dbindex = cbDBList.SelectedIndex
        Dim numTables As Integer = tSvr.Databases(dbindex).Tables.Count
        lblObjList.Text = "Total number of Tables: " & numTables.ToString
        pbmain.Value = 0
        pbmain.Maximum = numTables
        For Each tbl In tSvr.Databases(dbindex).Tables
            If cbxExcludeSysObjects.Checked = False Then
                lbObjectList.Items.Add(tbl.Name)
            Else
                If Not tbl.IsSystemObject Then
                    lbObjectList.Items.Add(tbl.Name)
                End If
            End If
            pbmain.Value += 1
            ' Repaints on each item so the bar moves during this loop, which runs on the UI
            ' thread.
            Me.Refresh()
        Next tbl
        ' Set after the list is filled so scripting looks the selected name up in Tables.
        dbObjType = "TABLE"
        CallAppropriateGroupbox(dbObjType)
        gbxScripting.Enabled = True
        pbmain.Visible = False
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Same steps as the table listing, applied to StoredProcedures, and tags the list
    ''' "STOREDPROCEDURE".
    ''' </summary>
    Private Sub btnGetSprocList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetSprocList.Click
        Me.Cursor = Cursors.WaitCursor
        lbObjectList.Items.Clear()
        pbmain.Visible = True
        Dim sproc As StoredProcedure
        Dim dbindex As Integer
        Dim tSvr As New Server(conn)
        dbindex = cbDBList.SelectedIndex
        Dim numSprocs As Integer = tSvr.Databases(dbindex).StoredProcedures.Count
        lblObjList.Text = "Total number of Stored Procedures: " & numSprocs.ToString
        pbmain.Maximum = numSprocs
        pbmain.Value = 0
        For Each sproc In tSvr.Databases(dbindex).StoredProcedures
            If cbxExcludeSysObjects.Checked = False Then
                lbObjectList.Items.Add(sproc.Name)
            Else
                If Not sproc.IsSystemObject Then
                    lbObjectList.Items.Add(sproc.Name)
                End If
            End If
            pbmain.Value += 1
            Me.Refresh()
        Next sproc
        dbObjType = "STOREDPROCEDURE"
        CallAppropriateGroupbox(dbObjType)
        gbxScripting.Enabled = True
        pbmain.Visible = False
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Scripts the single selected item. It uses one set of options for the create script and one
    ''' for the drop script. It stacks the header, optional USE line, drop lines, create lines and
    ''' footer into arrayScript, then appends every entry to ScriptForm's text box. ScriptForm is
    ''' kept behind this form while it fills and brought to the front at the end.
    ''' </summary>
    Private Sub btnScriptSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScriptSelected.Click
        Me.Cursor = Cursors.WaitCursor
        pbmain.Visible = True
            If Me.lbObjectList.SelectedIndex >= 0 Then

                ScriptForm.Show()
                ScriptForm.SendToBack()
                pbmain.Visible = True
                ScriptForm.Visible = True
                pbmain.Value = 0
                srv = New Server(conn)
                db = srv.Databases.Item(cbDBList.SelectedIndex)
                ' Declared As Object, so the property assignments below are late-bound and
                ' resolved at run time.
                Dim optObject As Object = New ScriptingOptions
                optObject.IncludeHeaders = chkIncludeHeaders.Checked
                optObject.Indexes = chkIndexes.Checked
                optObject.DriAllKeys = chkDRIAll.Checked
                optObject.NoCollation = Not chkIncludeCollation.Checked
                optObject.SchemaQualify = chkSchemaQualify.Checked
                optObject.SchemaQualifyForeignKeysReferences = chkSchemaQualify.Checked
                ' Assigns the CheckState enum, which the late-bound set converts. Unchecked is 0
                ' and gives False.
                optObject.Permissions = chkIncludePermissions.CheckState
                Dim Dropoptions As New ScriptingOptions
                ' ScriptDrops makes Script return DROP statements instead of CREATE.
                ' IncludeIfNotExists wraps them in an existence check.
                Dropoptions.ScriptDrops = True
                Dropoptions.IncludeIfNotExists = chkIncludeIfNotExists.Checked
                Dim arrayScript As New System.Collections.Specialized.StringCollection()
                arrayScript.Add("--- Script source server: " & srv.Name)
                ' Now is converted to text with the current culture's date format.
                arrayScript.Add("--- Script generated at: " & Now)
                arrayScript.Add("--- This script is generated by Solvino Brimevel's MS SQL server Scripter (brimevel.info)" & ControlChars.NewLine)
                If chkIncludeDatabaseContext.Checked Then
                    ' The USE line takes the combo item text as the database name.
                    arrayScript.Add("Use " & cbDBList.SelectedItem.ToString)
                    arrayScript.Add("GO")
                End If
                Dim coll As New System.Collections.Specialized.StringCollection()
                Dim Dropcoll As New System.Collections.Specialized.StringCollection()
                If dbObjType = "TABLE" Then
                    Dropcoll = db.Tables.Item(Me.lbObjectList.SelectedItem).Script(Dropoptions)
                    coll = db.Tables.Item(Me.lbObjectList.SelectedItem).Script(optObject)
                    pbmain.Maximum = arrayScript.Count
                ElseIf dbObjType = "STOREDPROCEDURE" Then
                    Dropcoll = db.StoredProcedures.Item(Me.lbObjectList.SelectedItem).Script(Dropoptions)
                    coll = db.StoredProcedures.Item(Me.lbObjectList.SelectedItem).Script(optObject)
                    pbmain.Maximum = arrayScript.Count

                ElseIf dbObjType = "FUNC" Then
                    Dropcoll = db.UserDefinedFunctions.Item(Me.lbObjectList.SelectedItem).script(Dropoptions)
                    coll = db.UserDefinedFunctions.Item(Me.lbObjectList.SelectedItem).script(optObject)
                    pbmain.Maximum = arrayScript.Count

                ElseIf dbObjType = "JOB" Then
                    ' Jobs live in msdb, so the database header is replaced by a USE MSDB batch.
                    ' Dropcoll stays empty here, so the drop option adds only a lone "go" line.
                    arrayScript.Clear()
                    arrayScript.Add("USE MSDB " & ControlChars.NewLine & "GO" & ControlChars.NewLine)
                    ' Looks the job up by list position, which matches because btnGetJobList_Click
                    ' adds jobs in collection index order.
                    coll = srv.JobServer.Jobs.Item(Me.lbObjectList.SelectedIndex).Script(optObject)
                    pbmain.Maximum = arrayScript.Count

                ElseIf dbObjType = "VIEW" Then
                    Dropcoll = db.Views.Item(Me.lbObjectList.SelectedItem).script(Dropoptions)
                    coll = db.Views.Item(Me.lbObjectList.SelectedItem).script(optObject)
                    pbmain.Maximum = arrayScript.Count

                ElseIf dbObjType = "TRIGGER" Then
                    Dropcoll = db.Triggers.Item(Me.lbObjectList.SelectedItem).script(Dropoptions)
                    coll = db.Triggers.Item(Me.lbObjectList.SelectedItem).script(optObject)
                    pbmain.Maximum = arrayScript.Count
                End If
                If ChkWithDrop.Checked Then
                    For Each line As String In Dropcoll
                        arrayScript.Add(line)
                    Next
                    arrayScript.Add("go" & ControlChars.NewLine)
                End If
                For Each line As String In coll
                    ' SET lines get their own GO so they run as separate batches before the
                    ' object. GRANT lines get a "go" in front so permissions run after the object
                    ' exists. For example, SET ANSI_NULLS ON, SET QUOTED_IDENTIFIER ON, CREATE
                    ' TABLE and GRANT SELECT come out as SET, GO, SET, GO, CREATE, go, GRANT.
                    If line.StartsWith("SET QUOTED_IDENTIFIER") Or line.StartsWith("SET ANSI_NULLS") Then
                        arrayScript.Add(line & ControlChars.NewLine & "GO")
                    ElseIf line.StartsWith("GRANT") Then
                        arrayScript.Add(ControlChars.NewLine & "go " & ControlChars.NewLine & line)
                    Else
                        arrayScript.Add(line)
                    End If
                Next
                arrayScript.Add(ControlChars.NewLine & "GO" & ControlChars.NewLine & "--- End Of Script ---")
            ' Both bars are sized to the final entry count, and pbmain advances once per appended
            ' entry.
            ScriptForm.pb1.Maximum = arrayScript.Count
                pbmain.Maximum = arrayScript.Count
                For Each line As String In arrayScript
                    ' Each entry gets one trailing newline, so entries that already contain
                    ' newlines, such as the GO lines, add blank lines.
                    ScriptForm.rtbScriptBox.AppendText(line & ControlChars.NewLine)
                    pbmain.Value += 1
                    ScriptForm.Refresh()
                Next
                pbmain.Visible = False
                ScriptForm.BringToFront()
            Else
                MsgBox("please select an item from the list that you want to script.")
                ' With nothing selected, the handler closes the script form and returns before
                ' building any script.
                ScriptForm.Close()
                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If
        ScriptForm.pb1.Visible = False
        pbmain.Visible = False
        Me.Cursor = Cursors.Arrow
    End Sub
   
    Private Sub cbxExcludeSysObjects_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxExcludeSysObjects.CheckedChanged
        If cbxExcludeSysObjects.Checked Then
            ' Shows the note each time the box becomes checked, but not when it is cleared.
            MsgBox("NOTE: Including the sysobjects will increase the speed of data retrival.")
        End If
    End Sub
    ''' <summary>
    ''' Lists the SQL Agent jobs of the whole server, so the database combo is not used.
    ''' pbmain.Value serves as the loop counter, which puts job i at list position i.
    ''' </summary>
    Private Sub btnGetJobList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetJobList.Click
        Me.Cursor = Cursors.WaitCursor
        lbObjectList.Items.Clear()
        pbmain.Visible = True
        Dim tSvr As New Server(conn)
        Dim numJobs As Integer = tSvr.JobServer.Jobs.Count
        pbmain.Value = 0
        pbmain.Maximum = numJobs
        lblObjList.Text = "Total number of Jobs on " & tSvr.Name & ": " & numJobs.ToString
        While pbmain.Value < numJobs
            lbObjectList.Items.Add(tSvr.JobServer.Jobs(pbmain.Value).Name)
            pbmain.Value += 1
            Me.Refresh()
        End While
        pbmain.Visible = False
        dbObjType = "JOB"
        CallAppropriateGroupbox(dbObjType)
        gbxScripting.Enabled = True
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnDisableJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisableJob.Click
        Me.Cursor = Cursors.WaitCursor
        ' Needs the current list to be jobs and an item to be selected, because the selected index
        ' is used as the job's position in Jobs.
        If dbObjType <> "JOB" Or Me.lbObjectList.SelectedIndex < 0 Then
            MsgBox("List the Jobs by clicking on the ""Jobs"" button and select a Job to Enable of Disable")
            Me.Cursor = Cursors.Arrow
            Exit Sub
        Else
            Dim jobnum As Integer = Me.lbObjectList.SelectedIndex
            Dim tSvr As New Server(conn)
            Dim tJob As Agent.Job
            tJob = tSvr.JobServer.Jobs(jobnum)
            ' Alter sends the changed IsEnabled to the server. The message then reads the value
            ' back from the collection.
            tJob.IsEnabled = False
            tJob.Alter()
            MsgBox(tSvr.JobServer.Jobs(jobnum).Name & ".IsEnabled = " & tSvr.JobServer.Jobs(jobnum).IsEnabled.ToString)
            Me.Cursor = Cursors.Arrow
        End If

    End Sub

    Private Sub btnEnableJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnableJob.Click
        Me.Cursor = Cursors.WaitCursor
        If dbObjType <> "JOB" Or Me.lbObjectList.SelectedIndex < 0 Then
            MsgBox("List the Jobs by clicking on the ""Jobs"" button and select a Job to Enable of Disable")
            Me.Cursor = Cursors.Arrow
            Exit Sub
        Else
            Dim tSvr As New Server(conn)
            ' Sets the flag on the job at the selected position and calls Alter to write it to the
            ' server, then reads the result back for the message.
            tSvr.JobServer.Jobs(Me.lbObjectList.SelectedIndex).IsEnabled = True
            tSvr.JobServer.Jobs(Me.lbObjectList.SelectedIndex).Alter()
            MsgBox(tSvr.JobServer.Jobs(Me.lbObjectList.SelectedIndex).Name & ".IsEnabled = " & tSvr.JobServer.Jobs(Me.lbObjectList.SelectedIndex).IsEnabled.ToString)
            Me.Cursor = Cursors.Arrow
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the table listing, applied to UserDefinedFunctions, and tags the list "FUNC".
    ''' </summary>
    Private Sub btnFunctions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFunctions.Click
        Me.Cursor = Cursors.WaitCursor
        lbObjectList.Items.Clear()
        pbmain.Visible = True
        Dim func As UserDefinedFunction
        Dim dbindex As Integer
        Dim tSvr As New Server(conn)
        dbindex = cbDBList.SelectedIndex
        Dim numFunctions As Integer = tSvr.Databases(dbindex).UserDefinedFunctions.Count
        lblObjList.Text = "Total number of UserDefinedFunctions: " & numFunctions.ToString
        pbmain.Maximum = numFunctions
        pbmain.Value = 0
        For Each func In tSvr.Databases(dbindex).UserDefinedFunctions
            If cbxExcludeSysObjects.Checked = False Then
                lbObjectList.Items.Add(func.Name)
            Else
                If Not func.IsSystemObject Then
                    lbObjectList.Items.Add(func.Name)
                End If
            End If
            pbmain.Value += 1
            Me.Refresh()
        Next func
        dbObjType = "FUNC"
        CallAppropriateGroupbox(dbObjType)
        gbxScripting.Enabled = True
        pbmain.Visible = False
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub chkUseIntegratedAuthentication_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseIntegratedAuthentication.CheckedChanged
        ' With integrated authentication, btnConnect_Click ignores the login and password fields,
        ' so they are disabled.
        If chkUseIntegratedAuthentication.Checked Then
            txtUserName.Enabled = False
            mtxtPassword.Enabled = False
        Else
            txtUserName.Enabled = True
            mtxtPassword.Enabled = True
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnViews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViews.Click
        Me.Cursor = Cursors.WaitCursor
        lbObjectList.Items.Clear()
        pbmain.Visible = True
        Dim vw As View
        Dim dbindex As Integer
        ' Views are read through srv, so this list uses the connection made in btnConnect_Click.
        dbindex = cbDBList.SelectedIndex
        Dim numViews As Integer = srv.Databases(dbindex).Views.Count

        lblObjList.Text = "Total number of Views: " & numViews.ToString
        pbmain.Maximum = numViews
        pbmain.Value = 0
        ' srv is also replaced by btnScriptSelected_Click and BtnTriggers_Click, always on the
        ' same conn, so the database at this index is the same one.
        For Each vw In srv.Databases(dbindex).Views
            If cbxExcludeSysObjects.Checked = False Then
                lbObjectList.Items.Add(vw.Name)
            Else
                If Not vw.IsSystemObject Then
                    lbObjectList.Items.Add(vw.Name)
                End If
            End If
            pbmain.Value += 1
            Me.Refresh()
        Next vw
        dbObjType = "VIEW"
        CallAppropriateGroupbox(dbObjType)
        gbxScripting.Enabled = True
        pbmain.Visible = False
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Tab 0 enables both groups only while connected, which the "DisConnect" caption shows. Tab 1
    ''' disables them. Clicking tab 0 while disconnected changes nothing.
    ''' </summary>
    Private Sub TabCtrlObjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabCtrlObjects.Click
        If TabCtrlObjects.SelectedIndex = 0 And btnConnect.Text = "DisConnect" Then
            gbxListing.Enabled = True
            gbxScripting.Enabled = True
        ElseIf TabCtrlObjects.SelectedIndex = 1 Then
            gbxListing.Enabled = False
            gbxScripting.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Lists database-level DDL triggers of the selected database, not table triggers. The list is
    ''' cleared before the version check, so an early exit leaves it empty.
    ''' </summary>
    Private Sub BtnTriggers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTriggers.Click
        Me.Cursor = Cursors.WaitCursor
        lbObjectList.Items.Clear()
        srv = New Server(conn)
        Dim ver As String = srv.Information.VersionString

        ' A version string starting with "8." stops the listing with a message, and dbObjType
        ' keeps its previous value.
        If ver.StartsWith("8.") Then
            MessageBox.Show("SMO doesn't support scripting of triggers in SQL Server 2000")
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End If

        Dim dbindex As Integer = cbDBList.SelectedIndex
        Dim svrTrigCol As DatabaseDdlTriggerCollection = srv.Databases(dbindex).Triggers
        lblObjList.Text = "Total number of Triggers: " & svrTrigCol.Count.ToString
        pbmain.Maximum = svrTrigCol.Count
        pbmain.Value = 0
        For Each objTrig As DatabaseDdlTrigger In svrTrigCol
            If cbxExcludeSysObjects.Checked = False Then
                lbObjectList.Items.Add(objTrig.Name)
            Else
                If Not objTrig.IsSystemObject Then
                    lbObjectList.Items.Add(objTrig.Name)
                End If
            End If
            pbmain.Value += 1
            Me.Refresh()
        Next
        ' Tagged "TRIGGER" so scripting looks the name up in the database's Triggers collection.
        dbObjType = "TRIGGER"
        CallAppropriateGroupbox(dbObjType)
        gbxScripting.Enabled = True
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub cbDBList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDBList.SelectedIndexChanged
        ' Scripting looks the listed names up in the selected database, so a list made in another
        ' database is cleared. Jobs belong to the server and stay.
        If dbObjType <> "JOB" Then lbObjectList.Items.Clear()
    End Sub

#End Region

End Class
