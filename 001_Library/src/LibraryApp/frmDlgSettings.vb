' Settings dialog for choosing a font family and size, with a live preview in an embedded web
' browser. The constructor fills the family list from the installed fonts, selects the first
' entries, then loads the library HTML page and waits until it is complete before putting a fixed
' sample text in its body. Each combo change pushes the current property value to the browser.
Namespace LibraryApp
Public Class frmDlgSettings
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim installedFontCollection As New System.Drawing.Text.InstalledFontCollection()
        cmbFontsFamily.BeginUpdate()
        For iCount As Integer = 0 To installedFontCollection.Families.Length - 1
            cmbFontsFamily.Items.Add(installedFontCollection.Families(iCount).Name)
        Next
        cmbFontsFamily.EndUpdate()
        ' Setting these indexes fires the change handlers before any page is loaded, so their
        ' null-document guard makes them exit. Throws if the font list is empty.
        cmbFontsFamily.SelectedIndex = 0
        cmbFontSize.SelectedIndex = 0


        wbContent.Navigate(Program.LibraryHTMLFilePath)
        ' DoEvents keeps pumping messages so the navigation can finish. The body is not available
        ' until the state reaches Complete.
        While wbContent.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        End While
        wbContent.Document.Body.InnerText = "موسوعة الحديث الشريف"
    End Sub


    Public Property FontFamily() As String
        ' Returns font name of selected font
        Get
            ' Snaps typed text to the first item that starts with it. For example, "Ari" selects
            ' "Arial" if that is the first match. FindString returns -1 when nothing matches,
            ' which clears the selection.
            cmbFontsFamily.SelectedIndex = cmbFontsFamily.FindString(cmbFontsFamily.Text)
            Return cmbFontsFamily.Text
        End Get
        ' Changes font name in combo
        Set(ByVal Value As String)
            cmbFontsFamily.SelectedIndex = cmbFontsFamily.FindString(Value)
        End Set
    End Property

    Public Property FontSize() As String
        ' Returns size of the selected font
        Get
            Return cmbFontSize.Text
        End Get
        ' Changes font size in combo
        Set(ByVal Value As String)
            cmbFontSize.Text = Value
        End Set
    End Property


    Private Sub frmDlgSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load, Me.Click
    End Sub

    Private Sub frmDlgSettings_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        ' Reapplies the skin each time the form is shown.
        If Me.Visible Then frmMain.skinFramework.ApplyWindow(Me.Handle.ToInt32())
    End Sub

    Private Sub cmbFontsFamily_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbFontsFamily.SelectedIndexChanged
        If wbContent.Document Is Nothing Then Exit Sub
        General.Functions.WebBrowserSetFontFamily(wbContent, FontFamily)
    End Sub
    Private Sub cmbFontSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbFontSize.SelectedIndexChanged
        If wbContent.Document Is Nothing Then Exit Sub
        General.Functions.WebBrowserSetFontSize(wbContent, FontSize)
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ' In a modal dialog, setting DialogResult closes the form with OK.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
    End Sub


End Class
End Namespace
