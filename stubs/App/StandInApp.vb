' Stand-in for the applications the program installs and starts (LineWin.exe, Empanda.exe, FMSSys.exe,
' FixnigaHot.exe) and for their installer.
'   StandInApp.exe --install <registryKey> <version> <folder> <exeName>
'       copies this exe to <folder>/<exeName> and writes HKCU <registryKey>: Ver, ApplicationPath.
'   Any other start appends "<exe file name> <arguments>" to started.log beside the exe.
Module Program

    Function Main(ByVal args As String()) As Integer
        Dim self As String = Reflection.Assembly.GetEntryAssembly().Location
        If args.Length > 0 AndAlso args(0) = "--install" Then
            If args.Length < 5 Then
                Console.Error.WriteLine("usage: --install <registryKey> <version> <folder> <exeName>")
                Return 2
            End If
            Dim folder As String = args(3)
            Directory.CreateDirectory(folder)
            File.Copy(self, Path.Combine(folder, args(4)), True)
            Dim key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(args(1))
            key.SetValue("Ver", args(2))
            key.SetValue("ApplicationPath", folder.TrimEnd("\"c, "/"c) & "\")
            key.Close()
            Return 0
        End If
        File.AppendAllText(Path.Combine(Path.GetDirectoryName(self), "started.log"),
                           Path.GetFileName(self) & If(args.Length > 0, " " & String.Join(" ", args), "") & Environment.NewLine)
        Return 0
    End Function

End Module
