' Reports balances of accounts in the ASSETS group for the chosen branches and date range, one row
' per branch and account, with opening, period and closing debit and credit columns. Load sets the
' title and the user's access flags, restores the last used dates from files and fills the branch
' checklist. cmdShowReport_Click builds and runs one grouped SQL query, binds the result to
' DataGridView1, and then works out the debit/credit split and the totals on the client. Printing
' goes through RefrPrnt and ConvertToHtmlFile, which read the filled grid and total boxes, so a
' report must be shown before it can be printed. The chosen dates persist between sessions in the
' parameters folder under DLLModule.sStartupPath.
Option Explicit On
Imports MySql.Data.MySqlClient
Imports System.Text

Public Class FSAssetsRegs
    Inherits System.Windows.Forms.Form
    Dim misErrors As Integer
    ''' <summary>
    ''' mQuery is rebuilt from scratch on each report run, starting with a plain assignment rather
    ''' than an append.
    ''' </summary>
    Dim mQuery, mErrMessage As String
    ''' <summary>
    ''' Each flag comes from a fixed character position of DLLModule.sAccess, read once in Load.
    ''' </summary>
    Dim AlowAdd, AlowEdt, AlowDel, AlowPrnt As Boolean
    ''' <summary>
    ''' Holds the last query result. The grid is bound to its DefaultView, so values written into
    ''' grid cells afterwards land in this table's rows.
    ''' </summary>
    Dim dtTable As DataTable
    Dim AlowExport, AlowEmail As Boolean

    ''' <summary>
    ''' Turns Enter into Tab for text boxes, combo boxes and date pickers, so that Enter walks
    ''' through the input fields. All other keys and controls get the default handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' WParam carries the raw virtual-key code without modifier bits, so Shift+Enter or
        ' Ctrl+Enter also match Keys.Return here.
        Dim KeyCode As Keys = msg.WParam.ToInt32()
        Select Case (KeyCode)
            Case Keys.Return
                ' The match is on the exact runtime class name, upper-cased on both sides. A
                ' control derived from these types under another class name falls to Case Else and
                ' keeps the normal Enter behaviour.
                Select Case Me.ActiveControl.GetType().Name.ToUpper()
                    Case "TextBox".ToUpper
                        ' Returning True marks the key as handled, so Enter never reaches the
                        ' control and does not trigger the form's dialog-key processing, such as
                        ' an accept button.
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub FSAssetsRegs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mCompVersion As String = ""
        ' The version comes from a DLL named after this assembly in DLLModule.sComponentPath. If
        ' that file is absent, mCompVersion stays empty and the title ends in "Rel. ".
        Dim componentFilename As String = Me.GetType.Assembly.GetName.Name
        componentFilename += ".dll"
        If System.IO.File.Exists(DLLModule.sComponentPath & "\" & componentFilename) Then
            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(DLLModule.sComponentPath & "\" & componentFilename)
            mCompVersion = myFileVersionInfo.FileVersion.ToString()
        End If
        Me.Text = DLLModule.sMenudesc & " @ " & DLLModule.sCompName & " (" & DLLModule.sUserId & ") Rel. " & mCompVersion

        ' Example: "1101011" grants add, edit, print, export and email but not delete, and
        ' position 5 is not read. Mid past the end of the string returns an empty string, so a
        ' shorter access string turns the missing flags off.
        AlowAdd = Mid(DLLModule.sAccess, 1, 1) = "1"
        AlowEdt = Mid(DLLModule.sAccess, 2, 1) = "1"
        AlowDel = Mid(DLLModule.sAccess, 3, 1) = "1"
        AlowPrnt = Mid(DLLModule.sAccess, 4, 1) = "1"
        AlowExport = Mid(DLLModule.sAccess, 6, 1) = "1"
        AlowEmail = Mid(DLLModule.sAccess, 7, 1) = "1"

        ' The print button is hidden without print rights and always enabled otherwise.
        cmdPrnt.Visible = AlowPrnt
        cmdPrnt.Enabled = True

        ' Errors are skipped here, so a file that cannot be read or parsed leaves the module dates
        ' at their earlier values. cmdShowReport_Click writes these files in the sdtquery format,
        ' so that format has to stay one that CDate can read back.
        On Error Resume Next
        If System.IO.File.Exists(DLLModule.sStartupPath & "\parameters\datefm.txt") = True Then
            DLLModule.mdatefm = CDate(System.IO.File.ReadAllText(DLLModule.sStartupPath & "\parameters\datefm.txt"))
        End If
        If System.IO.File.Exists(DLLModule.sStartupPath & "\parameters\dateto.txt") = True Then
            DLLModule.mdateto = CDate(System.IO.File.ReadAllText(DLLModule.sStartupPath & "\parameters\dateto.txt"))
        End If
        On Error GoTo 0
        datefm.Value = DLLModule.mdatefm
        dateto.Value = DLLModule.mdateto

        Me.Tag = DLLModule.sMenudesc

        BranchList.Enabled = True
        ' The list is cleared and then filled in row order, so item index i matches row i of
        ' dtbranches, which SetItemCheckState relies on. Only rows whose brancode equals
        ' DLLModule.sBranCode start out checked.
        BranchList.Items.Clear()
        With DLLModule.dtbranches
            Dim i As Integer
            For i = 0 To .Rows.Count - 1
                BranchList.Items.Add(.Rows(i).Item("brancode") & " - " & .Rows(i).Item("brandesc"))
                If .Rows(i).Item("brancode") = DLLModule.sBranCode Then
                    BranchList.SetItemCheckState(i, CheckState.Checked)
                End If
            Next
        End With
        ' With one branch or none, the checklist and its two buttons are hidden. The list still
        ' holds the items and the pre-checked default branch that cmdShowReport_Click reads.
        BranchList.Visible = (DLLModule.snoofbranches > 1)
        BranAll.Visible = (DLLModule.snoofbranches > 1)
        BranDefault.Visible = (DLLModule.snoofbranches > 1)
    End Sub

    Private Sub cmdShowReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow.Click
        Dim i As Integer
        Dim listItem As Object
        sbranlist = ""
        ' Only the first character of each checked "brancode - brandesc" item is taken. The list
        ' therefore holds one-character branch codes joined by commas, e.g. "1,3". The IN lists
        ' take the same codes as parameters (@bran0,@bran1,...), one code each.
        Dim sbranparams As String = ""
        ' Each parameter name is built from mBranParams.Count before its Add, so the placeholder
        ' appended to sbranparams and the parameter's own name always carry the same index. One
        ' list then serves all six IN clauses.
        Dim mBranParams As New List(Of MySqlParameter)
        For Each listItem In BranchList.CheckedItems
            If Len(Trim(sbranlist)) <> 0 Then
                sbranlist = sbranlist & ","
                sbranparams = sbranparams & ","
            End If
            sbranlist = sbranlist & Microsoft.VisualBasic.Left(UCase(listItem.ToString), 1)
            sbranparams = sbranparams & "@bran" & mBranParams.Count
            mBranParams.Add(New MySqlParameter("@bran" & mBranParams.Count, Microsoft.VisualBasic.Left(UCase(listItem.ToString), 1)))
        Next
        ' With nothing checked, the run is refused and focus returns to the list.
        If Len(Trim(sbranlist)) <= 0 Then
            MsgBox("Invalid Branch Selection!")
            BranchList.Focus()
            Exit Sub
        End If
        ' The picker dates are copied out and saved to the parameters files for Load to restore
        ' next time. Write failures are ignored.
        mdatefm = datefm.Value
        mdateto = dateto.Value
        On Error Resume Next
        System.IO.File.WriteAllText(DLLModule.sStartupPath & "\parameters\datefm.txt", Format(mdatefm, sdtquery))
        System.IO.File.WriteAllText(DLLModule.sStartupPath & "\parameters\dateto.txt", Format(mdateto, sdtquery))
        On Error GoTo 0
        Dim slimit As Integer
        ' A sReportLimitDays of zero means no limit. slimit is the whole days from the start date
        ' to now, plus one. Example: a limit of 90 and a start 100 days back give 101 > 90, so the
        ' start moves to 90 days before now and the end to 30 days after that. The pickers are
        ' reset and the run stops, so the user must click again.
        If DLLModule.sReportLimitDays <> 0 Then
            slimit = DateDiff(DateInterval.Day, mdatefm, Now)
            slimit = slimit + 1
            If slimit > DLLModule.sReportLimitDays Then
                mdatefm = Now.AddDays(DLLModule.sReportLimitDays * -1)
                mdateto = mdatefm.AddDays(30)
                MsgBox("Please dont use date beyond { " & Format(mdatefm, DLLModule.sDTDefaultFMT) & " } ")
                datefm.Value = mdatefm
                dateto.Value = mdateto
                Exit Sub
            End If
        End If
        misErrors = 0
        If misErrors > 0 Then
            Exit Sub
        End If
        ' The outer query sums per brancode, acctcode and acctdesc, but brancode is not selected.
        ' An account posted in two checked branches therefore shows as two rows. The debit, credit
        ' and closing columns are 0.0000 placeholders, filled after loading.
        mQuery = "select AcctCode,AcctDesc,sum(openamnt) as OpenAmnt,0.0000 as OPDebit,0.0000 as OPCredit,"
        mQuery += "sum(tranamnt) as TranAmnt,0.0000 as TrDebit,0.0000 as TrCredit,"
        mQuery += "0.0000 as ClosAmnt,0.0000 as ClDebit,0.0000 as ClCredit "
        mQuery += "from ("
        ' The derived table dt unions six selects. Three take movements before datefm (opening)
        ' and three take movements from datefm through dateto (period). Each group of three reads
        ' gltran amounts signed by drcrsign, gltranlink debit amounts as positive and gltranlink
        ' credit amounts negated. Column names come from this first select, and later members
        ' match by position.
        mQuery += "select a.brancode,a.acctcode,b.acctdesc,a.amount*a.drcrsign as openamnt,0.0000 as tranamnt "
        ' Every table name carries DLLModule.sYearTag as a suffix, so each run reads the table set
        ' named by that suffix.
        mQuery += "from gltran" & DLLModule.sYearTag & " a "
        mQuery += "left join glaccts" & DLLModule.sYearTag & " b on b.brancode=a.brancode and b.acctcode=a.acctcode "
        ' Filtering on the joined account's acctgroup drops any row without a glaccts match, since
        ' NULL never matches IN('ASSETS'). The iscancel test keeps rows that are NULL or at most
        ' zero.
        mQuery += "where (a.iscancel is null or a.iscancel<=0) and b.acctgroup in('ASSETS') "
        ' Dates are placed in the SQL as text in sDtQuery format. The opening parts use a strict
        ' "<", so the start day itself belongs to the period, whose BETWEEN includes both ends.
        mQuery += "and a.vochdate<'" & Format(mdatefm, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            ' The same @bran placeholders appear in all six parts and are filled from the one
            ' parameter array given to getdataseq.
            mQuery += "and a.brancode in(" & sbranparams & ") "
        End If
        mQuery += "union all "
        ' Debit side of gltranlink: dramount counts as a positive opening movement.
        mQuery += "select a.brancode,a.dracctcode,c.acctdesc,a.dramount,0 "
        mQuery += "from ((gltranlink" & DLLModule.sYearTag & " a "
        mQuery += "left join glmast" & DLLModule.sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
        mQuery += "left join glaccts" & DLLModule.sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.dracctcode) "
        mQuery += "where (a.iscancel is null or a.iscancel<=0) and c.acctgroup in('ASSETS') "
        mQuery += "and a.vochdate<'" & Format(mdatefm, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery += "and a.brancode in(" & sbranparams & ") "
        End If
        mQuery += "union all "
        ' Credit side of gltranlink: cramount is negated, so credits lower the balance in the same
        ' way a negative drcrsign does in gltran.
        mQuery += "select a.brancode,a.cracctcode,c.acctdesc,a.cramount*-1,0 "
        mQuery += "from ((gltranlink" & DLLModule.sYearTag & " a "
        mQuery += "left join glmast" & DLLModule.sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
        mQuery += "left join glaccts" & DLLModule.sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.cracctcode) "
        mQuery += "where (a.iscancel is null or a.iscancel<=0) and c.acctgroup in('ASSETS') "
        mQuery += "and a.vochdate<'" & Format(mdatefm, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery += "and a.brancode in(" & sbranparams & ") "
        End If
        mQuery += "union all "
        ' Period movements put the amount in the second column (tranamnt) and zero in the opening
        ' column.
        mQuery += "select a.brancode,a.acctcode,b.acctdesc,0,a.amount*a.drcrsign "
        mQuery += "from gltran" & DLLModule.sYearTag & " a "
        mQuery += "left join glaccts" & DLLModule.sYearTag & " b on b.brancode=a.brancode and b.acctcode=a.acctcode "
        mQuery += "where (a.iscancel is null or a.iscancel<=0) and b.acctgroup in('ASSETS') "
        mQuery += "and a.vochdate between '" & Format(mdatefm, sDtQuery) & "' and '" & Format(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery += "and a.brancode in(" & sbranparams & ") "
        End If
        mQuery += "union all "
        mQuery += "select a.brancode,a.dracctcode,c.acctdesc,0,a.dramount "
        mQuery += "from ((gltranlink" & DLLModule.sYearTag & " a "
        mQuery += "left join glmast" & DLLModule.sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
        mQuery += "left join glaccts" & DLLModule.sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.dracctcode) "
        mQuery += "where (a.iscancel is null or a.iscancel<=0) and c.acctgroup in('ASSETS') "
        mQuery += "and a.vochdate between '" & Format(mdatefm, sDtQuery) & "' and '" & Format(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery += "and a.brancode in(" & sbranparams & ") "
        End If
        mQuery += "union all "
        mQuery += "select a.brancode,a.cracctcode,c.acctdesc,0,a.cramount*-1 "
        mQuery += "from ((gltranlink" & DLLModule.sYearTag & " a "
        mQuery += "left join glmast" & DLLModule.sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
        mQuery += "left join glaccts" & DLLModule.sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.cracctcode) "
        mQuery += "where (a.iscancel is null or a.iscancel<=0) and c.acctgroup in('ASSETS') "
        mQuery += "and a.vochdate between '" & Format(mdatefm, sDtQuery) & "' and '" & Format(mdateto, sDtQuery) & "' "
        If Len(Trim(sbranlist)) > 0 Then
            mQuery += "and a.brancode in(" & sbranparams & ") "
        End If
        mQuery += ") dt "
        mQuery += "group by brancode,acctcode,acctdesc "
        ' Accounts whose opening and period sums are both zero are left out. Their closing balance
        ' would also be zero.
        mQuery += "having sum(openamnt)<>0 or sum(tranamnt)<>0 "
        mQuery += "order by brancode,acctcode,acctdesc  "
        dtTable = DBFunctions.getdataseq(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, mQuery, mBranParams.ToArray)
        ' AllowUserToAddRows is turned off below, so there is no new-row placeholder and
        ' Rows.Count counts only data rows when the loop reads it.
        DataGridView1.DataSource = dtTable.DefaultView
        With DataGridView1
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .ColumnHeadersVisible = True
            .DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            .SelectionMode = DataGridViewSelectionMode.CellSelect
        End With
        With DataGridView1
            .Columns("rowid").Width = 75
            .Columns("rowid").HeaderText = "S.No."
            .Columns("AcctCode").Width = 100
            .Columns("AcctDesc").Width = 300
            ' The signed sums OpenAmnt, TranAmnt and ClosAmnt stay in the grid for the loop below,
            ' but they are hidden. Hidden columns are also skipped by ConvertToHtmlFile, so they
            ' never print.
            .Columns("OpenAmnt").Width = 100
            .Columns("OpenAmnt").Visible = False
            .Columns("OPDebit").Width = 100
            .Columns("OPDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("OPCredit").Width = 100
            .Columns("OPCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("TranAmnt").Width = 100
            .Columns("TranAmnt").Visible = False
            .Columns("TrDebit").Width = 100
            .Columns("TrDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("TrCredit").Width = 100
            .Columns("TrCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ClosAmnt").Width = 100
            .Columns("ClosAmnt").Visible = False
            .Columns("ClDebit").Width = 100
            .Columns("ClDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ClCredit").Width = 100
            .Columns("ClCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        ' Each signed sum goes to the debit column when it is zero or more and to the credit
        ' column otherwise. Example: OpenAmnt -250 and TranAmnt 400 give OPCredit 250, TrDebit 400
        ' and a closing of 150 in ClDebit. Column lookup by name ignores case, so "openamnt" finds
        ' OpenAmnt.
        Dim sOpAmnt, sTrAmnt, sClAmnt As Double
        tdebit.Text = 0
        tcredit.Text = 0
        If DataGridView1.Rows.Count > 0 Then
            For i = 0 To DataGridView1.Rows.Count - 1
                sOpAmnt = Val(DataGridView1.Rows(i).Cells("openamnt").Value)
                sTrAmnt = Val(DataGridView1.Rows(i).Cells("tranamnt").Value)
                sClAmnt = sOpAmnt + sTrAmnt
                If sOpAmnt >= 0 Then
                    DataGridView1.Rows(i).Cells("opdebit").Value = Math.Abs(sOpAmnt)
                    DataGridView1.Rows(i).Cells("opcredit").Value = 0
                Else
                    DataGridView1.Rows(i).Cells("opdebit").Value = 0
                    DataGridView1.Rows(i).Cells("opcredit").Value = Math.Abs(sOpAmnt)
                End If
                If sTrAmnt >= 0 Then
                    DataGridView1.Rows(i).Cells("trdebit").Value = Math.Abs(sTrAmnt)
                    DataGridView1.Rows(i).Cells("trcredit").Value = 0
                Else
                    DataGridView1.Rows(i).Cells("trdebit").Value = 0
                    DataGridView1.Rows(i).Cells("trcredit").Value = Math.Abs(sTrAmnt)
                End If
                If sClAmnt >= 0 Then
                    DataGridView1.Rows(i).Cells("ClDebit").Value = Math.Abs(sClAmnt)
                    DataGridView1.Rows(i).Cells("ClCredit").Value = 0
                    ' Only closing amounts feed the totals. The running total is kept as text and
                    ' read back with Val on each row.
                    tdebit.Text = Val(tdebit.Text) + Math.Abs(sClAmnt)
                Else
                    DataGridView1.Rows(i).Cells("ClDebit").Value = 0
                    DataGridView1.Rows(i).Cells("ClCredit").Value = Math.Abs(sClAmnt)
                    tcredit.Text = Val(tcredit.Text) + Math.Abs(sClAmnt)
                End If
            Next i
        End If
        DataGridView1.Update()
        DataGridView1.Refresh()
        ' Example: closing debits of 150 and credits of 40 give a difference of 110.
        diffamnt.Text = Val(tdebit.Text) - Val(tcredit.Text)
    End Sub

    Private Sub cmdPrvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefrPrnt(1)
    End Sub

    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click
        RefrPrnt(2)
    End Sub

    Private Sub cmdXLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Data Exist to Export!")
            Exit Sub
        End If
    End Sub

    Private Sub cmdPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefrPrnt(4)
    End Sub

    Private Sub cmdeMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefrPrnt(5)
    End Sub

    ''' <summary>
    ''' destout picks the output. Values 1 and 2 render the grid as HTML and show it in a modal
    ''' ShowHTMLRpt dialog, which is disposed once closed. Other values return after the empty check
    ''' with no output.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)
        misErrors = 0
        If misErrors > 0 Then
            Exit Sub
        End If
        ' Printing works from the grid as currently filled, so an empty grid, including one never
        ' loaded, stops here with a message.
        If DataGridView1.Rows.Count <= 0 Then
            Me.Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Exit Sub
        End If
        If destout = 1 Or destout = 2 Then
            Me.Cursor = Cursors.Default
            Dim mHtmlStr As String = ConvertToHtmlFile()
            Me.Cursor = Cursors.Default
            Dim fdg As New ShowHTMLRpt
            With fdg
                .WebBrowser1.DocumentText = mHtmlStr
                .ShowDialog()
                .Dispose()
            End With
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Puts the cursor back to the default when the form is disposed.
    ''' </summary>
    Private Sub FSAssetsRegs_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        If DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Data Exist to Export!")
            Exit Sub
        End If
    End Sub

    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    Private Sub BranAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranAll.Click
        ' ClearSelected only removes the highlight. Check state is separate, so the loop then
        ' checks every item.
        BranchList.ClearSelected()
        For i As Integer = 0 To BranchList.Items.Count - 1
            BranchList.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub

    Private Sub BranDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BranDefault.Click
        ' Resets the list to the default branch. ClearSelected only clears the highlight, and the
        ' loop below sets the check state of every item.
        BranchList.ClearSelected()
        For i As Integer = 0 To BranchList.Items.Count - 1
            BranchList.SelectedItem = i
            ' The item whose first character is the user's branch code is checked. Every other item
            ' is unchecked.
            If Microsoft.VisualBasic.Strings.Left(UCase(BranchList.Items(i).ToString), 1) = sBranCode Then
                BranchList.SetItemCheckState(i, CheckState.Checked)
            Else
                BranchList.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds one HTML page from the grid as it is displayed. The page has the company and menu
    ''' titles, the period from the pickers, a header row of the visible column headers in column
    ''' order, one row per grid row and two fixed footer rows.
    ''' </summary>
    Private Function ConvertToHtmlFile() As String
        Dim mcolcnt, mrowcnt As Integer
        Dim sbHTML As New StringBuilder
        sbHTML.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
        sbHTML.Append("<head>")
        sbHTML.Append("<title>")
        sbHTML.Append("</title>")
        sbHTML.Append("<style>")
        sbHTML.Append("p.ex1 {")
        sbHTML.Append("padding-bottom: 25px;")
        sbHTML.Append("}")
        sbHTML.Append("</style>")
        sbHTML.Append("</head>")
        sbHTML.Append("<body>")
        sbHTML.Append("<br />")
        sbHTML.Append("<center><h1>" & scompnameprint & "</center></h1>")
        sbHTML.Append("<center><h3>" & sMenudesc & "</center></h3>")
        sbHTML.Append("<center><h3>For the period : " & Format(datefm.Value, sDTDefaultFMT) & " - " & Format(dateto.Value, sDTDefaultFMT) & "</center></h3>")
        sbHTML.Append("<br />")
        sbHTML.Append("<p class='ex1'>")
        sbHTML.Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
        sbHTML.Append("style='border: solid 1px blue; font-size: x-small;'>")
        sbHTML.Append("<tr align='center' valign='top'>")
        For mcolcnt = 0 To DataGridView1.Columns.Count - 1
            If DataGridView1.Columns(mcolcnt).Visible = True Then
                sbHTML.Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                sbHTML.Append(DataGridView1.Columns(mcolcnt).HeaderText)
                sbHTML.Append("</td>")
            End If
        Next
        sbHTML.Append("</tr>")
        For mrowcnt = 0 To DataGridView1.Rows.Count - 1
            sbHTML.Append("<tr align='left' valign='top'>")
            For mcolcnt = 0 To DataGridView1.Columns.Count - 1
                If DataGridView1.Columns(mcolcnt).Visible = True Then
                    ' Columns that are right-aligned in the grid, the debit and credit amounts,
                    ' are right-aligned in HTML too. A null or blank cell gets &nbsp so its border
                    ' still draws.
                    If DataGridView1.Columns(mcolcnt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        sbHTML.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                        If IsDBNull(DataGridView1.Rows(mrowcnt).Cells(mcolcnt).Value) Then
                            sbHTML.Append("&nbsp")
                        Else
                            If Len(Trim(DataGridView1.Rows(mrowcnt).Cells(mcolcnt).Value)) <= 0 Then
                                sbHTML.Append("&nbsp")
                            Else
                                ' Append receives the cell object, so the value's default text
                                ' form is written as is.
                                sbHTML.Append(DataGridView1.Rows(mrowcnt).Cells(mcolcnt).Value)
                            End If
                        End If
                        sbHTML.Append("</td>")
                    Else
                        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                        If IsDBNull(DataGridView1.Rows(mrowcnt).Cells(mcolcnt).Value) Then
                            sbHTML.Append("&nbsp")
                        Else
                            If Len(Trim(DataGridView1.Rows(mrowcnt).Cells(mcolcnt).Value)) <= 0 Then
                                sbHTML.Append("&nbsp")
                            Else
                                sbHTML.Append(DataGridView1.Rows(mrowcnt).Cells(mcolcnt).Value)
                            End If
                        End If
                        sbHTML.Append("</td>")
                    End If
                End If
            Next
            sbHTML.Append("</tr>")
        Next
        ' The footer rows have a fixed nine cells. With the grid's nine visible columns (S.No.,
        ' AcctCode, AcctDesc and six debit/credit columns), "Total :" falls under TrDebit and the
        ' two totals under ClDebit and ClCredit. Adding or hiding a column shifts these cells out
        ' of line.
        sbHTML.Append("<tr align='center' valign='top'>")
        sbHTML.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("Total : ")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='center' valign='top' style='border: solid 1px black;'>")
        sbHTML.Append(tdebit.Text)
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        sbHTML.Append(tcredit.Text)
        sbHTML.Append("</td>")
        sbHTML.Append("</tr>")
        ' In the second footer row, the "Difference :" label sits under ClDebit and diffamnt under
        ' ClCredit.
        sbHTML.Append("<tr align='center' valign='top'>")
        sbHTML.Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='center' valign='top' style='border: solid 1px black;'>")
        sbHTML.Append("Difference : ")
        sbHTML.Append("</td>")
        sbHTML.Append("<td align='right' valign='top' style='border: solid 1px black;'>")
        sbHTML.Append(diffamnt.Text)
        sbHTML.Append("</td>")
        sbHTML.Append("</tr>")
        sbHTML.Append("</table>")
        sbHTML.Append("</p>")
        sbHTML.Append("</body>")
        sbHTML.Append("</html>")
        Return sbHTML.ToString
    End Function

End Class
