Imports System.IO
Imports System.Reflection
Imports AppConfig
Imports SolleVik

''' <summary>
''' The jobs of the function panel's groups 06 (master data) and 08 (users and system), the pickers
''' and the help items, each run through the program's own forms as far as their visible code
''' reaches, then read back from the data files or the forms.
''' </summary>
Public Class MasterTests

    ' Fresh data opened as the start does, with what the start and the login leave behind: the
    ' main window's list of open forms, the grid colours, the owner logged in with the owner's
    ' rights, and the customer and vendor code lists.
    Private Shared Sub Start()
        ' Every test calls Start first, so each begins on freshly opened data before any list,
        ' right or code below is read from it.
        TestSession.OpenData()
        ' A new, empty list on each start, so forms that an earlier test opened are not counted by
        ' the main window's list in this one.
        SolleVik.My.MyProject.Forms.frmMDI.mFormList = New ArrayList()
        Helpers.WorkspaceHelpers.LoadThemeColors()
        Helpers.WorkspaceHelpers.LoadItemTable()
        ' The filter value has to be set before LoadRows, which loads the rows for that user;
        ' later tests switch users by repeating this pair.
        Security.RecordLookup.FilterValue = "Owner"
        Security.RecordLookup.LoadRows()
        AppData2.DatabaseService.RunStartupChecks()
        ' The code and name lists the function panel's Load reads, as far as their queries are
        ' visible (several are hidden texts).
        Try
            ' An InvalidOperationException from this call is swallowed, so Start still ends
            ' normally and the test goes on with whatever lists were read before it.
            AppData2.DatabaseService.InitializeDatabase()
        Catch ex As InvalidOperationException
        End Try
    End Sub

    ' The errors the code logged (AuditLog.WriteAuditEntry: the error, then where it stopped).
    Private Shared Function Logged() As String
        ' Each logged row becomes "MEMO1 @ MEMO2", and the rows are joined with "|": two rows give
        ' "a @ b|c @ d", and no rows give an empty string, which any DoesNotContain check passes.
        Return String.Join("|", Query("SELECT MEMO1 || ' @ ' || MEMO2 FROM TB_MENSAGENS_BOX WHERE BOX_TEXTO <> 0").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
    End Function

    ' Runs open, which shows the dialog of the type named modally, and act on that dialog once it
    ' is up (from its modal loop, not from a DoEvents inside its Load); a failure in act closes the
    ' dialog and fails the test.
    Private Shared Sub Modal(ByVal typeName As String, ByVal act As Action(Of Form), ByVal open As Action)
        ' Set inside the tick and read after open returns, since the tick runs on this same thread
        ' from the dialog's message loop.
        Dim failure As Exception = Nothing
        Dim shown As Boolean
        ' A Windows Forms timer ticks only while messages are pumped, so these ticks arrive from
        ' inside the modal loop that open starts, while open itself has not yet returned.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Returning leaves the timer running, so a later tick retries
                                   ' once the dialog's Load has finished and its own loop is
                                   ' pumping.
                                   If New Diagnostics.StackTrace().ToString().Contains("DoEvents") Then Return
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' The match is on the bare type name and only on visible
                                       ' forms, so a hidden instance of the same type is passed
                                       ' over.
                                       If f.Visible AndAlso f.GetType().Name = typeName Then
                                           ' Stopped before act runs, so that act may pump
                                           ' messages itself (a nested Modal or Answer) without
                                           ' this tick firing again and acting twice.
                                           timer.Stop()
                                           shown = True
                                           Try
                                               act(f)
                                           Catch ex As Exception
                                               ' The failure is kept for after open returns;
                                               ' closing the dialog ends its modal loop, and
                                               ' without that open would never return.
                                               failure = ex
                                               f.Close()
                                           End Try
                                           ' Only the first visible match is acted on in one tick.
                                           Exit For
                                       End If
                                   Next
                               End Sub
        ' Started just before open, because open blocks until the dialog closes and the timer is
        ' what drives the dialog meanwhile.
        timer.Start()
        Try
            open()
        Finally
            ' Disposed even when open throws, so this timer cannot tick into a later call or test.
            timer.Dispose()
        End Try
        ' Rethrown only after open has returned, with the dialog's type name in the message and
        ' the original exception kept as the inner one.
        If failure IsNot Nothing Then Throw New Exception(typeName & ": " & failure.Message, failure)
        ' If open returned without the dialog ever being visible (for example when the code
        ' refused to open it), shown is still False and the test fails here.
        Assert.True(shown, typeName & " was not shown")
    End Sub

    ' The same for a message box, answered with the result given; the count of boxes goes up.
    Friend Shared Sub Answer(ByVal result As DialogResult, ByVal open As Action, Optional ByVal count As Integer = 1)
        ' Counted across ticks, because this timer is never stopped and answers every box that
        ' comes up while open runs.
        Dim boxes As Integer
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' Boxes are found by the type name of the form that shows
                                       ' them, not by their text or caption.
                                       If f.Visible AndAlso f.GetType().Name = "MessageBoxForm" Then
                                           boxes += 1
                                           ' Setting DialogResult on a form shown modally ends its
                                           ' loop, so the code that showed the box receives this
                                           ' result and carries on.
                                           f.DialogResult = result
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            open()
        Finally
            timer.Dispose()
        End Try
        ' The count must match exactly: a box that never came, or one more than expected, fails
        ' the test; every call in this class keeps the default of one.
        Assert.Equal(count, boxes)
    End Sub

    Private Shared Function Exported(ByVal before As String()) As String
        ' Raises the Idle event, so any handler hung on it runs before the folder is listed.
        Application.RaiseIdle(EventArgs.Empty)
        ' Files present before the export are removed from the list: with before {a.csv} and now
        ' {a.csv, b.csv}, made is {b.csv}.
        Dim made As String() = Directory.GetFiles(ExportFolder, "*.csv").Except(before).ToArray()
        ' Exactly one new file is expected from one export click.
        Assert.Equal(1, made.Length)
        Return File.ReadAllText(made(0))
    End Function

    Private Shared ReadOnly Property ExportFolder As String
        Get
            ' CreateDirectory returns the folder whether or not it already existed, so callers can
            ' list it even on the first use, when GetFiles would otherwise throw on a missing
            ' folder.
            Return Directory.CreateDirectory(Path.Combine(TestSession.ProgramFolder, "ouTPutDATa")).FullName
        End Get
    End Property

    ' ----- 0602 customers -----

    ' The customer list as the function panel opens it, holding the customer Acme Trading, added
    ' through New.
    Private Shared Function OpenCustomers() As frmCustomer
        ' The code lists are read before the list form is made, as the function panel does it, so
        ' the list and its editor can see them.
        CodeTableLoader.CodeTableLoader.LoadCodes()
        Dim list As New frmCustomer
        list.Show()
        ' Each test using this helper therefore starts with exactly one customer, with the first
        ' proposed code.
        AddCustomer(list, "Acme Trading")
        Return list
    End Function

    Private Shared Sub AddCustomer(ByVal list As frmCustomer, ByVal name As String)
        ' The editor is not closed here, so the test relies on Save ending the editor's modal
        ' loop; if Save left it open, btnNew's click would not return.
        Modal("frmCustomer_edit", Sub(f)
                                      Dim editor As frmCustomer_edit = CType(f, frmCustomer_edit)
                                      editor.strFullName.Text = name
                                      editor.btnSave.PerformClick()
                                  End Sub, AddressOf list.btnNew.PerformClick)
    End Sub

    <Fact>
    Public Sub CustomersListAndExport()
        Start()
        Using list As frmCustomer = OpenCustomers()
            ' One row: the customer added by OpenCustomers.
            Assert.Equal(1, list.dgvDBList.RowCount)
            ' The snapshot has to be taken before the export click, or the new file would be among
            ' those removed.
            Dim before As String() = Directory.GetFiles(ExportFolder, "*.csv")
            list.btnExportToExcel.PerformClick()
            Assert.Contains("Acme Trading", Exported(before))
        End Using
    End Sub

    ' Two customers added through New get the codes proposed, 001 and 002, and are both listed
    ' again after a restart (the code list read anew, the list opened anew).
    <Fact>
    Public Sub NewCustomersAreSavedWithTheProposedCodesAndListedAfterARestart()
        Start()
        Using list As frmCustomer = OpenCustomers()
            AddCustomer(list, "Bolt Supplies")
            ' The list shows the second customer at once, without being reopened.
            Assert.Equal(2, list.dgvDBList.RowCount)
        End Using
        ' The second New proposes the next code after 001, so the second customer is stored as
        ' 002.
        Assert.Equal("002", Query("SELECT customer_id FROM customers WHERE fullname = 'Bolt Supplies'").Rows(0)(0))
        ' Reading the code list again and making a new list form, as at a restart, shows that both
        ' rows come from the file and not from the first form.
        CodeTableLoader.CodeTableLoader.LoadCodes()
        Using list As New frmCustomer
            list.Show()
            ' Codes in grid order, which here is also the order they were added in.
            Assert.Equal({"001", "002"}, list.dgvDBList.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("customer_id").Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub EditCustomer()
        Start()
        Using list As frmCustomer = OpenCustomers()
            ' Edit opens the editor on the current row, which is the only one, so the name shown
            ' is the customer just added.
            Modal("frmCustomer_edit", Sub(f)
                                          Dim editor As frmCustomer_edit = CType(f, frmCustomer_edit)
                                          Assert.Equal("Acme Trading", editor.strFullName.Text)
                                          editor.strAddress.Text = "1 Harbour Road"
                                          editor.btnSave.PerformClick()
                                      End Sub, AddressOf list.btnEdit.PerformClick)
            ' The grid row is updated in place after the save, not only the file.
            Assert.Equal("1 Harbour Road", list.dgvDBList.Rows(0).Cells("address").Value)
        End Using
        ' The same change is read back from the file under the customer's code 001.
        Assert.Equal("1 Harbour Road", Query("SELECT address FROM customers WHERE customer_id = '001'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub DeleteCustomer()
        Start()
        Using list As frmCustomer = OpenCustomers()
            ' Yes answers the single confirmation, and the row is then removed from the grid and
            ' the file.
            Answer(DialogResult.Yes, AddressOf list.btnDelete.PerformClick)
            Assert.Equal(0, list.dgvDBList.RowCount)
        End Using
        Assert.Equal(0, Query("SELECT * FROM customers").Rows.Count)
    End Sub

    <Fact>
    Public Sub CustomerInUseIsNotDeleted()
        Start()
        ' A row in move_accounts that names customer 001 is what makes the customer count as in
        ' use.
        Execute("INSERT INTO move_accounts (id, customer_id) VALUES (1, '001')")
        Using list As frmCustomer = OpenCustomers()
            ' Here the one box is a message answered with OK rather than a question, and the row
            ' stays in the grid and in the file.
            Answer(DialogResult.OK, AddressOf list.btnDelete.PerformClick)
            Assert.Equal(1, list.dgvDBList.RowCount)
        End Using
        Assert.Equal(1, Query("SELECT * FROM customers").Rows.Count)
    End Sub

    ' Without a name, or with a code a customer already holds (the box is read-only, so the code
    ' is put there as it would stand), New is refused with the form's message.
    <Fact>
    Public Sub NewCustomerWithoutNameOrWithATakenCodeIsRefused()
        Start()
        Using list As frmCustomer = OpenCustomers()
            Modal("frmCustomer_edit", Sub(f)
                                          Dim editor As frmCustomer_edit = CType(f, frmCustomer_edit)
                                          ' The editor proposes 002, because 001 is already held
                                          ' by the customer added before.
                                          Assert.Equal("002", editor.strCustomerID.Text)
                                          ' Saving with the name still empty is refused with one
                                          ' message, and the editor stays open.
                                          Answer(DialogResult.OK, AddressOf editor.btnSave.PerformClick)
                                          editor.strFullName.Text = "Bolt Supplies"
                                          ' Writing Text from code works even though the box is
                                          ' read-only to the user, so the taken code 001 can be
                                          ' put there.
                                          editor.strCustomerID.Text = "001"
                                          ' With a name but the taken code, saving is refused
                                          ' again with one message.
                                          Answer(DialogResult.OK, AddressOf editor.btnSave.PerformClick)
                                          ' Closed by hand, since a refused save leaves the editor
                                          ' open and Modal would otherwise wait on it.
                                          editor.Close()
                                      End Sub, AddressOf list.btnNew.PerformClick)
        End Using
        ' Neither refused save added a row, so only the first customer is on file.
        Assert.Equal(1, Query("SELECT * FROM customers").Rows.Count)
    End Sub

    ' Clicks an item of the function panel, as the user does; the panel's licence timer is stopped
    ' first, so the registration dialog does not come up over a dialog the item opens.
    Private Shared Sub PanelClick(ByVal item As Func(Of frmSMNavigation, Control))
        ' The panel is made but never shown, and Using disposes it after the click, together with
        ' any timer it owns.
        Using nav As New frmSMNavigation
            nav.timerSetRegisterPayStatus.Enabled = False
            ' The item is chosen from the live panel instance, so the control clicked belongs to
            ' the panel whose timer was just switched off.
            Click(item(nav))
        End Using
    End Sub

    Private Shared Sub Click(ByVal item As Control)
        ' OnClick is protected, so it is reached through reflection; the parameter types pick the
        ' EventArgs overload, and calling it raises Click as a user click would, which also works
        ' for labels and icons that have no PerformClick.
        item.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(item, {EventArgs.Empty})
    End Sub

    Friend Shared Sub PressKey(ByVal form As Form, ByVal key As Keys)
        ' Calls the form's own OnKeyDown, so the form's KeyDown handlers see the key, whichever
        ' child has focus.
        form.GetType().GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {New KeyEventArgs(key)})
    End Sub

    ' ----- 0601 company information -----

    <Fact>
    Public Sub CompanyInformationIsSavedAndANameIsRequired()
        Start()
        ' Opened modally from the panel's icon 0601, through PanelClick.
        Modal("frmSMCompanySetup", Sub(f)
                                       Dim setup As frmSMCompanySetup = CType(f, frmSMCompanySetup)
                                       ' Saving with no company name gives one message and keeps
                                       ' the dialog open.
                                       Answer(DialogResult.OK, AddressOf setup.btnSave.PerformClick)
                                       setup.strCompanyName.Text = "Contoso Ledger Corp"
                                       setup.strCity.Text = "Lisbon"
                                       ' This save is not wrapped in Answer, so it is expected to
                                       ' raise no box, and it has to end the dialog for Modal to
                                       ' return.
                                       setup.btnSave.PerformClick()
                                   End Sub, Sub() PanelClick(Function(nav) nav.FunctionIcon0601))
        ' The company data is read through the system connection, not through Query on the test's
        ' data file.
        Dim saved As DataTable = FinanceCommands.SqlExecutor.gSelectData_toDatatable("SELECT CompanyName, City FROM PrintCheckSetup", DatabaseModule.OpenSysConn())
        Assert.Equal("Contoso Ledger Corp", saved.Rows(0)(0))
        Assert.Equal("Lisbon", saved.Rows(0)(1))
    End Sub

    ' ----- 0603 vendors -----

    <Fact>
    Public Sub VendorsAreListedAndExported()
        Start()
        ' The vendor is written straight into its table; its code list is then read again, so the
        ' list form sees the new vendor.
        Execute("INSERT INTO TB90004 (C0002, VendorID, strFull) VALUES (2, 'V001', 'Northwind Paper')")
        CodeTableLoaderAlt.CodeTableLoaderAlt.LoadCodes()
        Using list As New frmVendor
            list.Show()
            Assert.Equal(1, list.dgvDBList.RowCount)
            Dim before As String() = Directory.GetFiles(ExportFolder, "*.csv")
            list.btnExportToExcel.PerformClick()
            Assert.Contains("Northwind Paper", Exported(before))
        End Using
    End Sub

    ' ----- 0606 user-defined item 2 -----

    <Fact>
    Public Sub NewItemTwoIsSaved()
        Start()
        Using list As New frmAuditItem_userDefine2
            ' The item list is shown first, so its New button has a form to work from.
            list.Show()
            Modal("frmAuditItem_userDefine2_edit", Sub(f)
                                                       Dim editor As frmAuditItem_userDefine2_edit = CType(f, frmAuditItem_userDefine2_edit)
                                                       editor.strUserDefine2.Text = "W01"
                                                       editor.strDescription.Text = "Stock count"
                                                       editor.btnSave.PerformClick()
                                                       ' Closed after saving, so the modal loop ends
                                                       ' whatever Save does with the editor.
                                                       editor.Close()
                                                   End Sub, AddressOf list.btnNew.PerformClick)
        End Using
        ' The saved description is looked up by the item code typed into the editor.
        Assert.Equal("Stock count", Query("SELECT DESCRIPTION FROM AuditItem WHERE userDefine2 = 'W01'").Rows(0)(0))
    End Sub

    ' A user without the edit right who double-clicks an item is refused, as by Edit.
    <Fact>
    Public Sub DoubleClickOnItemTwoNeedsTheEditRight()
        Start()
        Execute("INSERT INTO auditItem (userDefine2, DESCRIPTION) VALUES ('W01', 'Stock count')")
        ' The shared lookup table is filled from the file after the insert, so it holds the new
        ' item.
        App.Setup.SetupData.LookupTable = Query("SELECT * FROM auditItem")
        ' The user is switched to clerk, who is granted nothing anywhere in this test, and the
        ' rights are loaded again for that user.
        Security.RecordLookup.FilterValue = "clerk"
        Security.RecordLookup.LoadRows()
        Dim opened As Boolean
        ' The closer timer closes any editor that does come up, so the test ends either way and
        ' opened records the fact.
        Using list As New frmAuditItem_userDefine2, closer As New Timer With {.Interval = 50}
            list.Show()
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.OfType(Of frmAuditItem_userDefine2_edit)().ToList()
                                            opened = True
                                            f.Close()
                                        Next
                                    End Sub
            closer.Start()
            ' CellDoubleClick is raised through the grid's protected method for column 0, row 0,
            ' as a real double-click would; exactly one message, answered OK, is expected.
            Answer(DialogResult.OK, Sub() GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list.dgvDBList, {New DataGridViewCellEventArgs(0, 0)}))
        End Using
        ' The editor was never opened, so the refusal came before it.
        Assert.False(opened)
    End Sub

    <Fact>
    Public Sub RenameTheUserDefinedItems()
        Start()
        ' The rename dialog is given a navigation form through WorkspaceHelpers.NavigationForm,
        ' with that form's licence timer off; both are disposed at End Using.
        Using nav As New frmSMNavigation, dialog As New frmAuditItem_UserDefineName
            nav.timerSetRegisterPayStatus.Enabled = False
            Helpers.WorkspaceHelpers.NavigationForm = nav
            dialog.Show()
            dialog.strUserDefine1Name.Text = "Project"
            dialog.strUserDefine2Name.Text = "Work item"
            dialog.btnSave.PerformClick()
        End Using
        ' Both names are read from the first row of auditItem.
        Dim names As DataTable = Query("SELECT userDefine1Name, userDefine2Name FROM auditItem")
        Assert.Equal("Project", names.Rows(0)(0))
        Assert.Equal("Work item", names.Rows(0)(1))
    End Sub

    ' ----- 0608 units of measure -----

    ' 0608: units added in the grid are saved active, their codes made from their names; the
    ' current one deleted and saved leaves the file, and a name then typed into the remaining one
    ' is saved while still on its row.
    <Fact>
    Public Sub AddAndDeleteUnits()
        Start()
        ' Opened from the panel's icon 0608; everything below runs inside the dialog's modal loop.
        Modal("frmSMUnit", Sub(f)
                               Dim units As frmSMUnit = CType(f, frmSMUnit)
                               Dim grid As DataGridView = units.dgvDataList
                               ' Units added through the grid's table, their Active boxes left as
                               ' they are.
                               For Each unit As String In {"Box", "Kilogram"}
                                   ' Rows are added to the DataTable behind the grid, the way a
                                   ' typed row reaches it, so the grid shows them at once.
                                   Dim typed As DataRow = CType(grid.DataSource, DataTable).NewRow()
                                   typed("DESCRIPTION") = unit
                                   ' SORTING is "1" for Box and "2" for Kilogram.
                                   typed("SORTING") = If(unit = "Box", "1", "2")
                                   CType(grid.DataSource, DataTable).Rows.Add(typed)
                               Next
                               ' Save writes both rows to the file and loads the table again.
                               units.btnSave.PerformClick()
                               ' Saved and loaded again.
                               Assert.Equal(2, CType(units.dgvDataList.DataSource, DataTable).Rows.Count)
                               ' The row is found by its description, because after the reload the
                               ' order comes from the file.
                               Dim kilogram As DataGridViewRow = units.dgvDataList.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("DESCRIPTION").Value) = "Kilogram")
                               ' Delete acts on the current cell's row, so that row is Kilogram.
                               units.dgvDataList.CurrentCell = kilogram.Cells("DESCRIPTION")
                               units.btnDelete.PerformClick()
                               ' The current cell is moved to the remaining row before saving the
                               ' deletion.
                               grid.CurrentCell = grid.Rows(0).Cells("DESCRIPTION")
                               units.btnSave.PerformClick()
                               grid.CurrentCell = grid.Rows(0).Cells("DESCRIPTION")
                               ' BeginEdit(True) puts the cell in edit mode with its text
                               ' selected, so the typed name is still only in the editing control
                               ' when Save is clicked.
                               grid.BeginEdit(True)
                               grid.EditingControl.Text = "Carton"
                               ' Save has to commit the pending cell edit for the name to reach
                               ' the file.
                               units.btnSave.PerformClick()
                               ' Closing the dialog ends its modal loop, so the panel click
                               ' returns and Modal finishes.
                               units.Close()
                           End Sub, Sub() PanelClick(Function(nav) nav.FunctionIcon0608))
        Dim saved As DataTable = Query("SELECT DESCRIPTION, UNIT_NO, Active FROM SM_UNIT")
        ' Only the renamed unit is left on file.
        Assert.Equal(1, saved.Rows.Count)
        ' The unit code is made from the name, so both columns read the new name.
        Assert.Equal({"Carton", "Carton"}, {saved.Rows(0)(0), saved.Rows(0)(1)})
        ' Active is stored as True although the test never touched the box.
        Assert.Equal(True, saved.Rows(0)(2))
    End Sub

    ' A renamed unit that another user's list deleted meanwhile cannot be saved: after the message
    ' the new name stays in the list instead of being thrown away by a reload.
    <Fact>
    Public Sub UnitSaveThatFailsKeepsTheEdit()
        Start()
        ' Two instances of the same form on the same file play two users.
        Using mine As New frmSMUnit, other As New frmSMUnit
            mine.Show()
            Dim typed As DataRow = CType(mine.dgvDataList.DataSource, DataTable).NewRow()
            typed("DESCRIPTION") = "Box"
            ' mine adds Box and saves it, so the file holds one unit before other is shown.
            CType(mine.dgvDataList.DataSource, DataTable).Rows.Add(typed)
            mine.btnSave.PerformClick()
            other.Show()
            ' other loads Box on Show, deletes it in its own table and saves, so the file no
            ' longer holds it.
            CType(other.dgvDataList.DataSource, DataTable).Rows(0).Delete()
            other.btnSave.PerformClick()
            ' mine still holds the row it loaded, and the rename goes into that stale row.
            CType(mine.dgvDataList.DataSource, DataTable).Rows(0)("DESCRIPTION") = "Carton"
            ' The failed save is expected to give exactly one message.
            Answer(DialogResult.OK, AddressOf mine.btnSave.PerformClick)
            ' After the message the row in mine's table still reads Carton.
            Assert.Equal("Carton", CType(mine.dgvDataList.DataSource, DataTable).Rows(0)("DESCRIPTION"))
        End Using
    End Sub

    ' ----- pickers -----

    <Fact>
    Public Sub CustomerAndVendorPickerListsBoth()
        Start()
        ' OpenCustomers saves one customer; only the list is closed, and the customer stays on
        ' file.
        OpenCustomers().Close()
        Execute("INSERT INTO TB90004 (C0002, VendorID, strFull) VALUES (2, 'V001', 'Northwind Paper')")
        CodeTableLoaderAlt.CodeTableLoaderAlt.LoadCodes()
        ' SelectCompany with code C001 is what opens the picker of customers and vendors.
        Modal("frmSMInputRelateCompany", Sub(f)
                                             Dim picker As frmSMInputRelateCompany = CType(f, frmSMInputRelateCompany)
                                             ' One row in each grid: the one customer and the one
                                             ' vendor.
                                             Assert.Equal(1, picker.dgvCustomer.RowCount)
                                             Assert.Equal(1, picker.dgvVendor.RowCount)
                                             ' The customer the list saved and the vendor on file.
                                             Assert.Equal("Acme Trading", picker.dgvCustomer.Rows(0).Cells("fullname").Value)
                                             Assert.Equal("Northwind Paper", picker.dgvVendor.Rows(0).Cells("strFull").Value)
                                             picker.Close()
                                         End Sub, Sub() CodeTableLoader.CodeTableLoader.SelectCompany("C001"))
    End Sub

    ' OK on an item 2 without a value says so instead of failing.
    <Fact>
    Public Sub ItemTwoPickerRefusesAnItemWithoutAValue()
        Start()
        ' The lookup table is replaced by one with a single UserDefine2 column and one row whose
        ' value is DBNull.
        App.Setup.SetupData.LookupTable = New DataTable
        App.Setup.SetupData.LookupTable.Columns.Add("UserDefine2")
        App.Setup.SetupData.LookupTable.Rows.Add(DBNull.Value)
        Modal("frmSMInputUserDefine2", Sub(f)
                                           Dim picker As frmSMInputUserDefine2 = CType(f, frmSMInputUserDefine2)
                                           ' The empty row is selected, so OK has something to act
                                           ' on.
                                           picker.dgvDataList.Rows(0).Selected = True
                                           ' OK gives one message and no exception, which would
                                           ' have failed the test through Modal.
                                           Answer(DialogResult.OK, AddressOf picker.btnOK.PerformClick)
                                           ' Closed by hand, since a refused OK leaves the picker
                                           ' open.
                                           picker.Close()
                                       End Sub, Sub() App.Setup.SetupData.EditUserDefine2(""))
    End Sub

    <Fact>
    Public Sub OtherPickersHandBackTheCodeGivenWhenNothingIsPicked()
        Start()
        Dim picked As New List(Of String)
        ' One act for all five pickers: it types into the search box when the form has one
        ' (searched through child controls too), then closes without a pick.
        Dim act As Action(Of Form) = Sub(f)
                                         Dim search As Control = f.Controls.Find("txtPinYin", True).FirstOrDefault()
                                         If search IsNot Nothing Then search.Text = "1"
                                         f.Close()
                                     End Sub
        ' Each entry point returns the code after its picker closes, and that code is collected in
        ' call order.
        Modal("frmSMInputDepartment", act, Sub() picked.Add(App.Departments.DepartmentData.EditDepartment("D1")))
        Modal("frmSMInputEmployee", act, Sub() picked.Add(App.Pages.PageData.ShowEmployeeInput("E1")))
        Modal("frmSMInputUserDefine1", act, Sub() picked.Add(App.Setup.SetupData.EditUserDefine1("U1")))
        Modal("frmSMInputUserDefine2", act, Sub() picked.Add(App.Setup.SetupData.EditUserDefine2("U2")))
        ' The GL code picker takes a second argument, passed here as Nothing.
        Modal("frmSMInputGLCode", act, Sub() picked.Add(Tracking.DatabaseHelper.PromptForGlCode("1001", Nothing)))
        ' Nothing picked: each hands back the code it was given.
        Assert.Equal({"D1", "E1", "U1", "U2", "1001"}, picked.ToArray())
    End Sub

    ' F2 in the employee picker opens the employee list, as its label 编辑F2 says.
    <Fact>
    Public Sub EmployeePickerEditsByF2()
        Start()
        Modal("frmSMInputEmployee", Sub(f)
                                        ' The nested Modal runs while the outer timer is already
                                        ' stopped, so only the inner timer sees the employee list
                                        ' that F2 opens and closes it; the picker is closed after
                                        ' that.
                                        Modal("frmEmployee", Sub(list) list.Close(), Sub() PressKey(f, Keys.F2))
                                        f.Close()
                                    End Sub, Sub() App.Pages.PageData.ShowEmployeeInput("E1"))
    End Sub

    ' ----- 0801 change one's own password -----

    <Fact>
    Public Sub ChangeOwnPasswordRefusesAWrongOldOneAndTheNewOneLogsIn()
        Start()
        Modal("frmSMChangePassword", Sub(f)
                                         Dim dialog As frmSMChangePassword = CType(f, frmSMChangePassword)
                                         ' The dialog shows the user set at Start.
                                         Assert.Equal("Owner", dialog.txtUserName.Text)
                                         ' Single-line, so the boxes show the mask and not the passwords.
                                         Assert.All({dialog.txtOldPassword, dialog.txtNewPassword, dialog.txtConfirmPassword}, Sub(box) Assert.False(box.Multiline))
                                         ' The wrong old password is "9": the check on the next
                                         ' lines shows the stored one is still the hash of "1".
                                         dialog.txtOldPassword.Text = "9"
                                         dialog.txtNewPassword.Text = "2"
                                         dialog.txtConfirmPassword.Text = "2"
                                         ' A wrong old password gives one message, and the dialog
                                         ' stays open.
                                         Answer(DialogResult.OK, AddressOf dialog.btnSave.PerformClick)
                                         ' The stored value is still the hash of "1", so the
                                         ' refusal wrote nothing.
                                         Assert.Equal(CryptoHelpers.PasswordHasher.HashPassword("1", "YOUR_ENCRYPTION_KEY"), Query("SELECT UserPassword FROM tblUserCreation WHERE UserName = 'Owner'").Rows(0)(0))
                                         dialog.txtOldPassword.Text = "1"
                                         ' With the right old password the save gives one message,
                                         ' and the dialog has to end so that Modal returns.
                                         Answer(DialogResult.OK, AddressOf dialog.btnSave.PerformClick)
                                     End Sub, Sub() PanelClick(Function(nav) nav.FunctionIcon0801))
        ' The login then has to refuse "1" and take "2".
        LoginRefusesThenTakes("1", "2")
    End Sub

    ' The login refuses the old password and takes the new one.
    Private Shared Sub LoginRefusesThenTakes(oldPassword As String, newPassword As String)
        ' The login form is shown without being modal, so its buttons can be clicked straight from
        ' the test.
        Using login As New frmSMLogin
            login.Show()
            login.txtPassword.Text = oldPassword
            ' A refused password gives one message and leaves the login form visible.
            Answer(DialogResult.OK, AddressOf login.btnOK.PerformClick)
            Assert.True(login.Visible)
            login.txtPassword.Text = newPassword
            ' No Answer here: a correct password raises no box and hides the login form.
            login.btnOK.PerformClick()
            Assert.False(login.Visible)
        End Using
        ' The navigation form that WorkspaceHelpers holds after the login is closed, so it does
        ' not stay open into the next step.
        Helpers.WorkspaceHelpers.NavigationForm.Close()
    End Sub

    ' ----- 0802 users and permissions -----

    ' Adds a user through the panel's New user dialog.
    Private Shared Sub NewUser(ByVal manager As frmSMUserPermission, ByVal name As String, ByVal password As String)
        Modal("frmSMUserPermission_newUser", Sub(f)
                                                 Dim dialog As frmSMUserPermission_newUser = CType(f, frmSMUserPermission_newUser)
                                                 ' Both password boxes must be single-line, so that
                                                 ' they mask what is typed.
                                                 Assert.False(dialog.strPassword.Multiline OrElse dialog.strConfirmPassword.Multiline)
                                                 dialog.strUserName.Text = name
                                                 dialog.strPassword.Text = password
                                                 dialog.strConfirmPassword.Text = password
                                                 ' The save is not wrapped in Answer, so adding a
                                                 ' user must raise no box and must end the dialog.
                                                 dialog.btnSave.PerformClick()
                                             End Sub, AddressOf manager.btnNewUser.PerformClick)
    End Sub

    Private Shared Function Users(ByVal manager As frmSMUserPermission) As String()
        ' User codes in grid order, so the checks below also test the order.
        Return manager.dgvUserList.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("UserCode").Value)).ToArray()
    End Function

    <Fact>
    Public Sub AddedUserIsListedLogsInAndIsRefusedWhatWasNotGranted()
        Start()
        Using manager As New frmSMUserPermission
            manager.Show()
            ' Fresh data holds only the owner.
            Assert.Equal({"Owner"}, Users(manager))
            NewUser(manager, "clerk", "pw")
            ' After the add, clerk is listed before Owner.
            Assert.Equal({"clerk", "Owner"}, Users(manager))
        End Using
        ' Nothing was logged from the user form while it listed and added the user.
        Assert.DoesNotContain("frmSMUserPermission", Logged())
        Using login As New frmSMLogin
            login.Show()
            login.txtUserName.Text = "clerk"
            login.txtPassword.Text = "pw"
            ' Logging in as the new user raises no box.
            login.btnOK.PerformClick()
        End Using
        Helpers.WorkspaceHelpers.NavigationForm.Close()
        ' The login has switched the user the rights are kept for to clerk.
        Assert.Equal("clerk", Security.RecordLookup.FilterValue)
        ' The new user was granted nothing, so 0802 is missing from its rights.
        Assert.False(Security.RecordLookup.ContainsValue("0802"))
    End Sub

    <Fact>
    Public Sub TickRightsSaveAndDeleteAUser()
        Start()
        Using manager As New frmSMUserPermission
            manager.Show()
            NewUser(manager, "clerk", "pw")
            ' The clerk row is found by name, so that the rights shown and saved are the clerk's.
            manager.dgvUserList.CurrentCell = manager.dgvUserList.Rows(Array.IndexOf(Users(manager), "clerk")).Cells("UserCode")
            ' Every right is ticked, then one is unticked, so a wrong save would show up as one
            ' box too many or too few.
            manager.btnCheckAll.PerformClick()
            manager.SMSysError.Checked = False
            manager.btnSave.PerformClick()
        End Using
        Using manager As New frmSMUserPermission
            manager.Show()
            manager.dgvUserList.CurrentCell = manager.dgvUserList.Rows(Array.IndexOf(Users(manager), "clerk")).Cells("UserCode")
            ' Only the direct CheckBox children of the permission page are taken; the same array
            ' is read again after each change of user.
            Dim boxes As CheckBox() = manager.pagePermission.Controls.OfType(Of CheckBox)().ToArray()
            ' After the form is reopened, the only unticked box is SMSysError, so the clerk's
            ' rights came back from the file.
            Assert.Equal({"SMSysError"}, boxes.Where(Function(b) Not b.Checked).Select(Function(b) b.Name).ToArray())
            ' The owner, with no rights saved, shows none of the clerk's ticked.
            manager.dgvUserList.CurrentCell = manager.dgvUserList.Rows(Array.IndexOf(Users(manager), "Owner")).Cells("UserCode")
            ' No box is ticked for the owner, so the rights shown follow the selected row.
            Assert.DoesNotContain(boxes, Function(b) b.Checked)
            manager.dgvUserList.CurrentCell = manager.dgvUserList.Rows(Array.IndexOf(Users(manager), "clerk")).Cells("UserCode")
            manager.btnCheckNone.PerformClick()
            ' CheckNone unticks every box of the page.
            Assert.DoesNotContain(boxes, Function(b) b.Checked)
            ' The delete takes one confirmation, answered Yes, and leaves only Owner listed.
            Answer(DialogResult.Yes, AddressOf manager.btnDeleteUser.PerformClick)
            Assert.Equal({"Owner"}, Users(manager))
        End Using
        ' Nothing was logged from the user form during any of the steps.
        Assert.DoesNotContain("frmSMUserPermission", Logged())
    End Sub

    ' ----- 0803 local display options -----

    <Fact>
    Public Sub LocalOptionsAreKept()
        Start()
        ' A 4 x 4 bitmap is written into the program folder to serve as the desktop picture.
        Dim picture As String = Path.Combine(TestSession.ProgramFolder, "desk.bmp")
        Using image As New Bitmap(4, 4)
            image.Save(picture)
        End Using
        Modal("frmSMLocalOption", Sub(f)
                                      Dim options As frmSMLocalOption = CType(f, frmSMLocalOption)
                                      ' The style option is clicked through its protected OnClick,
                                      ' as a user would click it.
                                      Click(options.Style2)
                                      options.txtDesktopBackgroundPicture.Text = picture
                                      ' OK has to end the dialog for Modal to return.
                                      options.btnOK.PerformClick()
                                  End Sub, Sub() PanelClick(Function(nav) nav.FunctionIcon0803))
        ' The colour this test expects for Style2 is already applied to the grid header colour in
        ' memory.
        Assert.Equal(Color.FromArgb(110, 195, 201).ToArgb(), Helpers.WorkspaceHelpers.HeaderBackColor.ToArgb())
        ' Kept in the local options of the base system file; the next run shows the picture again.
        Dim kept As DataTable = FinanceCommands.SqlExecutor.gSelectData_toDatatable("SELECT DesktopBackgroundPicture, GridHeaderBackColor FROM LocalOption", DatabaseModule.OpenSysConn())
        Assert.Equal(picture, kept.Rows(0)(0))
        ' The colour is stored as the text of its ARGB integer.
        Assert.Equal(CStr(Color.FromArgb(110, 195, 201).ToArgb()), kept.Rows(0)(1))
        Using again As New frmSMLocalOption
            again.Show()
            ' A new options form reads the stored picture path back into its box.
            Assert.Equal(picture, again.txtDesktopBackgroundPicture.Text)
        End Using
    End Sub

    ' ----- 0805 system error log -----

    <Fact>
    Public Sub ErrorLogViewExportClear()
        Start()
        ' One row is put into the error log, so the grid shows exactly one row.
        Execute("INSERT INTO 错误日志记录表 (事件编号, 事件类型, 事件发生时间, 功能细节描述, 事件等级, 操作员) VALUES ('E1', 'DB', '2024-03-01 10:00:00', 'Disk full', 'High', 'Owner')")
        ' A header style of the log grid, as the setting rows hold them; it stays after clearing.
        Execute("INSERT INTO TblSetupOption (type, [index], optionTable, optionElement, width, zh, readonly, [cellstyle.alignment]) VALUES ('style', '事件编号', 'frmSMSysError', 'dgvDBList', 90, 'No.', 0, 'left')")
        ' The item table is loaded again after the insert, so the style row just added can reach
        ' the log grid.
        Helpers.WorkspaceHelpers.LoadItemTable()
        Using log As New frmSMSysError
            log.Show()
            Assert.Equal(1, log.dgvDBList.RowCount)
            Dim before As String() = Directory.GetFiles(ExportFolder, "*.csv")
            log.btnExport.PerformClick()
            ' The export file holds the event's text.
            Assert.Contains("Disk full", Exported(before))
            ' Clearing takes one confirmation, answered Yes, and empties the grid.
            Answer(DialogResult.Yes, AddressOf log.btnClear.PerformClick)
            Assert.Equal(0, log.dgvDBList.RowCount)
            ' The column keeps the header text taken from the setting row after clearing.
            Assert.Equal("No.", log.dgvDBList.Columns("事件编号").HeaderText)
        End Using
        ' The log rows are gone from the file as well.
        Assert.Equal(0, Query("SELECT * FROM 错误日志记录表").Rows.Count)
    End Sub

    ' ----- 0806 registration -----

    <Fact>
    Public Sub RegistrationShowsTheMachineCodeAndIsRefused()
        Start()
        Using dialog As New frmSMRegisterPay
            dialog.Show()
            Dim waited As DateTime = Now
            ' The machine code may be filled in only after Show returns, so messages are pumped
            ' until the box has text or five seconds pass.
            While dialog.txtComputerID.Text = "" AndAlso Now < waited.AddSeconds(5)
                Application.DoEvents()
            End While
            ' The code shown must equal what GetMachineId returns.
            Assert.Equal(PermissionGuard.CacheRefresher.GetMachineId(), dialog.txtComputerID.Text)
            dialog.txtRegisterID.Text = "ORDER-1"
            dialog.txtPayStartDate.Text = "2024/01/01"
            dialog.txtPayEndDate.Text = "2024/12/31"
            dialog.txtPayCode.Text = "PAY1"
            ' Registering takes one question, answered Yes, before the order is sent.
            Answer(DialogResult.Yes, AddressOf dialog.btnRegisterPay.PerformClick)
            ' The stand-in registration server finds no such order.
            Assert.StartsWith("软件找不到订单", dialog.labelRegisterStatusDesc.Text)
            ' The order number is stored even though the order was refused.
            Assert.Equal("ORDER-1", Query("SELECT c_register_id FROM t_register_pay_info").Rows(0)(0))
            ' A second order is stored in the place of the first (the dialog keeps one row) and
            ' refused too.
            dialog.txtRegisterID.Text = "ORDER-2"
            dialog.txtPayCode.Text = "PAY2"
            ' The second order again takes one question, answered Yes.
            Answer(DialogResult.Yes, AddressOf dialog.btnRegisterPay.PerformClick)
            Assert.StartsWith("软件找不到订单", dialog.labelRegisterStatusDesc.Text)
        End Using
        Dim orders As DataTable = Query("SELECT c_register_id || '|' || feixiangma FROM t_register_pay_info")
        ' A single row remains, holding the second order's number and pay code joined by "|".
        Assert.Equal({"ORDER-2|PAY2"}, orders.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
        ' No registration took effect.
        Assert.False(Registration.LicenseState.IsRegistered())
    End Sub

    <Fact>
    Public Sub TheRegistrationNagAppearsAtStart()
        Start()
        Using nav As New frmSMNavigation
            ' The panel's registration check is called through reflection with no sender, as its
            ' Load would call it, without the panel being shown; on fresh data it must bring up
            ' the registration dialog, which is then closed.
            Modal("frmSMRegisterPay", Sub(f) f.Close(), Sub() nav.GetType().GetMethod("OnLoadCheckRegistration", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(nav, {Nothing, EventArgs.Empty}))
        End Using
    End Sub

    ' ----- 0807 system information -----

    <Fact>
    Public Sub SystemInformation()
        Start()
        Modal("frmSMSystemInformation", Sub(f)
                                            Dim info As frmSMSystemInformation = CType(f, frmSMSystemInformation)
                                            ' The current user is the one set at Start.
                                            Assert.Equal("Owner", info.txtCurrentUser.Text)
                                            Assert.Equal(Environment.MachineName, info.txtComputerName.Text)
                                            ' The resolution is shown as width, " x ", height: a
                                            ' 1920 by 1080 screen reads "1920 x 1080".
                                            Assert.Equal(Screen.PrimaryScreen.Bounds.Width & " x " & Screen.PrimaryScreen.Bounds.Height, info.txtResolution.Text)
                                            info.Close()
                                        End Sub, Sub() PanelClick(Function(nav) nav.FunctionIcon0807))
    End Sub

    ' ----- help, about, web links, F2 -----

    <Fact>
    Public Sub AboutAndItsWebLinkWhoseFailureTheCodeCatches()
        Start()
        Using about As New frmSMAbout
            about.Show()
            ' Mono's Process.Start of a URL throws even where xdg-open is present; the link's own
            ' Catch takes it and the window stays as it is.
            Click(about.labelWebSiteValue)
            ' The window is still visible after the link click, so the link's failure did not
            ' escape as an exception.
            Assert.True(about.Visible)
            about.btnOK.PerformClick()
            ' OK hides the window.
            Assert.False(about.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub HelpWithoutItsFileSaysSoAndF2SwitchesTheLanguage()
        Start()
        Using about As New frmSMAbout
            about.Show()
            ' F1 with no help file present raises one message, answered OK.
            Answer(DialogResult.OK, Sub() PressKey(about, Keys.F1))
            ' The program's own default; an earlier start may have set it from the system language.
            Helpers.WorkspaceHelpers.ReportType = "zh"
            Dim before As String = Helpers.WorkspaceHelpers.ReportType
            PressKey(about, Keys.F2)
            ' The first F2 changes the language value to something other than "zh".
            Assert.NotEqual(before, Helpers.WorkspaceHelpers.ReportType)
            PressKey(about, Keys.F2)
            ' A second F2 brings back the value set before, so F2 switches back and forth.
            Assert.Equal(before, Helpers.WorkspaceHelpers.ReportType)
        End Using
    End Sub

    ' 0801 for a user added in 0802: the password is changed where the login reads it, so the
    ' login refuses the old one and takes the new one.
    <Fact>
    Public Sub AddedUserChangesItsPassword()
        Start()
        Using manager As New frmSMUserPermission
            manager.Show()
            ' The user is added through the permission form, so the password is stored where that
            ' form writes it.
            NewUser(manager, "clerk", "pw")
        End Using
        ' Only the filter value changes to clerk; LoadRows is not called again, so the rights
        ' loaded for Owner at Start stay.
        Security.RecordLookup.FilterValue = "clerk"
        Modal("frmSMChangePassword", Sub(f)
                                         Dim dialog As frmSMChangePassword = CType(f, frmSMChangePassword)
                                         dialog.txtOldPassword.Text = "pw"
                                         dialog.txtNewPassword.Text = "new"
                                         dialog.txtConfirmPassword.Text = "new"
                                         Answer(DialogResult.OK, AddressOf dialog.btnSave.PerformClick)
                                         ' The new hash is looked up in tbSMUserPermission under
                                         ' the clerk's name, not in the owner's table
                                         ' tblUserCreation.
                                         Assert.Equal(CryptoHelpers.PasswordHasher.HashPassword("new", "P_"), Query("SELECT mUserPassword FROM tbSMUserPermission WHERE mUserName = 'clerk'").Rows(0)(0))
                                     End Sub, Sub() PanelClick(Function(nav) nav.FunctionIcon0801))
        ' The login then has to refuse "pw" and take "new".
        LoginRefusesThenTakes("pw", "new")
    End Sub

End Class
