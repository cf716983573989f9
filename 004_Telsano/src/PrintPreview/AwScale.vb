Namespace PrintPreview
''' <summary>
''' Summary of AwScale.
''' </summary>
Public Enum AwScale As Integer
    ''' <summary>
    ''' Values are explicit, so reordering members keeps their integers.
    ''' </summary>
    Millimeter = 0
    Inch = 1
    Pixel = 2
End Enum
End Namespace
