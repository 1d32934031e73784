Namespace Library
''' <summary>
''' Columns of SubjectTree
''' </summary>
Public Enum ColumnsSubjectsTree
    ''' <summary>
    ''' Item ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Item parent ID
    ''' </summary>
    ParentID
    ''' <summary>
    ''' Item children IDs
    ''' </summary>
    ChildsIDs
    ''' <summary>
    ''' Item title
    ''' </summary>
    Title
    ''' <summary>
    ''' Item left value
    ''' </summary>
    LeftValue
    ''' <summary>
    ''' Item right value
    ''' </summary>
    RightValue
    ''' <summary>
    ''' URL
    ''' </summary>
    URL
End Enum
End Namespace
