' Starts the application and holds its shared state. Main checks the engine licence, turns on
' visual styles and shows a splash form while the LibraryFacade is built from the embedded
' configuration XML. It then runs the main form until that form closes. Shared properties expose
' the facade, the main window, data file paths under the startup folder and an XSLT transform that
' is compiled once.
Option Strict On
Option Explicit On
Imports System.Xml.Xsl
Imports System.IO


Namespace LibraryApp
NotInheritable Class Program
    Private Shared m_library As Library.LibraryFacade
    ''' <summary>
    ''' Returns Nothing until Main has built the facade.
    ''' </summary>
    Public Shared ReadOnly Property LibraryFacade() As Library.LibraryFacade
        Get
            Return m_library
        End Get
    End Property

    Private Shared m_frmMain As frmMain
    Public Shared ReadOnly Property MainWindow() As frmMain
        Get
            Return m_frmMain
        End Get
    End Property

#Region "Configuration Settings"
    Public Shared ReadOnly Property LibraryHTMLFilePath() As String
        Get
            Return System.Windows.Forms.Application.StartupPath() & "\Data\Library.html"
        End Get
    End Property
    Public Shared ReadOnly Property AnalysisHTMLFilePath() As String
        Get
            Return System.Windows.Forms.Application.StartupPath() & "\Data\Library.html"
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until LibraryXSLTransform is first read, then holds the compiled stylesheet
    ''' for every later read.
    ''' </summary>
    Private Shared m_xsltransLibraryXSL As XslCompiledTransform = Nothing
    Public Shared ReadOnly Property LibraryXSLTransform() As System.Xml.Xsl.XslCompiledTransform
        Get
            If m_xsltransLibraryXSL Is Nothing Then
                m_xsltransLibraryXSL = New XslCompiledTransform
                Dim Stream As Stream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("Library.xsl") 'Code of Embedded Resources
                Dim Reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(Stream)
                ' XsltSettings(True, True) enables the document() function and embedded script,
                ' and no XmlResolver is passed for external resources.
                m_xsltransLibraryXSL.Load(Reader, New System.Xml.Xsl.XsltSettings(True, True), Nothing)
                Reader.Close()
                Stream.Close()
            End If
            Return m_xsltransLibraryXSL
        End Get
    End Property

    ''' <summary>
    ''' Each read opens a new stream on the embedded resource, and the caller owns that stream.
    ''' </summary>
    Public Shared ReadOnly Property ConfigurationFileStream() As System.IO.Stream
        Get
            Return Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ConfigFile.xml") 'Code of Embedded Resources
        End Get
    End Property

    Public Shared ReadOnly Property IconsBitmapFilePath() As String
        Get
            Return System.Windows.Forms.Application.StartupPath() & "\Data\bitmap.bmp"
        End Get
    End Property
#End Region

    Private Sub New()
    End Sub 'To avoid create instance of Program class.

    <STAThread()> Shared Sub Main()
        Dim License As New EngineShellComLib.HELicense
        Dim nResult As Integer = License.CheckLicense("YOUR_ENGINE_LICENSE_KEY")
        ' Any result other than 1 shows the status text and exits before any window or facade
        ' exists.
        If nResult <> 1 Then
            System.Windows.Forms.MessageBox.Show(License.StatusText)
            Return
        End If

        ' These calls must run before any window is created.
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(False)

        Dim dlgSplash As New frmDlgSplash()
        dlgSplash.Show()
        ' Update paints the splash at once, because the blocking facade construction runs before
        ' any message loop exists.
        dlgSplash.Update()

        m_library = New Library.LibraryFacade(Program.ConfigurationFileStream())

        dlgSplash.Close()

        m_frmMain = New frmMain()
        System.Windows.Forms.Application.Run(m_frmMain)
    End Sub
End Class
End Namespace
