Imports WindowsApplication

Public Class ListingTests

    ''' <summary>The scripting options as the designer sets them.</summary>
    Private Shared Sub DefaultOptions(ByVal form As ServerDetails)
        ' Every box is set, either checked or cleared, so each test starts from the same options.
        For Each box As CheckBox In {form.chkIncludeDatabaseContext, form.chkIncludePermissions, form.chkIncludeIfNotExists,
                                     form.ChkWithDrop, form.chkIncludeHeaders, form.chkIndexes, form.chkDRIAll}
            box.Checked = True
        Next
        form.chkIncludeCollation.Checked = False
        form.chkSchemaQualify.Checked = False
        form.cbxExcludeSysObjects.Checked = False
    End Sub

    ''' <summary>
    ''' Names come in name order because each collection query sorts by name, and each count in the
    ''' label matches the number of names.
    ''' </summary>
    <Theory>
    <InlineData("btnGetTableList", "Total number of Tables: 2", "customers,orders")>
    <InlineData("btnGetSprocList", "Total number of Stored Procedures: 1", "orders_of")>
    <InlineData("btnFunctions", "Total number of UserDefinedFunctions: 1", "order_count")>
    <InlineData("btnViews", "Total number of Views: 1", "customer_totals")>
    <InlineData("BtnTriggers", "Total number of Triggers: 1", "orders_no_negative")>
    Public Sub ListButtonsListTheSelectedDatabasesObjects(ByVal button As String, ByVal label As String, ByVal names As String)
        Ui.Run(True, Sub(form)
                         DefaultOptions(form)
                         form.cbDBList.SelectedItem = "sample"
                         ' Starting on tab 1 lets the check below show that listing moves the
                         ' options back to tab 0.
                         form.tabctrlOptions.SelectedIndex = 1
                         Ui.Click(form, button)
                         Assert.Equal(label, form.lblObjList.Text)
                         Assert.Equal(names.Split(","c), form.lbObjectList.Items.Cast(Of String))
                         Assert.Equal(0, form.tabctrlOptions.SelectedIndex)
                         Assert.True(form.gbxScripting.Enabled)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ExcludeSysObjectsLeavesOutSystemObjects()
        Ui.Run(True, Sub(form)
                         DefaultOptions(form)
                         ' Every view of the sys database counts as a system object, because
                         ' IsSystemObject judges by the database name.
                         form.cbDBList.SelectedItem = "sys"
                         form.btnViews.PerformClick()
                         Assert.Contains("host_summary", form.lbObjectList.Items.Cast(Of String))
                         ' Checking the box shows a message that starts with NOTE, and the next
                         ' listing of the same database comes back empty.
                         Assert.StartsWith("NOTE:", Ui.MessageOf(Sub() form.cbxExcludeSysObjects.Checked = True))
                         form.btnViews.PerformClick()
                         Assert.Empty(form.lbObjectList.Items)
                         form.cbxExcludeSysObjects.Checked = False
                     End Sub)
    End Sub

    ''' <summary>
    ''' The drop line is always database-qualified, because Script's DROP uses QualifiedName. The
    ''' header names the class through GetType().Name, so triggers show DatabaseDdlTrigger. With
    ''' schema qualify off, the create text keeps only the quoted name. Only the first name match
    ''' after the kind word is replaced, so the trigger's ON orders stays as the server wrote it.
    ''' </summary>
    <Theory>
    <InlineData("btnGetTableList", "customers", "DROP TABLE IF EXISTS `sample`.`customers`", "Table `sample`.`customers`", "CREATE TABLE `customers` (")>
    <InlineData("btnGetSprocList", "orders_of", "DROP PROCEDURE IF EXISTS `sample`.`orders_of`", "StoredProcedure `sample`.`orders_of`", "PROCEDURE `orders_of`(IN cust INT)")>
    <InlineData("btnFunctions", "order_count", "DROP FUNCTION IF EXISTS `sample`.`order_count`", "UserDefinedFunction `sample`.`order_count`", "FUNCTION `order_count`(cust INT) RETURNS int")>
    <InlineData("btnViews", "customer_totals", "DROP VIEW IF EXISTS `sample`.`customer_totals`", "View `sample`.`customer_totals`", "VIEW `customer_totals` AS select")>
    <InlineData("BtnTriggers", "orders_no_negative", "DROP TRIGGER IF EXISTS `sample`.`orders_no_negative`", "DatabaseDdlTrigger `sample`.`orders_no_negative`", "TRIGGER `orders_no_negative` BEFORE INSERT ON orders")>
    Public Sub ScriptSelectedScriptsEachKindFromTheServer(ByVal button As String, ByVal item As String, ByVal drop As String, ByVal header As String, ByVal create As String)
        Ui.Run(True, Sub(form)
                         DefaultOptions(form)
                         Ui.AssertInOrder(Ui.ScriptOf(form, button, item), "--- Script source server: localhost", "Use sample" & vbLf & "GO",
                                          drop, "go", "/****** Object:  " & header, create, vbLf & "GO" & vbLf & "--- End Of Script ---")
                     End Sub)
    End Sub

    <Fact>
    Public Sub OptionsShapeTheScript()
        Ui.Run(True, Sub(form)
                         DefaultOptions(form)
                         Dim script As String = Ui.ScriptOf(form, "btnGetTableList", "customers")
                         ' With Indexes and DriAllKeys on, FilterKeys keeps every key line, strips
                         ' each trailing comma and rejoins the lines with commas, so ix_city, the
                         ' last one, ends right before the closing parenthesis. Grants are grouped
                         ' per grantee with their privileges sorted, and a TABLE takes no kind
                         ' word after ON.
                         Ui.AssertInOrder(script, "PRIMARY KEY (`id`),", "UNIQUE KEY `email` (`email`),", "KEY `ix_city` (`city`)" & vbLf & ")",
                                          "go " & vbLf & "GRANT INSERT, SELECT ON `sample`.`customers` TO 'sample_login'@'%'")
                         ' With chkIncludeCollation off, no COLLATE clause may remain; Script
                         ' removes each one, whether it is written as COLLATE x or COLLATE=x.
                         Assert.DoesNotContain("COLLATE", script)

                         form.chkIncludeHeaders.Checked = False
                         form.chkIndexes.Checked = False
                         form.chkIncludePermissions.Checked = False
                         form.chkIncludeDatabaseContext.Checked = False
                         form.chkIncludeCollation.Checked = True
                         script = Ui.ScriptOf(form, "btnGetTableList", "customers")
                         ' With chkIndexes off, the KEY `ix_city` line is dropped, and the rejoin
                         ' makes UNIQUE KEY `email` the last line, without its comma, right before
                         ' the closing parenthesis.
                         Ui.AssertInOrder(script, "UNIQUE KEY `email` (`email`)" & vbLf & ")")
                         Assert.Contains("COLLATE utf8mb4_bin", script)
                         For Each absent As String In {"/******", "ix_city", "GRANT", "Use sample"}
                             Assert.DoesNotContain(absent, script)
                         Next

                         form.chkDRIAll.Checked = False
                         form.chkIndexes.Checked = True
                         form.chkSchemaQualify.Checked = True
                         ' With chkDRIAll off, the PRIMARY KEY line and the line holding FOREIGN
                         ' KEY are dropped. The plain KEY `fk_orders_customer` index stays because
                         ' indexes are on. Schema qualify puts `sample`. before the table name.
                         script = Ui.ScriptOf(form, "btnGetTableList", "orders")
                         Ui.AssertInOrder(script, "CREATE TABLE `sample`.`orders` (", "KEY `fk_orders_customer` (`customer_id`)" & vbLf & ")")
                         Assert.DoesNotContain("PRIMARY KEY", script)
                         Assert.DoesNotContain("FOREIGN KEY", script)

                         form.chkDRIAll.Checked = True
                         ' The foreign key is back, and its REFERENCES target now carries the
                         ' database, so `customers` becomes `sample`.`customers`.
                         Assert.Contains("REFERENCES `sample`.`customers` (`id`)", Ui.ScriptOf(form, "btnGetTableList", "orders"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub ScriptDropWritesADropStatementWithOrWithoutIfExists()
        Ui.Run(True, Sub(form)
                         DefaultOptions(form)
                         form.chkIncludeIfNotExists.Checked = False
                         ' Without IF EXISTS, the drop has a single space between the kind and the
                         ' name, and it comes before the create text.
                         Ui.AssertInOrder(Ui.ScriptOf(form, "btnViews", "customer_totals"), "DROP VIEW `sample`.`customer_totals`" & vbLf & "go", "CREATE")
                         form.ChkWithDrop.Checked = False
                         ' With drop off, no DROP statement appears at all.
                         Assert.DoesNotContain("DROP", Ui.ScriptOf(form, "btnViews", "customer_totals"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub ScriptSelectedWithNothingSelectedGivesItsMessage()
        Ui.Run(True, Sub(form)
                         DefaultOptions(form)
                         form.cbDBList.SelectedItem = "sample"
                         form.btnGetTableList.PerformClick()
                         form.lbObjectList.SelectedIndex = -1
                         Dim message As String = "please select an item from the list that you want to script."
                         Assert.Equal(message, Ui.MessageOf(AddressOf form.btnScriptSelected.PerformClick))
                         ' No ScriptForm is opened by the refused click.
                         Assert.Empty(Application.OpenForms.OfType(Of ScriptForm)())
                         ' Choosing another database clears a list that was made in the first.
                         form.btnGetTableList.PerformClick()
                         form.lbObjectList.SelectedItem = "customers"
                         form.cbDBList.SelectedItem = "mysql"
                         Assert.Equal(message, Ui.MessageOf(AddressOf form.btnScriptSelected.PerformClick))
                     End Sub)
    End Sub
End Class
