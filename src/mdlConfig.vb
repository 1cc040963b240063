''' <summary>
''' Holds installer settings as module-level state shared by mainForm and the configuration dialog,
''' each a read/write property over a private field whose initializer is its default. By default the
''' package runs quietly, .NET Framework 4, XNA and updates are installed, the program starts
''' afterwards and no database path is stored. TemporaryDownloadsDestination builds and creates a
''' download folder under the user's application data folder each time it is read.
''' </summary>
Module mdlConfig
    Private blnShowBaseWizard As Boolean = False
    Private blnInstallXNA As Boolean = True
    Private blnInstallUpdates As Boolean = True
    Private blnStartAfterFinish As Boolean = True
    Private blnDisableBaseWizardEdit As Boolean = False
    Private strDBPath As String = ""
    Private blnInstallNETFX4 As Boolean = True

    Public ReadOnly Property TemporaryDownloadsDestination As String
        Get
            Try
                Dim strRoot As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                ' A separator is appended only when missing, so the subfolder is joined exactly
                ' once.
                If Not strRoot.EndsWith("\") Then
                    strRoot += "\"
                End If
                Dim strDownloadsDirectory As String = strRoot & "treekspokerinstall\"
                If Not IO.Directory.Exists(strDownloadsDirectory) Then
                    IO.Directory.CreateDirectory(strDownloadsDirectory)
                End If
                Return strDownloadsDirectory
            Catch
                ' Any failure returns an empty string, so mainForm's download path becomes a bare
                ' file name relative to the current directory.
                Return ""
            End Try
        End Get
    End Property

    Public Property InstallNETFramework4 As Boolean
        Get
            Return blnInstallNETFX4
        End Get
        Set(value As Boolean)
            blnInstallNETFX4 = value
        End Set
    End Property

    Public Property PredefinedDBPath As String
        Get
            Return strDBPath
        End Get
        Set(value As String)
            strDBPath = value
        End Set
    End Property

    Public Property DisableBaseWizardEdit As Boolean
        Get
            Return blnDisableBaseWizardEdit
        End Get
        Set(value As Boolean)
            blnDisableBaseWizardEdit = value
        End Set
    End Property

    Public Property StartAfterInstallationFinished As Boolean
        Get
            Return blnStartAfterFinish
        End Get
        Set(value As Boolean)
            blnStartAfterFinish = value
        End Set
    End Property

    Public Property ShowBaseWizard As Boolean
        Get
            Return blnShowBaseWizard
        End Get
        Set(value As Boolean)
            blnShowBaseWizard = value

        End Set
    End Property

    Public Property InstallXNA As Boolean
        Get
            Return blnInstallXNA
        End Get
        Set(value As Boolean)
            blnInstallXNA = value

        End Set
    End Property

    Public Property InstallUpdates As Boolean
        Get
            Return blnInstallUpdates
        End Get
        Set(value As Boolean)
            blnInstallUpdates = value
        End Set
    End Property
End Module
