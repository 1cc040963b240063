<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkShowBaseWizard = New System.Windows.Forms.CheckBox()
        Me.chkInstallNETFX4 = New System.Windows.Forms.CheckBox()
        Me.chkInstallXNA = New System.Windows.Forms.CheckBox()
        Me.chkInstallUpdates = New System.Windows.Forms.CheckBox()
        Me.chkStartAfterFinish = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDBPath = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkShowBaseWizard
        '
        Me.chkShowBaseWizard.Location = New System.Drawing.Point(12, 12)
        Me.chkShowBaseWizard.Name = "chkShowBaseWizard"
        Me.chkShowBaseWizard.Size = New System.Drawing.Size(336, 17)
        Me.chkShowBaseWizard.TabIndex = 0
        Me.chkShowBaseWizard.Text = "Zobrazit průvodce instalací programu"
        Me.chkShowBaseWizard.UseVisualStyleBackColor = True
        '
        'chkInstallNETFX4
        '
        Me.chkInstallNETFX4.Location = New System.Drawing.Point(12, 35)
        Me.chkInstallNETFX4.Name = "chkInstallNETFX4"
        Me.chkInstallNETFX4.Size = New System.Drawing.Size(336, 17)
        Me.chkInstallNETFX4.TabIndex = 1
        Me.chkInstallNETFX4.Text = "Stáhnout a nainstalovat Microsoft .NET Framework 4"
        Me.chkInstallNETFX4.UseVisualStyleBackColor = True
        '
        'chkInstallXNA
        '
        Me.chkInstallXNA.Location = New System.Drawing.Point(12, 58)
        Me.chkInstallXNA.Name = "chkInstallXNA"
        Me.chkInstallXNA.Size = New System.Drawing.Size(336, 17)
        Me.chkInstallXNA.TabIndex = 2
        Me.chkInstallXNA.Text = "Stáhnout a nainstalovat Microsoft XNA Framework 4"
        Me.chkInstallXNA.UseVisualStyleBackColor = True
        '
        'chkInstallUpdates
        '
        Me.chkInstallUpdates.Location = New System.Drawing.Point(12, 81)
        Me.chkInstallUpdates.Name = "chkInstallUpdates"
        Me.chkInstallUpdates.Size = New System.Drawing.Size(336, 17)
        Me.chkInstallUpdates.TabIndex = 3
        Me.chkInstallUpdates.Text = "Stáhnout a nainstalovat aktualizace"
        Me.chkInstallUpdates.UseVisualStyleBackColor = True
        '
        'chkStartAfterFinish
        '
        Me.chkStartAfterFinish.Location = New System.Drawing.Point(12, 104)
        Me.chkStartAfterFinish.Name = "chkStartAfterFinish"
        Me.chkStartAfterFinish.Size = New System.Drawing.Size(336, 17)
        Me.chkStartAfterFinish.TabIndex = 4
        Me.chkStartAfterFinish.Text = "Spustit program po dokončení instalace"
        Me.chkStartAfterFinish.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Cesta k databázi:"
        '
        'txtDBPath
        '
        Me.txtDBPath.Location = New System.Drawing.Point(12, 146)
        Me.txtDBPath.Name = "txtDBPath"
        Me.txtDBPath.Size = New System.Drawing.Size(336, 20)
        Me.txtDBPath.TabIndex = 6
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(192, 176)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(273, 176)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Storno"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmConfig
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(360, 211)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtDBPath)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkStartAfterFinish)
        Me.Controls.Add(Me.chkInstallUpdates)
        Me.Controls.Add(Me.chkInstallXNA)
        Me.Controls.Add(Me.chkInstallNETFX4)
        Me.Controls.Add(Me.chkShowBaseWizard)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parametry instalace"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkShowBaseWizard As System.Windows.Forms.CheckBox
    Friend WithEvents chkInstallNETFX4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInstallXNA As System.Windows.Forms.CheckBox
    Friend WithEvents chkInstallUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartAfterFinish As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDBPath As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
