Imports System.IO

''' <summary>
''' Drives a setup wizard that downloads an MSI package, runs it, then optionally adds extras and
''' writes configuration. A click on the main button starts a worker thread that may fetch .NET
''' Framework 4, then hands the package download to a BackgroundWorker that saves it under a random
''' file name. When the download completes, another thread runs the installer and waits for it. The
''' outcome is judged by whether the start path read from the registry points at an existing file.
''' Flags from mdlConfig, set at load time and by the configuration dialog, choose which steps run,
''' and background threads change controls only through UpdateUI.
''' </summary>
Public Class mainForm
    ''' <summary>
    ''' Target of the BackgroundWorker download, always equal to savedFileName and set before
    ''' RunWorkerAsync.
    ''' </summary>
    Dim whereToSave As String
    Dim strDownloadLink As String = "http://downloads.example/treekspoker/download/treekspoker.msi"
    Dim savedFileName As String = ""
    ''' <summary>
    ''' True when the program was found installed at load; it skips the framework and add-on steps
    ''' and changes how the outcome is reported.
    ''' </summary>
    Dim blnRepairing As Boolean = False
    ''' <summary>
    ''' Set on the UI thread once installation succeeds; FormClosing uses it to decide whether to
    ''' launch the program.
    ''' </summary>
    Dim blnInstallFinished As Boolean = False
    Dim HKCU As String = "HKEY_CURRENT_USER"
    Dim HKLM As String = "HKEY_LOCAL_MACHINE"
    Dim RegistryPath As String = "\Software\Example Vendor\"

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        ' After a successful run the button reads "Dokončit"; End then terminates the process, so
        ' nothing below runs in that state.
        If btnDownload.Text = "Dokončit" Then
            Me.Close()
            End
        End If
        ProgressBar1.Style = ProgressBarStyle.Marquee
        ProgressBar1.MarqueeAnimationSpeed = 40
        ' Both buttons stay disabled until InstallationFailed or InstallAndWait re-enables them,
        ' so a second run cannot overlap.
        Button1.Enabled = False
        btnDownload.Enabled = False
        Dim trdInstall As New Threading.Thread(AddressOf StartInstallation)
        trdInstall.Start()
    End Sub

    Private Sub StartInstallation()
        ' Skipped in repair mode; a failure is reported and stops the chain before the package
        ' download starts.
        If InstallNETFramework4 And Not blnRepairing Then
            UpdateUI(Sub() Label4.Text = "Stažení a instalace Microsoft .NET Framework 4 Client profile...")
            Dim myNETFXInstall As New NETFXInstall
            Try
                myNETFXInstall.DownloadNETFX()
                myNETFXInstall.InstallNETFX()
            Catch ex As Exception
                InstallationFailed(ex)
                Exit Sub
            End Try
        End If
        Randomize()
        ' Int(Rnd() * 20000) yields 0 to 19999, so the file becomes e.g. tpm4821.msi in the
        ' temporary downloads folder.
        Dim randomizer As Long = Int(Rnd() * 20000)
        savedFileName = TemporaryDownloadsDestination + "tpm" & randomizer & ".msi"
        whereToSave = savedFileName
        UpdateUI(Sub()
                     Label4.Text = "Stahování základních součástí..."
                     SaveFileDialog1.FileName = ""
                     btnDownload.Enabled = False
                 End Sub)

        ' Completion continues in BackgroundWorker1_RunWorkerCompleted.
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        DownloadFile(strDownloadLink, whereToSave)
    End Sub

    Private Sub mainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Errors such as an empty start path are ignored so closing is never blocked.
        On Error Resume Next
        If StartAfterInstallationFinished And blnInstallFinished Then
            Process.Start(GetPathForStart())
        End If
    End Sub

    Private Sub mainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label4.Text = ""
        ' An existing file at the registered start path means the program is installed, so the
        ' wizard switches to repair mode and forces the installer's own UI.
        If File.Exists(GetPathForStart) Then

            Label1.Text = "Program je již nainstalován."
            btnDownload.Text = "Opravit, odebrat nebo aktualizovat"
            btnDownload.Image = My.Resources.go_arrow_right

            ShowBaseWizard = True
            DisableBaseWizardEdit = True
            blnRepairing = True
            Button1.Visible = False

        End If

        ' Without administrator rights the package runs with its visible wizard instead of /quiet.
        If Not My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            DisableBaseWizardEdit = True
            ShowBaseWizard = True
            Label1.Text += vbNewLine + vbNewLine + "Instalátor není spuštěm s oprávněním správce!"
        End If
    End Sub

    Private Sub Uninstall()

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' A download exception arrives here through e.Error, and the installer is not run.
        If e.Error IsNot Nothing Then
            InstallationFailed(e.Error)
            Exit Sub
        End If
        ' Waiting happens on a new thread because this handler runs on the UI thread.
        Dim trdInstallAndWait As New Threading.Thread(AddressOf InstallAndWait)
        trdInstallAndWait.Start()
    End Sub

    Private Sub InstallAndWait()

        Try
            Dim objProcess As Process
            UpdateUI(Sub() Label4.Text = "Konfigurace základních součástí...")
            If Not ShowBaseWizard Then
                objProcess = Process.Start(savedFileName, "/quiet")
            Else
                objProcess = Process.Start(savedFileName)
            End If

            ' The exit code is not read; success is judged only by the file test below.
            objProcess.WaitForExit()
            UpdateUI(Sub()
                         btnDownload.Enabled = False
                         Label4.Text = ""
                     End Sub)
            ' In repair mode a missing file after the run means the program was removed; otherwise
            ' it means the install was interrupted.
            If File.Exists(GetPathForStart) Then

                If Not blnRepairing Then
                    If InstallXNA Then
                        UpdateUI(Sub() Label4.Text = "Stažení Microsoft XNA Framework 4...")
                        Dim xnaInstall As New XNADownloadInstall
                        xnaInstall.DownloadXNA()

                        UpdateUI(Sub() Label4.Text = "Instalace Microsoft XNA Framework 4...")
                        xnaInstall.InstallXNA()

                    End If
                    If InstallUpdates Then
                        UpdateUI(Sub() Label4.Text = "Stažení a instalace aktualizací...")
                        Dim updateSysInstall As New Update
                        updateSysInstall.DownloadUpdater()
                    End If
                    ' An empty path leaves the registry untouched; otherwise it is written as
                    ' TPDBPath under HKCU plus RegistryPath.
                    If PredefinedDBPath <> "" Then
                        UpdateUI(Sub() Label4.Text = "Ukládání konfigurace...")
                        My.Computer.Registry.SetValue(HKCU & RegistryPath, "TPDBPath", PredefinedDBPath)
                    End If
                End If
                UpdateUI(Sub()
                             If blnRepairing Then
                                 Label1.Text = "Program je nainstalován a připraven ke spuštění."
                             Else
                                 Label1.Text = "Program byl úspěšně nainstalován. Děkujeme za zájem o náš software. Pro získání platné licence kontaktujte autora na čísle +420 555 000 111. Program obsahuje 30 denní zkušební verzi."
                                 Label4.Text = ""
                                 Button1.Visible = False
                             End If
                             blnInstallFinished = True

                             btnDownload.Text = "Dokončit"
                             btnDownload.Image = My.Resources.go_arrow_right
                             btnDownload.Enabled = True
                             ProgressBar1.Value = 0
                             ProgressBar1.Style = ProgressBarStyle.Blocks
                         End Sub)
            Else
                UpdateUI(Sub()
                             btnDownload.Enabled = True
                             If blnRepairing Then
                                 Label1.Text = "Program byl odinstalován."
                                 Button1.Visible = False
                                 btnDownload.Text = "Dokončit"
                             Else
                                 Label1.Text = "Instalace byla přerušena."
                                 ' Retry re-enters btnDownload_Click and repeats the whole
                                 ' sequence with a new random file name.
                                 btnDownload.Text = "Opakovat"
                                 Button1.Enabled = True
                             End If

                             ProgressBar1.Style = ProgressBarStyle.Blocks
                             ProgressBar1.Value = 0
                         End Sub)
            End If
        Catch ex As Exception
            InstallationFailed(ex)
        End Try

    End Sub

    Private Sub UpdateUI(ByVal update As MethodInvoker)
        ' Invoke runs the delegate synchronously on the UI thread; without a window handle the
        ' update is silently dropped.
        If IsHandleCreated Then Invoke(update)
    End Sub

    Private Sub InstallationFailed(ByVal ex As Exception)
        MsgBox(ex.Message, MsgBoxStyle.Critical)
        UpdateUI(Sub()
                     Label4.Text = ""
                     btnDownload.Enabled = True
                     Button1.Enabled = True
                     ProgressBar1.Style = ProgressBarStyle.Blocks
                 End Sub)
    End Sub

    Private Function GetPathForStart() As String
        ' A missing value yields the empty default and a missing key yields Nothing; File.Exists
        ' is false for both.
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Example Vendor", "Path", "")
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmConf As New frmConfig
        frmConf.ShowDialog()

    End Sub
End Class
