' Lists the six analyzer kinds that IAnalyzer's Type property reports.
Namespace Library
Public Enum AnalyzersTypes
    AyatTafseer
    HadithTakhreej
    Famous
    Ghareeb
    Subjects
    HadithSharkh
End Enum
End Namespace
