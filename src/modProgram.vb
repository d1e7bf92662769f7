Module modProgram
    'PURPOSE: PROGRAM-WIDE SETTINGS AND HELPERS

    ''' <summary>
    ''' The site list as XML, beside the executable like the databases.
    ''' </summary>
    Public gsXmlLocations As String = My.Application.Info.DirectoryPath & "\Locations.xml"

    Public Sub Wait(ByVal dSeconds As Double)
        System.Threading.Thread.Sleep(CInt(dSeconds * 1000))
    End Sub
End Module
