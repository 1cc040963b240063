''' <summary>
''' Downloads the XNA Framework 4.0 redistributable MSI to the download folder and installs it,
''' raising InstallFinished when the installer process exits. DownloadXNA must complete first,
''' because InstallXNA starts whatever file XNAInstallerFullPath names.
''' </summary>
Public Class XNADownloadInstall

    Private XNADownloadLink As String = "http://downloads.example/treekspoker/download/xna/xnafx40_redist.msi"
    Private AppDataTmpPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\"
    Private XNAInstallerName As String = "xnafx40_redist.msi"
    Private XNAInstallerFullPath As String = TemporaryDownloadsDestination & XNAInstallerName

    Public Event InstallFinished()

    Public Sub DownloadXNA()
        DownloadFile(XNADownloadLink, XNAInstallerFullPath)
    End Sub

    Public Sub InstallXNA()

        Dim XNAInstallerProcessInfo As New ProcessStartInfo
        Dim XNAInstallerProcess As Process

        XNAInstallerProcessInfo.FileName = XNAInstallerFullPath

        If Not My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            XNAInstallerProcessInfo.Verb = "runas"
        End If

        ' /quiet runs the MSI with no user interface, and WaitForExit then blocks the calling
        ' thread, so InstallFinished fires only after setup ends.
        XNAInstallerProcessInfo.Arguments = "/quiet"


        XNAInstallerProcess = Process.Start(XNAInstallerProcessInfo)
        XNAInstallerProcess.WaitForExit()

        RaiseEvent InstallFinished()


    End Sub


End Class
