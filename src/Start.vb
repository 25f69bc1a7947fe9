' Entry point that enables visual styles, then runs MainForm until it closes.
Imports System.Data.OleDb
Imports System.Security.Principal


Module Start
    Sub main()
        Application.EnableVisualStyles()
        ' This must run before any window is created, or it throws.
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New MainForm)
    End Sub

End Module
