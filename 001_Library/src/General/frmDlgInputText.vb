Namespace General
''' <summary>
''' Asks for one line of text. The caller sets Text (the question) and may set InputText (the
''' current value), and reads InputText after OK.
''' </summary>
Public Class frmDlgInputText

    Public Property InputText() As String
        Get
            Return txtInput.Text
        End Get
        Set(ByVal Value As String)
            txtInput.Text = Value
        End Set
    End Property

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then LibraryApp.frmMain.skinFramework.ApplyWindow(Me.Handle.ToInt32())
    End Sub

    Private Sub txtInput_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtInput.TextChanged
        ' An empty or blank name is not accepted.
        btnOk.Enabled = txtInput.Text.Trim().Length <> 0
    End Sub

End Class
End Namespace
