' Stand-in for the Codejock SkinFramework ActiveX suite: a skin renderer that is not rebuilt here.
' frmMain creates it before its designer controls and loads the skin; every form's
' OnVisibleChanged applies it to its window. Each call is accepted and changes nothing, so the
' windows keep the plain Windows Forms look.

Namespace XtremeSkinFramework

    Public Class SkinFrameworkGlobalSettings
        Public Property License() As String
    End Class

End Namespace

Namespace AxXtremeSkinFramework

    Public Class AxSkinFramework
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Sub New()
            Visible = False
            Size = Size.Empty
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub LoadSkin(ByVal path As String, ByVal ini As String)
        End Sub

        Public Sub ApplyWindow(ByVal hwnd As Integer)
        End Sub
    End Class

End Namespace
