' Holds three edition display names as string constants.
Namespace NetGraph
Public Structure AppEdition
#Region "Constant"
    Public Const LightEdition As String = "Light Edition"
    Public Const StandardEdition As String = "Standard Edition"
    Public Const ProfessionalEdition As String = "Professional Edition"
#End Region

    ''' <summary>
    ''' A Visual Basic structure needs at least one instance field, and this one exists only for
    ''' that.
    ''' </summary>
    Private dummy As String
End Structure
End Namespace
