''' <summary>
''' Edition specification
''' </summary>
''' <remarks>
''' Summary of AppEdition.
''' </remarks>
Public Structure AppEdition

    ''' <summary>
    ''' A Visual Basic structure needs an instance field; the rest are constants.
    ''' </summary>
    Private dummy As String
    Public Const LightEdition As String = "Light Edition"
    Public Const StandardEdition As String = "Standard Edition"
    Public Const ProfessionalEdition As String  = "Professional Edition"

End Structure
