''' <summary>
''' Page margins in millimetres, in the order of the "Margini" texts of the layouts and settings
''' ("left;top;right;bottom", e.g. "8;8;8;8"). The price window keeps one for its current page
''' (CurrMargins); the type was not among the project's files.
''' </summary>
Public Structure MarginiMM
    Public Left As Single
    Public Top As Single
    Public Right As Single
    Public Bottom As Single
End Structure
