' Lists the three index kinds that IIndex's Type property reports.
Namespace Library
Public Enum IndicesTypes
    Verses
    Men
    Women
End Enum
End Namespace
