Namespace Library
''' <summary>
''' BookPages DataTable colums 
''' </summary>
Public Enum ColumnsBookPages
    ''' <summary>
    ''' Page ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Page paragraph ID
    ''' </summary>
    ParagraphID
    ''' <summary>
    ''' Page book part
    ''' </summary>
    Part
    ''' <summary>
    ''' Page number in book part
    ''' </summary>
    PageFrom
    ''' <summary>
    ''' Page number
    ''' </summary>
    PageTo
End Enum
End Namespace
