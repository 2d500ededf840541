' Stand-in for the Excel program (EXCEL.EXE). Excel is not rebuilt here: started plainly it only
' waits until it is killed, as the upload does with Excel; started with /regserver it registers its
' folder under Excel's App Paths key, where the program looks for an installed Excel.
Module Program
    Sub Main(ByVal args() As String)
        If args.Length > 0 AndAlso args(0).ToLower = "/regserver" Then
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            If Not folder.EndsWith(IO.Path.DirectorySeparatorChar) Then folder &= IO.Path.DirectorySeparatorChar
            Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\excel.exe", "Path", folder)
        Else
            Threading.Thread.Sleep(Threading.Timeout.Infinite)
        End If
    End Sub
End Module
