Namespace Library
''' <summary>
''' Paragraph DataTable columns
''' </summary>
Public Enum ColumnsDocsPages
    ''' <summary>
    ''' Book ID
    ''' </summary>
    BookID
    ''' <summary>
    ''' Book name
    ''' </summary>
    BookName
    ''' <summary>
    ''' Item ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Item paragraph ID
    ''' </summary>
    ParagraphID
    ''' <summary>
    ''' Item text
    ''' </summary>
    TextData
End Enum
End Namespace
