' Stand-in for the outside full-text engine (EngineShellComLib): its licence client, which never
' grants a licence, so the program always stops at its licence check.
Namespace EngineShellComLib
    Public Class HELicense
        Private m_strStatusText As String = ""

        ' 1 would mean licensed; the stand-in refuses every key.
        Public Function CheckLicense(ByVal strKey As String) As Integer
            m_strStatusText = "تعذر التحقق من ترخيص محرك البحث النصي." & vbNewLine & _
                "The full-text engine licence could not be validated."
            Return 0
        End Function

        Public ReadOnly Property StatusText() As String
            Get
                Return m_strStatusText
            End Get
        End Property
    End Class
End Namespace
