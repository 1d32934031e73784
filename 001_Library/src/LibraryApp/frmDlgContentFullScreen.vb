Namespace LibraryApp
''' <summary>
''' Shows an entry of the text services pane maximized. The caller sets HTMLBody, then calls
''' ShowDialog; the same dialog is shown again for each entry.
''' </summary>
Public Class frmDlgContentFullScreen
    Private m_strHTMLBody As String

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_strHTMLBody = ""
        ' Only the page shell is loaded here; the body is written each time the dialog is shown.
        wbContent.Navigate(Program.AnalysisHTMLFilePath)
    End Sub

    Public Property HTMLBody() As String
        Get
            Return m_strHTMLBody
        End Get
        Set(ByVal value As String)
            m_strHTMLBody = value
        End Set
    End Property

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then
            frmMain.skinFramework.ApplyWindow(Me.Handle.ToInt32())

            ' Pump messages until the page shell has loaded, since Document.Body is Nothing before.
            While wbContent.ReadyState <> WebBrowserReadyState.Complete
                Application.DoEvents()
            End While
            wbContent.Document.Body.InnerHtml = m_strHTMLBody
        End If
    End Sub

End Class
End Namespace
