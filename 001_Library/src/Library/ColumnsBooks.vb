Namespace Library
''' <summary>
''' Books DataTable columns
''' </summary>
Public Enum ColumnsBooks
    ''' <summary>
    ''' Book ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Book name
    ''' </summary>
    BookName
    ''' <summary>
    ''' Auteur name
    ''' </summary>
    Auteur
    ''' <summary>
    ''' Auteur birth date
    ''' </summary>
    Auteur_Birth
    ''' <summary>
    ''' Auteur death date
    ''' </summary>
    Auteur_Death
    ''' <summary>
    ''' Auteur Maz_hab
    ''' </summary>
    Auteur_Mzhb
    ''' <summary>
    ''' Publish Resercher
    ''' </summary>
    Researcher
    ''' <summary>
    ''' Subject
    ''' </summary>
    Subject
    ''' <summary>
    ''' parts count
    ''' </summary>
    Parts
    ''' <summary>
    ''' Publisher
    ''' </summary>
    Publisher
    ''' <summary>
    ''' Version
    ''' </summary>
    Publish_No
    ''' <summary>
    ''' Publisher year
    ''' </summary>
    Year
    ''' <summary>
    ''' Publisher country
    ''' </summary>
    P_Country
End Enum
End Namespace
