''' <summary>
''' Declares one parameterless Friend procedure, aafPdfTest; calling it returns immediately.
''' </summary>
Module modPdfTest
    Friend Sub aafPdfTest()

    End Sub

End Module
