Imports NetGraph

''' <summary>
''' The start of the Standard Edition: names the edition before FormMain reads it.
''' </summary>
Friend Module Program

    <STAThread()> _
    Friend Sub Main()
        AppValue.EditionName = AppEdition.StandardEdition
        Application.Run(New FormMain)
    End Sub

End Module
