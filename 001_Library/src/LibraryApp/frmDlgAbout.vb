Namespace LibraryApp
''' <summary>
''' Each time the window becomes visible, after the base handling runs, its handle is passed as a
''' 32-bit integer to frmMain's shared skinFramework.ApplyWindow.
''' </summary>
Public Class frmDlgAbout

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then frmMain.skinFramework.ApplyWindow(Me.Handle.ToInt32())
    End Sub

End Class
End Namespace
