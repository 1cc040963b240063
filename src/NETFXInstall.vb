Public Class NETFXInstall

    Private NETFXDownloadLink As String = "http://downloads.example/treekspoker/download/netfx/dotnetfx4.exe"
    Private AppDataTmpPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\"
    Private NETFXInstallerName As String = "netfxfx40_redist.exe"
    Private NETFXInstallerFullPath As String = TemporaryDownloadsDestination & NETFXInstallerName

    Public Event InstallFinished()

    Public Sub DownloadNETFX()

        DownloadFile(NETFXDownloadLink, NETFXInstallerFullPath)

    End Sub

    Public Sub InstallNETFX()

        Dim XNAInstallerProcessInfo As New ProcessStartInfo
        Dim XNAInstallerProcess As Process

        XNAInstallerProcessInfo.FileName = NETFXInstallerFullPath

        If Not My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            XNAInstallerProcessInfo.Verb = "runas"
        End If

        XNAInstallerProcessInfo.Arguments = "/passive /norestart"


        XNAInstallerProcess = Process.Start(XNAInstallerProcessInfo)
        XNAInstallerProcess.WaitForExit()

        RaiseEvent InstallFinished()


    End Sub

End Class
