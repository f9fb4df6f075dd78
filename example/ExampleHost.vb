' Example host: stands in for the menu program that loads FSASSETSREGS.dll. It does that
' program's part only: hands the DLL its settings through DLLModule and DBFunctions, loads the
' branches and opens the form.
' Start: ExampleHost.exe "<MySQL connection string>" [user's branch code, default 1]
Module ExampleHost
    Sub Main(ByVal args() As String)
        DBFunctions.dsnCompType = "MYSQL"
        DBFunctions.dsnCompStr = args(0)
        ' The DLL lies beside this program; the dates are kept in its parameters folder.
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "parameters"))
        DLLModule.sComponentPath = folder
        DLLModule.sStartupPath = folder
        DLLModule.sCompName = "Example Company"
        DLLModule.scompnameprint = "EXAMPLE COMPANY"
        DLLModule.sUserId = Environment.UserName
        DLLModule.sMenudesc = "Assets Register"
        DLLModule.sAccess = "1111111"
        DLLModule.sBranCode = If(args.Length > 1, args(1), "1")
        DLLModule.sYearTag = ""
        DLLModule.sDtQuery = "yyyy-MM-dd"
        DLLModule.sDTDefaultFMT = "dd/MMM/yyyy"
        DLLModule.sReportLimitDays = 0
        DLLModule.mdatefm = New Date(Today.Year, 1, 1)
        DLLModule.mdateto = Today
        DLLModule.dtbranches = DBFunctions.getdataseq(DBFunctions.dsnCompType, DBFunctions.dsnCompStr, "select brancode,brandesc from branches order by brancode")
        DLLModule.snoofbranches = DLLModule.dtbranches.Rows.Count
        Application.Run(New FSASSETSREGS.FSAssetsRegs)
    End Sub
End Module
