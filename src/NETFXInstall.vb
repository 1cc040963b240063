''' <summary>
''' Fetches the .NET Framework 4 redistributable into the download folder and runs it, raising
''' InstallFinished once the installer exits. DownloadNETFX must run before InstallNETFX, since both
''' use NETFXInstallerFullPath and the install step starts whatever file that path names.
''' </summary>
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

        Dim NETFXInstallerProcessInfo As New ProcessStartInfo
        Dim NETFXInstallerProcess As Process

        NETFXInstallerProcessInfo.FileName = NETFXInstallerFullPath

        ' Users outside the Administrators role get the runas verb, so Windows asks for elevation
        ' before starting the installer.
        If Not My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            NETFXInstallerProcessInfo.Verb = "runas"
        End If

        NETFXInstallerProcessInfo.Arguments = "/passive /norestart"


        NETFXInstallerProcess = Process.Start(NETFXInstallerProcessInfo)
        NETFXInstallerProcess.WaitForExit()

        RaiseEvent InstallFinished()


    End Sub

End Class
