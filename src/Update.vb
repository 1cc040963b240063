Imports System.IO
Public Class Update

    Private AppDataTmpPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\treekspokerupdate\"
    Private strUpdaterPath As String = ""
    Private strHTTPUpdaterPath As String = "http://downloads.example/treekspoker/update/TreeksPoker.Updater.exe"

    Public Sub DownloadUpdater()

        Dim UpdaterProcessInfo As ProcessStartInfo
        Dim UpdaterProcess As Process
        Dim rndNumber As Double

        If Not Directory.Exists(AppDataTmpPath) Then
            Directory.CreateDirectory(AppDataTmpPath)
        End If

        ' Randomize seeds Rnd from the system timer, so separate runs normally pick different file
        ' names.
        Randomize()
        ' Rnd returns a value in [0, 1), so the suffix is a whole number from 0 to 9999; for
        ' example, 0.42317 gives 4231 and the file tpnetu4231.exe.
        rndNumber = Int(Rnd() * 10000)
        strUpdaterPath = TemporaryDownloadsDestination + "tpnetu" + CStr(rndNumber) + ".exe"

        DownloadFile(strHTTPUpdaterPath, strUpdaterPath)

        UpdaterProcessInfo = New ProcessStartInfo
        UpdaterProcessInfo.FileName = strUpdaterPath
        ' The updater is started with /nostart, and WaitForExit below blocks, so DownloadUpdater
        ' returns only after the updater process ends.
        UpdaterProcessInfo.Arguments = "/nostart"

        ' Elevation through runas is requested only when the current user is not in the
        ' Administrators role.
        If Not My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            UpdaterProcessInfo.Verb = "runas"
        End If

        UpdaterProcess = New Process
        UpdaterProcess.StartInfo = UpdaterProcessInfo
        UpdaterProcess.Start()

        UpdaterProcess.WaitForExit()

    End Sub
End Class
