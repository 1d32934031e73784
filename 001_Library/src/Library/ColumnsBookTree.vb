Namespace Library
''' <summary>
''' BookTree DataTable columns
''' </summary>
Public Enum ColumnsBookTree
    ''' <summary>
    ''' Item ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Item brief
    ''' </summary>
    DocID
    ''' <summary>
    ''' Item text
    ''' </summary>
    MyText
    ''' <summary>
    ''' Parent ID
    ''' </summary>
    ParentID
    ''' <summary>
    '''Paragraph ID from
    ''' </summary>
    IDFrom
    ''' <summary>
    ''' Paragraph ID to
    ''' </summary>
    IDTo
    ''' <summary>
    ''' Item is leaf
    ''' </summary>
    IsLeaf
End Enum
End Namespace
