' Shows and edits the stored comment for one book paragraph in a pane. LoadComment reads the text
' from the library's comment store when the book or paragraph id changes. Typing enables Save and
' Cancel. Save stores or deletes the comment, and Cancel reloads the stored text. Saving a
' non-empty comment needs ParentCustom to be a frmChildBook, whose paragraph brief is stored with
' it.
Namespace LibraryApp
Partial Public Class frmPaneComment    'For displaying and creating book comments

    Public Sub New()

        MyBase.New()

        InitializeComponent()

        m_nBookID = -1 'Initially commenting will be disabled
        m_nParagraphID = -1
        m_frmParentCustom = Nothing
    End Sub

    Private m_frmParentCustom As Form
    Public Property ParentCustom As Form
        Get
            Return m_frmParentCustom
        End Get
        Set(value As Form)
            m_frmParentCustom = value
        End Set
    End Property

    Private m_nBookID As Integer
    Private m_nParagraphID As Integer

    Public ReadOnly Property CommentText As String
        Get
            Return txtComment.Text
        End Get
    End Property

    Public Sub LoadComment(ByVal nBookID As Integer, ByVal nParagraphID As Integer)
        ' A repeat call for the ids already shown does nothing, so unsaved edits are kept.
        If nBookID <> m_nBookID OrElse _
            nParagraphID <> m_nParagraphID Then

            m_nBookID = nBookID
            m_nParagraphID = nParagraphID

            'Load comment
            txtComment.Text = Program.LibraryFacade.Comments.GetComment(m_nBookID, m_nParagraphID)

            'Disable commands
            tsbCancel.Enabled = False
            ' Setting the text raises TextChanged, which enables both buttons, so they are
            ' disabled again after the load.
            tsbSave.Enabled = tsbCancel.Enabled

        End If
    End Sub

    Private Sub frmPaneComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub tsbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSave.Click
        ' An empty comment deletes the stored entry instead of saving empty text.
        If txtComment.Text.Length = 0 Then
            Program.LibraryFacade.Comments.Delete(m_nBookID, m_nParagraphID)
        Else
            Program.LibraryFacade.Comments.Add(m_nBookID, m_nParagraphID, DirectCast(m_frmParentCustom, frmChildBook).DocumentParagraphBrief, txtComment.Text)
        End If

        'Disable commands
        tsbCancel.Enabled = False
        tsbSave.Enabled = tsbCancel.Enabled
    End Sub

    Private Sub tsbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCancel.Click
        ' LoadComment skips the ids already shown, so they are cleared to read the stored comment again.
        Dim nBookID As Integer = m_nBookID
        m_nBookID = -1
        LoadComment(nBookID, m_nParagraphID)
    End Sub

    Private Sub txtComment_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtComment.TextChanged
        'Enable commands
        tsbCancel.Enabled = True
        ' Cancel mirrors Save, so the two are always enabled or disabled together.
        tsbSave.Enabled = tsbCancel.Enabled
    End Sub

End Class
End Namespace
