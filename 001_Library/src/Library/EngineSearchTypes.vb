Namespace Library
''' <summary>
''' Types of text search
''' </summary>
Public Enum EngineSearchTypes
    ''' <summary>
    ''' Exact words
    ''' </summary>
    Exact = 0
    ''' <summary>
    ''' Word as stem
    ''' </summary>
    Stem = 1
    ''' <summary>
    ''' Exact word ignoring diacritics
    ''' </summary>
    Semiexact = 2
    ''' <summary>
    ''' Word as root
    ''' </summary>
    Root = 3
    ''' <summary>
    ''' Word as a mixuture af affixes and multible roots
    ''' </summary>
    Affix = 4
End Enum
''' <summary>
''' Order types of results
''' </summary>
Public Enum EngineSearchOrder
    ''' <summary>
    ''' Disordered results
    ''' </summary>
    Disordered = 0
    ''' <summary>
    ''' Ordered results
    ''' </summary>
    Ordered = 1
    ''' <summary>
    ''' Ordered results with distance
    ''' </summary>
    Semiordered = 2
End Enum
End Namespace
