''' <summary>
''' The values the menu program hands this DLL before it opens the form.
''' </summary>
Public Module DLLModule
    ' Folder holding FSASSETSREGS.dll, and the folder whose parameters folder keeps the dates.
    Public sComponentPath As String
    Public sStartupPath As String
    ' Menu item, company, company name for print and user, as shown in the title and report.
    Public sMenudesc As String
    Public sCompName As String
    Public scompnameprint As String
    Public sUserId As String
    ' Access flags by position: 1 add, 2 edit, 3 delete, 4 print, 6 export, 7 email.
    Public sAccess As String
    ' The user's branch, the number of branches and the branch table (brancode, brandesc).
    Public sBranCode As String
    Public snoofbranches As Integer
    Public dtbranches As DataTable
    ' Report period, and the checked branch codes joined by commas.
    Public mdatefm As Date
    Public mdateto As Date
    Public sbranlist As String
    ' Date formats for SQL and for display.
    Public sDtQuery As String
    Public sDTDefaultFMT As String
    ' Oldest From date allowed, in days back from today; 0 turns the check off.
    Public sReportLimitDays As Integer
    ' Suffix of the year's ledger tables (gltran, gltranlink, glaccts, glmast).
    Public sYearTag As String
End Module
