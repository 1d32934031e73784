Namespace LibraryApp
Public Class frmDlgSplash
    ''' <summary>
    ''' The image and borderless layout come entirely from the designer.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
End Namespace
