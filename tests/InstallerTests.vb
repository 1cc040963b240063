''' <summary>
''' Drives the installer's main form and settings dialog against programs that append one line per
''' run to run.log in the SETUP_STUB_DIR folder, then checks that log and the registry. The
''' constructor resets the registry key, the log, the wizard choice and every global setting, so
''' each test starts from a fresh install with default options. StartAndClick presses the download
''' button and uses WaitFor to pump messages until the sequence ends. RunLog then shows which
''' programs ran, in what order and with which arguments.
''' </summary>
Public Class InstallerTests
    Private strDir As String = Environment.GetEnvironmentVariable("SETUP_STUB_DIR")
    Private strKey As String = "HKEY_CURRENT_USER\Software\Example Vendor"

    Public Sub New()
        ' Makes Thread.CurrentPrincipal a WindowsPrincipal for the test's Windows account, so role
        ' checks made through it see a real identity.
        AppDomain.CurrentDomain.SetPrincipalPolicy(Security.Principal.PrincipalPolicy.WindowsPrincipal)
        ' False suppresses the error when the key is absent, so no Path value remains and the form
        ' sees no installed program.
        Registry.CurrentUser.DeleteSubKeyTree("Software\Example Vendor", False)
        File.Delete(Path.Combine(strDir, "run.log"))
        ' Setting the variable to Nothing removes it, so the wizard falls back to installing.
        Environment.SetEnvironmentVariable("SETUP_STUB_WIZARD", Nothing)
        ShowBaseWizard = False
        DisableBaseWizardEdit = False
        InstallNETFramework4 = True
        InstallXNA = True
        InstallUpdates = True
        StartAfterInstallationFinished = True
        PredefinedDBPath = ""
    End Sub

    Private Function RunLog() As String()
        Dim strLog As String = Path.Combine(strDir, "run.log")
        ' Before anything has run, the log file does not exist, and an empty array stands for
        ' "nothing ran".
        If Not File.Exists(strLog) Then Return New String() {}
        Return File.ReadAllLines(strLog)
    End Function

    Private Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' Application.DoEvents keeps this thread's message loop running, so the form's updates and
        ' close handling can proceed. After 60 seconds it gives up, and the Assert reports the
        ' condition as failed.
        Do Until condition() OrElse watch.Elapsed.TotalSeconds > 60
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Assert.True(condition())
    End Sub

    Private Function StartAndClick() As treekspokerinstaller.mainForm
        Dim frm As New treekspokerinstaller.mainForm
        Dim threads As New List(Of Integer)
        Dim record As EventHandler = Sub() threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
        AddHandler frm.Label1.TextChanged, record
        AddHandler frm.Label4.TextChanged, record
        frm.Show()
        frm.btnDownload.PerformClick()
        ' The progress bar returning to Blocks style is the point at which the test treats the
        ' install sequence as finished.
        WaitFor(Function() frm.ProgressBar1.Style = ProgressBarStyle.Blocks)
        Assert.All(threads, Sub(id) Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, id))
        Return frm
    End Function

    <Fact>
    Public Sub StartOffersInstallOrRepair()
        Dim frm As New treekspokerinstaller.mainForm
        frm.Show()
        Assert.Equal("Stáhnout a nainstalovat", frm.btnDownload.Text)
        Assert.True(frm.Button1.Visible)
        frm.Close()

        ' Any existing file under Path counts as an installed program: the button offers repair,
        ' Button1 is hidden and ShowBaseWizard is forced on.
        Registry.SetValue(strKey, "Path", GetType(InstallerTests).Assembly.Location)
        frm = New treekspokerinstaller.mainForm
        frm.Show()
        Assert.Equal("Opravit, odebrat nebo aktualizovat", frm.btnDownload.Text)
        Assert.False(frm.Button1.Visible)
        Assert.True(ShowBaseWizard)
        frm.Close()
    End Sub

    <Fact>
    Public Sub InstallRunsAllDownloadsAndSavesConfiguration()
        PredefinedDBPath = "/data/poker.db"
        Dim frm As treekspokerinstaller.mainForm = StartAndClick()
        Assert.Equal("Dokončit", frm.btnDownload.Text)
        Dim log As String() = RunLog()
        Assert.Equal(4, log.Length)
        ' The expected order is the framework, the package run quietly because ShowBaseWizard is
        ' False, then XNA and the updater.
        Assert.Equal("netfxfx40_redist.exe /passive /norestart", log(0))
        Assert.Matches("^tpm\d+\.msi /quiet$", log(1))
        Assert.Equal("xnafx40_redist.msi /quiet", log(2))
        Assert.Matches("^tpnetu\d+\.exe /nostart$", log(3))
        Assert.Equal(Path.Combine(strDir, "program.exe"), Registry.GetValue(strKey, "Path", ""))
        Assert.Equal("/data/poker.db", Registry.GetValue(strKey, "TPDBPath", ""))
    End Sub

    <Fact>
    Public Sub ClosingAfterInstallStartsInstalledProgram()
        Dim frm As treekspokerinstaller.mainForm = StartAndClick()
        frm.Close()
        ' The program runs without arguments, so its log line ends in a single space.
        WaitFor(Function() RunLog().Contains("program.exe "))
    End Sub

    <Fact>
    Public Sub RepairWizardRemovesProgram()
        Dim strInstalled As String = Path.Combine(strDir, "program.exe")
        File.WriteAllText(strInstalled, "")
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Example Vendor")
        key.SetValue("Path", strInstalled)
        ' Flush writes the value out before the wizard reads Path to find the file to delete.
        key.Flush()
        Environment.SetEnvironmentVariable("SETUP_STUB_WIZARD", "remove")
        Dim frm As treekspokerinstaller.mainForm = StartAndClick()
        Assert.Equal("Program byl odinstalován.", frm.Label1.Text)
        Assert.Equal("Dokončit", frm.btnDownload.Text)
        ' A single entry without /quiet shows that the wizard ran interactively and nothing ran
        ' after the removal.
        Assert.Matches("^tpm\d+\.msi $", Assert.Single(RunLog()))
    End Sub

    <Fact>
    Public Sub CancelledWizardOffersRetry()
        ShowBaseWizard = True
        Environment.SetEnvironmentVariable("SETUP_STUB_WIZARD", "cancel")
        Dim frm As treekspokerinstaller.mainForm = StartAndClick()
        Assert.Equal("Instalace byla přerušena.", frm.Label1.Text)
        Assert.Equal("Opakovat", frm.btnDownload.Text)
        Dim log As String() = RunLog()
        ' Two entries: the framework installer, then the cancelled wizard, after which the
        ' sequence stops.
        Assert.Equal(2, log.Length)
        Assert.Matches("^tpm\d+\.msi $", log(1))
    End Sub

    <Fact>
    Public Sub DownloadOfMissingFileFailsAndLeavesNothing()
        Dim strTarget As String = Path.Combine(strDir, "missing.msi")
        ' A failed download must throw and must not leave a partial target file.
        Assert.Throws(Of Net.WebException)(Sub() treekspokerinstaller.DownloadFile("http://downloads.example/treekspoker/missing.msi", strTarget))
        Assert.False(File.Exists(strTarget))
    End Sub

    <Fact>
    Public Sub ConfigOkIsWhatInstallUses()
        Dim frmConf As New treekspokerinstaller.frmConfig
        frmConf.Show()
        Assert.True(frmConf.chkInstallXNA.Checked)
        frmConf.chkInstallXNA.Checked = False
        frmConf.txtDBPath.Text = "/data/poker.db"
        frmConf.btnOK.PerformClick()
        Assert.Equal("/data/poker.db", PredefinedDBPath)
        StartAndClick()
        Dim log As String() = RunLog()
        ' Three entries, because clearing the XNA box skips that package.
        Assert.Equal(3, log.Length)
        Assert.DoesNotContain("xnafx40_redist.msi /quiet", log)
    End Sub

    <Fact>
    Public Sub ConfigStornoChangesNothing()
        Dim frmConf As New treekspokerinstaller.frmConfig
        frmConf.Show()
        frmConf.chkInstallUpdates.Checked = False
        frmConf.txtDBPath.Text = "/data/poker.db"
        ' Cancel must leave the constructor's defaults in place.
        frmConf.btnCancel.PerformClick()
        Assert.True(InstallUpdates)
        Assert.Equal("", PredefinedDBPath)
    End Sub

    <Fact>
    Public Sub ConfigLocksWizardBoxWhenDisabled()
        DisableBaseWizardEdit = True
        Dim frmConf As New treekspokerinstaller.frmConfig
        frmConf.Show()
        Assert.False(frmConf.chkShowBaseWizard.Enabled)
        frmConf.Close()
    End Sub
End Class
