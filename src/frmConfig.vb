''' <summary>
''' Edits the installer's shared settings: on load it copies the module-level flags and database
''' path into the check boxes and text box, OK writes them back and closes, and Cancel closes
''' without writing, so the globals change only through OK.
''' </summary>
Public Class frmConfig

    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkShowBaseWizard.Checked = ShowBaseWizard
        ' When DisableBaseWizardEdit is set, the box still shows the current value but cannot be
        ' toggled.
        chkShowBaseWizard.Enabled = Not DisableBaseWizardEdit
        chkInstallNETFX4.Checked = InstallNETFramework4
        chkInstallXNA.Checked = InstallXNA
        chkInstallUpdates.Checked = InstallUpdates
        chkStartAfterFinish.Checked = StartAfterInstallationFinished
        txtDBPath.Text = PredefinedDBPath
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ShowBaseWizard = chkShowBaseWizard.Checked
        InstallNETFramework4 = chkInstallNETFX4.Checked
        InstallXNA = chkInstallXNA.Checked
        InstallUpdates = chkInstallUpdates.Checked
        StartAfterInstallationFinished = chkStartAfterFinish.Checked
        PredefinedDBPath = txtDBPath.Text
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
