' Names paper sizes as integer values, from A3 at 0 through Custom at 11.
Namespace PrintPreview
''' <summary>
''' Summary of AwPaperKind.
''' </summary>
Public Enum AwPaperKind As Integer
    A3 = 0
    A4 = 1
    A5 = 2
    A6 = 3
    B3 = 4
    B4 = 5
    B5 = 6
    B6 = 7
    Letter = 8
    Legal = 9
    Postcard = 10
    Custom = 11
End Enum
End Namespace
