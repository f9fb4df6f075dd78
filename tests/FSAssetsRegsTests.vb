Imports System.Reflection
Imports MySql.Data.MySqlClient

''' <summary>
''' Opens FSAssetsRegs as the menu program does (DLLModule and DBFunctions set, branches loaded
''' from the database) against the MariaDB database named by FSASSETSREGS_TEST_DB, whose tables
''' come from src/schema.sql.
''' </summary>
<TestFixture>
Public Class FSAssetsRegsTests
    ''' <summary>
    ''' Drives the FSAssetsRegs form the way a user would, against a real MariaDB database, and
    ''' checks what it shows, saves and prints. The branches and account tables are filled once for
    ''' the fixture. Before each test the transaction tables are emptied and every DLLModule and
    ''' DBFunctions value is set afresh. Each test then seeds rows through Tran and Link, opens the
    ''' form, clicks its items and reads grid cells, labels and dialog texts through the helpers at
    ''' the end. Dialogs closes modal boxes from a timer so that clicks which open one still return.
    ''' </summary>
    Private ReadOnly ConnStr As String = Environment.GetEnvironmentVariable("FSASSETSREGS_TEST_DB")
    Private ReadOnly FromDate As New Date(2026, 3, 1)
    Private ReadOnly ToDate As New Date(2026, 3, 31)
    Private form As FSASSETSREGS.FSAssetsRegs

    <OneTimeSetUp>
    Public Sub CreateAccounts()
        Exec("delete from branches")
        Exec("delete from glaccts")
        ' Branch codes mix numbers and the letter A, so a non-numeric code is listed, checked and
        ' filtered like the others.
        Exec("insert into branches values (@p0,@p1),(@p2,@p3),(@p4,@p5)", 1, "Head Office", 2, "City Branch", "A", "Depot")
        ' Each string splits on spaces into branch, account, name and group, so an account name
        ' here must be one word; only the ASSETS accounts are expected in the grid.
        For Each acct In {"1 1001 Cash ASSETS", "1 1002 Bank ASSETS", "1 3001 Sales INCOME", "2 1001 Cash ASSETS", "A 1001 Cash ASSETS"}
            ' The String array from Split is passed straight as the ParamArray, so its four parts
            ' bind to @p0 to @p3 in order.
            Exec("insert into glaccts values (@p0,@p1,@p2,@p3)", acct.Split(" "c))
        Next
    End Sub

    <SetUp>
    Public Sub SetUpHost()
        Exec("delete from gltran")
        Exec("delete from gltranlink")
        DBFunctions.dsnCompType = "MYSQL"
        DBFunctions.dsnCompStr = ConnStr
        ' A fresh temporary folder for each test keeps one test's saved date files from being read
        ' by the next; CloseForm deletes it.
        DLLModule.sStartupPath = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(IO.Path.Combine(DLLModule.sStartupPath, "parameters"))
        DLLModule.sComponentPath = TestContext.CurrentContext.TestDirectory
        DLLModule.sMenudesc = "Assets Register"
        DLLModule.sCompName = "Test Co"
        DLLModule.scompnameprint = "TEST CO PRINT"
        DLLModule.sUserId = "tester"
        DLLModule.sAccess = "1111111"
        DLLModule.sBranCode = "1"
        DLLModule.sYearTag = ""
        DLLModule.sDtQuery = "yyyy-MM-dd"
        DLLModule.sDTDefaultFMT = "dd/MMM/yyyy"
        DLLModule.sReportLimitDays = 0
        DLLModule.mdatefm = FromDate
        DLLModule.mdateto = ToDate
        ' Loaded with the same query as the host, so the rowid column comes first and the branch
        ' list follows brancode order.
        DLLModule.dtbranches = DBFunctions.getdataseq(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, "select brancode,brandesc from branches order by brancode")
        DLLModule.snoofbranches = DLLModule.dtbranches.Rows.Count
    End Sub

    <TearDown>
    Public Sub CloseForm()
        ' Disposing the form before the folder is deleted frees the window before the next test
        ' opens another.
        If form IsNot Nothing Then form.Dispose()
        IO.Directory.Delete(DLLModule.sStartupPath, True)
    End Sub

    ' --- what the user does with the form ---

    <Test>
    Public Sub OpenForm_ShowsTitleDatesAndBranchesWithTheUsersChecked()
        OpenForm()
        ' The expected title ends with the file version of the assembly that holds the form, so it
        ' follows whatever version that build carries.
        Dim version = FileVersionInfo.GetVersionInfo(GetType(FSASSETSREGS.FSAssetsRegs).Assembly.Location).FileVersion
        Assert.That(form.Text, [Is].EqualTo("Assets Register @ Test Co (tester) Rel. " & version))
        Assert.That(Item("cmdPrnt").Visible, [Is].True)
        Assert.That(Picker("datefm").Value, [Is].EqualTo(FromDate))
        Assert.That(Picker("dateto").Value, [Is].EqualTo(ToDate))
        Assert.That(Branches.Items.Cast(Of String), [Is].EqualTo({"1 - Head Office", "2 - City Branch", "A - Depot"}))
        Assert.That(Branches.CheckedItems.Cast(Of String), [Is].EqualTo({"1 - Head Office"}))
        Assert.That(Branches.Visible And Ctl("BranAll").Visible And Ctl("BranDefault").Visible, [Is].True)
    End Sub

    <Test>
    Public Sub Show_ListsEachAssetsAccountSplitIntoDebitAndCreditWithTotals()
        Tran(1, "2026-02-10", "1001", 500, 1)
        Tran(1, "2026-03-05", "1001", 800, -1)
        Link(1, "2026-03-10", "1002", 300, "1001", 300)
        OpenForm()
        Click("cmdShow")
        ' The six amounts in a row work as opening, period and closing debit then credit. For
        ' Cash, 500 debited in February opens as debit 500; March credits are 800 plus the 300
        ' linked against Bank, making 1100; 500 less 1100 closes as credit 600.
        Assert.That(Grid(), [Is].EqualTo({"1 1001 Cash 500 0 0 1100 0 600", "2 1002 Bank 0 0 300 0 300 0"}))
        Assert.That(DataGrid.Columns("rowid").HeaderText, [Is].EqualTo("S.No."))
        ' Totals add the closing columns: debit 300 and credit 600, with the difference 300 less
        ' 600 giving -300.
        Assert.That({Ctl("tdebit").Text, Ctl("tcredit").Text, Ctl("diffamnt").Text}, [Is].EqualTo({"300", "600", "-300"}))
    End Sub

    <Test>
    Public Sub SelectAll_ChecksEveryBranch()
        OpenForm()
        Ctl(Of Button)("BranAll").PerformClick()
        Assert.That(Branches.CheckedItems.Count, [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub SelectDefault_ChecksTheUsersBranchOnly()
        For Each branch In {"2 - City Branch", "A - Depot"}
            ' The first character is the branch code here, since every code in the fixture is one
            ' character long.
            DLLModule.sBranCode = branch.Substring(0, 1)
            OpenForm()
            Ctl(Of Button)("BranAll").PerformClick()
            Ctl(Of Button)("BranDefault").PerformClick()
            Assert.That(Branches.CheckedItems.Cast(Of String), [Is].EqualTo({branch}))
        Next
    End Sub

    <Test>
    Public Sub Print_OpensTheHtmlPreviewAsADialog()
        Tran(1, "2026-03-05", "1001", 800, 1)
        OpenForm()
        Click("cmdShow")
        ' The preview has no msgbox_text field, so Dialogs reports its type name instead.
        Assert.That(Dialogs(Sub() Click("cmdPrnt")), [Is].EqualTo({"ShowHTMLRpt"}))
    End Sub

    <Test>
    Public Sub ExportToExcel_WithAnEmptyGrid_SaysNoData()
        OpenForm()
        Assert.That(Dialogs(Sub() Item("ExportToExcelToolStripMenuItem").PerformClick()), [Is].EqualTo({"No Data Exist to Export!"}))
    End Sub

    <Test>
    Public Sub Close_CloseButtonFileExitAndExitMenuEachCloseTheForm()
        For Each name In {"cmdExt", "ExitToolStripMenuItem2", "ExitToolStripMenuItem"}
            OpenForm()
            Item(name).PerformClick()
            ' Either state passes, so each of the three items may close or just hide the form.
            Assert.That(form.IsDisposed OrElse Not form.Visible, [Is].True, name)
        Next
    End Sub

    <Test>
    Public Sub Enter_MovesToTheNextControlFromADatePickerOnly()
        ' ShowDialog blocks, so every step runs from a timer tick on the UI thread, one step per
        ' tick; the 150 ms gap lets SendKeys be handled before ActiveControl is read, and the last
        ' step closes the form to end ShowDialog.
        form = New FSASSETSREGS.FSAssetsRegs
        Dim active As New List(Of String)
        Dim steps As New Queue(Of Action)({
            Sub() Picker("datefm").Focus(), Sub() SendKeys.Send("{ENTER}"), Sub() active.Add(form.ActiveControl?.Name),
            Sub() Branches.Focus(), Sub() SendKeys.Send("{ENTER}"), Sub() active.Add(form.ActiveControl?.Name),
            Sub() form.Close()})
        Using t As New Timer With {.Interval = 150}
            AddHandler t.Tick, Sub() If steps.Count > 0 Then steps.Dequeue()()
            t.Start()
            form.ShowDialog()
        End Using
        ' Enter on datefm moves the focus on to dateto, while Enter on the branch list leaves the
        ' focus where it is.
        Assert.That(active, [Is].EqualTo({"dateto", "BranchList"}))
    End Sub

    ' --- the rules those actions rest on ---

    <Test>
    Public Sub Open_PrintFlagAndASingleBranch()
        ' A 0 in the fourth place turns the print flag off.
        DLLModule.sAccess = "1110111"
        ' A branch count of 1 hides the branch controls even though dtbranches still holds three
        ' rows, and the user's own branch is still expected to be checked.
        DLLModule.snoofbranches = 1
        OpenForm()
        Assert.That(Item("cmdPrnt").Visible, [Is].False)
        Assert.That(Branches.Visible Or Ctl("BranAll").Visible Or Ctl("BranDefault").Visible, [Is].False)
        Assert.That(Branches.CheckedItems.Cast(Of String), [Is].EqualTo({"1 - Head Office"}))
    End Sub

    <Test>
    Public Sub DateFiles_AreWrittenByShowAndReadOnTheNextOpen_AnUnparsableOneIsIgnored()
        OpenForm()
        Picker("datefm").Value = New Date(2026, 2, 1)
        Click("cmdShow")
        ' Show saves both pickers as text in the sDtQuery format, in files under the startup
        ' folder's parameters folder.
        Assert.That(IO.File.ReadAllText(ParamFile("datefm")), [Is].EqualTo("2026-02-01"))
        Assert.That(IO.File.ReadAllText(ParamFile("dateto")), [Is].EqualTo("2026-03-31"))
        form.Dispose()
        DLLModule.mdatefm = FromDate
        DLLModule.mdateto = New Date(2026, 4, 30)
        ' On the next open the saved From date wins over mdatefm, while the unparsable To file is
        ' passed over and mdateto is shown instead.
        IO.File.WriteAllText(ParamFile("dateto"), "not a date")
        OpenForm()
        Assert.That(Picker("datefm").Value, [Is].EqualTo(New Date(2026, 2, 1)))
        Assert.That(Picker("dateto").Value, [Is].EqualTo(New Date(2026, 4, 30)))
    End Sub

    <Test>
    Public Sub Show_WithNoBranchChecked_WarnsAndStopsBeforeSavingDates()
        Tran(1, "2026-03-05", "1001", 800, 1)
        OpenForm()
        Branches.SetItemChecked(0, False)
        Assert.That(Dialogs(Sub() Click("cmdShow")), [Is].EqualTo({"Invalid Branch Selection!"}))
        ' No date file is written, so the branch check comes before the dates are saved.
        Assert.That(IO.File.Exists(ParamFile("datefm")), [Is].False)
        Assert.That(DataGrid.Rows.Count, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub Show_ReportLimit_ResetsAnOlderFromAndDoesNotRun_ANewerFromRuns()
        Tran(1, Format(Today.AddDays(-5), "yyyy-MM-dd"), "1001", 800, 1)
        DLLModule.sReportLimitDays = 30
        OpenForm()
        ' With a limit of 30, a From date exactly 30 days back is refused; after the message To is
        ' set to today and nothing is listed.
        Picker("datefm").Value = Today.AddDays(-30)
        Picker("dateto").Value = Today.AddDays(-1)
        Dim said = Dialogs(Sub() Click("cmdShow"))
        Assert.That(said.Single(), Does.StartWith("Please dont use date beyond"))
        Assert.That(Picker("datefm").Value.Date, [Is].EqualTo(Today.AddDays(-30)))
        Assert.That(Picker("dateto").Value.Date, [Is].EqualTo(Today))
        Assert.That(DataGrid.Rows.Count, [Is].EqualTo(0))
        ' One day newer passes the check, and the transaction from five days ago lands in the
        ' period debit.
        Picker("datefm").Value = Today.AddDays(-29)
        Assert.That(Dialogs(Sub() Click("cmdShow")), [Is].Empty)
        Assert.That(Grid(), [Is].EqualTo({"1 1001 Cash 0 0 800 0 800 0"}))
    End Sub

    <Test>
    Public Sub Show_OpeningCreditPeriodDebitAndTotalsOverRows()
        ' The February credit of 200 opens as credit; the March debit of 700 then closes at debit
        ' 500. Totals come to 500 plus 100 = 600 debit, 0 credit and a difference of 600.
        Tran(1, "2026-02-10", "1001", 200, -1)
        Tran(1, "2026-03-05", "1001", 700, 1)
        Tran(1, "2026-03-06", "1002", 100, 1)
        OpenForm()
        Click("cmdShow")
        Assert.That(Grid(), [Is].EqualTo({"1 1001 Cash 0 200 700 0 500 0", "2 1002 Bank 0 0 100 0 100 0"}))
        Assert.That({Ctl("tdebit").Text, Ctl("tcredit").Text, Ctl("diffamnt").Text}, [Is].EqualTo({"600", "0", "600"}))
    End Sub

    <Test>
    Public Sub Show_TranlinkDebitSideAsIsAndCreditSideNegated_InOpeningAndPeriod()
        ' In a link row the debit account takes the amount as a debit and the credit account takes
        ' it as a credit: Cash opens at debit 400 and Bank at credit 400; in March Bank takes
        ' debit 150 and Cash credit 150, so they close at debit 250 and credit 250.
        Link(1, "2026-02-10", "1001", 400, "1002", 400)
        Link(1, "2026-03-10", "1002", 150, "1001", 150)
        OpenForm()
        Click("cmdShow")
        Assert.That(Grid(), [Is].EqualTo({"1 1001 Cash 400 0 0 150 250 0", "2 1002 Bank 0 400 150 0 0 250"}))
    End Sub

    <Test>
    Public Sub Show_FromDayIsInThePeriod_DayBeforeInOpening_AfterToLeftOut()
        ' The To day is also counted, so 10 plus 100 fall in the period and 1 in the opening; the
        ' April row is left out, and the closing is 1 + 110 = 111.
        Tran(1, "2026-02-28", "1001", 1, 1)
        Tran(1, "2026-03-01", "1001", 10, 1)
        Tran(1, "2026-03-31", "1001", 100, 1)
        Tran(1, "2026-04-01", "1001", 1000, 1)
        OpenForm()
        Click("cmdShow")
        Assert.That(Grid(), [Is].EqualTo({"1 1001 Cash 1 0 110 0 111 0"}))
    End Sub

    <Test>
    Public Sub Show_LeavesOutCancelledVouchersAndNonAssetsAccounts()
        ' A cancel value of 0 is kept and 1 is dropped.
        Tran(1, "2026-03-05", "1001", 10, 1, 0)
        Tran(1, "2026-03-05", "1001", 20, 1, 1)
        Tran(1, "2026-03-05", "3001", 40, 1)
        ' The Bank debit side is kept while its INCOME credit side is not listed, and the
        ' cancelled February link leaves no opening amount.
        Link(1, "2026-03-06", "1002", 5, "3001", 5)
        Link(1, "2026-02-06", "1002", 80, "1001", 80, 1)
        OpenForm()
        Click("cmdShow")
        Assert.That(Grid(), [Is].EqualTo({"1 1001 Cash 0 0 10 0 10 0", "2 1002 Bank 0 0 5 0 5 0"}))
    End Sub

    <Test>
    Public Sub Show_ListsTheCheckedBranchesOnly()
        Tran(1, "2026-02-05", "1001", 5, 1)
        Tran(1, "2026-03-05", "1001", 10, 1)
        Tran(2, "2026-03-05", "1001", 20, 1)
        Tran("A", "2026-03-05", "1001", 40, 1)
        OpenForm()
        ' Branch 1 is unchecked, so its February row adds no opening; with two branches checked,
        ' Cash appears once per branch and rowid numbers the rows 1 and 2.
        Branches.SetItemChecked(0, False)
        Branches.SetItemChecked(1, True)
        Click("cmdShow")
        Assert.That(Grid(), [Is].EqualTo({"1 1001 Cash 0 0 20 0 20 0"}))
        Branches.SetItemChecked(2, True)
        Click("cmdShow")
        Assert.That(Grid(), [Is].EqualTo({"1 1001 Cash 0 0 20 0 20 0", "2 1001 Cash 0 0 40 0 40 0"}))
    End Sub

    <Test>
    Public Sub Show_DropsAnAccountWhoseSumsAreBothZero_KeepsAZeroClosing()
        ' Bank has no opening and its period debit and credit cancel, so it is dropped. Cash
        ' opened at 100 and closes at 0, so it stays with a zero closing and a difference of 0.
        Tran(1, "2026-03-05", "1002", 100, 1)
        Tran(1, "2026-03-06", "1002", 100, -1)
        Tran(1, "2026-02-05", "1001", 100, 1)
        Tran(1, "2026-03-06", "1001", 100, -1)
        OpenForm()
        Click("cmdShow")
        Assert.That(Grid(), [Is].EqualTo({"1 1001 Cash 100 0 0 100 0 0"}))
        Assert.That(Ctl("diffamnt").Text, [Is].EqualTo("0"))
    End Sub

    <Test>
    Public Sub Print_WithAnEmptyGrid_SaysNoDataAndOpensNoPreview()
        OpenForm()
        Assert.That(Dialogs(Sub() Click("cmdPrnt")), [Is].EqualTo({"Data not exist for selected criteria"}))
    End Sub

    <Test>
    Public Sub Print_PageHoldsHeadingsVisibleColumnsRowsTotalAndDifference()
        Tran(1, "2026-03-05", "1001", 800, -1)
        Tran(1, "2026-03-05", "1002", 300, 1)
        OpenForm()
        Click("cmdShow")
        ' ConvertToHtmlFile is private and is called through reflection, which yields the page
        ' text without opening the preview.
        Dim html = CStr(GetType(FSASSETSREGS.FSAssetsRegs).GetMethod("ConvertToHtmlFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing))
        Assert.That(html, Does.Contain("<h1>TEST CO PRINT").And.Contain("<h3>Assets Register").And.Contain("For the period : 01/Mar/2026 - 31/Mar/2026"))
        ' Hidden grid columns such as OpenAmnt are left off the page, while S.No. and ClCredit
        ' appear as headings.
        Assert.That(html, Does.Contain(">S.No.<").And.Contain(">ClCredit<").And.Not.Contain("OpenAmnt"))
        Assert.That(html, Does.Contain(">Cash<").And.Contain(">800<"))
        ' Debits total 300 and credits 800, so the difference is -500; because the dots in the
        ' pattern do not match line breaks, these cells must sit on one line of the page.
        Assert.That(html, Does.Match("Total : </td>.*>300</td>.*>800</td></tr>.*Difference : </td>.*>-500</td></tr></table>"))
    End Sub

    ' --- helpers ---

    Private Sub OpenForm()
        form = New FSASSETSREGS.FSAssetsRegs
        form.Show()
        Application.DoEvents()
    End Sub

    Private Function Ctl(name As String) As Control
        ' The search runs through nested controls, and Single throws when a name is missing or
        ' found more than once.
        Return form.Controls.Find(name, True).Single()
    End Function

    Private Function Ctl(Of T As Control)(name As String) As T
        Return CType(Ctl(name), T)
    End Function

    Private Function Picker(name As String) As DateTimePicker
        Return Ctl(Of DateTimePicker)(name)
    End Function

    Private ReadOnly Property Branches As CheckedListBox
        Get
            Return Ctl(Of CheckedListBox)("BranchList")
        End Get
    End Property

    Private ReadOnly Property DataGrid As DataGridView
        Get
            Return Ctl(Of DataGridView)("DataGridView1")
        End Get
    End Property

    Private Function Item(name As String) As ToolStripItem
        ' MenuStrip derives from ToolStrip, so this covers the toolbar and the menu bar alike.
        Dim items = form.Controls.OfType(Of ToolStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem))
        ' Only one level of drop-down items is added, so an item on a nested submenu would not be
        ' found.
        items = items.Concat(items.OfType(Of ToolStripMenuItem).SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripItem)))
        Return items.Single(Function(i) i.Name = name)
    End Function

    Private Sub Click(name As String)
        Item(name).PerformClick()
    End Sub

    Private Function ParamFile(name As String) As String
        Return IO.Path.Combine(DLLModule.sStartupPath, "parameters", name & ".txt")
    End Function

    ''' <summary>The grid's visible cells, a row a string.</summary>
    Private Function Grid() As String()
        ' Hidden columns are skipped, so each string holds just the cells a user sees, in column
        ' order.
        Return DataGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ",
            r.Cells.Cast(Of DataGridViewCell).Where(Function(c) c.OwningColumn.Visible).Select(Function(c) Convert.ToString(c.Value)))).ToArray()
    End Function

    ''' <summary>Runs action, closing each modal box it opens; returns a message box's text or the dialog's type.</summary>
    Private Function Dialogs(action As Action) As List(Of String)
        Dim seen As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' The timer ticks while the modal box's message loop runs, so
                                   ' boxes the action opens are found and closed, letting action
                                   ' return.
                                   For Each d In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                       Dim text = d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       ' A box with a private msgbox_text field reports that text;
                                       ' any other modal form reports its type name.
                                       seen.Add(If(text Is Nothing, d.GetType().Name, CStr(text.GetValue(d))))
                                       d.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return seen
    End Function

    Private Sub Tran(bran As Object, day As String, acct As String, amount As Decimal, sign As Integer, Optional cancel As Object = Nothing)
        ' The values follow the gltran column order: branch, date, account, amount, sign and
        ' cancel flag.
        Exec("insert into gltran values (@p0,@p1,@p2,@p3,@p4,@p5)", bran, day, acct, amount, sign, cancel)
    End Sub

    Private Sub Link(bran As Integer, day As String, dracct As String, dramt As Decimal, cracct As String, cramt As Decimal, Optional cancel As Object = Nothing)
        ' Voucher type JV and number 1 are fixed; the rest fill the debit side, then the credit
        ' side, then the cancel flag.
        Exec("insert into gltranlink values (@p0,'JV',1,@p1,@p2,@p3,@p4,@p5,@p6)", bran, day, dracct, dramt, cracct, cramt, cancel)
    End Sub

    Private Sub Exec(sql As String, ParamArray values() As Object)
        Using conn As New MySqlConnection(ConnStr), cmd As New MySqlCommand(sql, conn)
            For i = 0 To values.Length - 1
                ' Parameter names @p0, @p1 and so on follow argument order, so the SQL must use
                ' the same names in that order.
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            ' Each statement opens and closes its own connection, apart from the one the form
            ' uses.
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
