' Stand-in for the four Windows programs that the installer downloads from the vendor's server and runs:
' the program's own package (saved as tpm<n>.msi), the .NET Framework 4 redistributable, the XNA Framework 4
' package and the updater; it is also the installed program that the installer starts at "Dokončit".
' Each run appends its file name and arguments to run.log in the folder that SETUP_STUB_DIR names.
' As the package with /quiet it installs: it copies itself there as program.exe and points the registry
' value Path at that copy. Without /quiet it is the package's wizard and does what SETUP_STUB_WIZARD says:
' install (the default, also a repair), remove (deletes the file that Path names) or cancel (does nothing).
' Under any other name it only logs.
Module Setup

    Sub Main(ByVal args As String())
        Dim strDir As String = Environment.GetEnvironmentVariable("SETUP_STUB_DIR")
        Dim strSelf As String = Reflection.Assembly.GetExecutingAssembly().Location
        Dim strName As String = IO.Path.GetFileName(strSelf)
        IO.File.AppendAllText(IO.Path.Combine(strDir, "run.log"), strName & " " & String.Join(" ", args) & vbNewLine)
        If Not strName.StartsWith("tpm") Then Return

        Dim strKey As String = "HKEY_CURRENT_USER\Software\Example Vendor"
        Dim strInstalled As String = IO.Path.Combine(strDir, "program.exe")
        Dim strChoice As String = Environment.GetEnvironmentVariable("SETUP_STUB_WIZARD")
        If args.Contains("/quiet") Then strChoice = "install"
        Select Case strChoice
            Case "remove"
                IO.File.Delete(Microsoft.Win32.Registry.GetValue(strKey, "Path", ""))
            Case "cancel"
            Case Else
                IO.File.Copy(strSelf, strInstalled, True)
                Microsoft.Win32.Registry.SetValue(strKey, "Path", strInstalled)
        End Select
    End Sub
End Module
