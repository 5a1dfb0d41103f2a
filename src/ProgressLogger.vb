''' <summary>
''' Writes lines to the main window's message log. A class with shared members rather than a
''' module, so that its Log does not hide Math.Log from the modules that import System.Math.
''' </summary>
Public NotInheritable Class ProgressLogger

    ''' <summary>Writes a header: the lines joined on one log line.</summary>
    Public Shared Sub WriteHeader(ByVal lines As String())
        AppUtilities.WriteLog(String.Join(" ", lines))
    End Sub

    Public Shared Sub Log(ByVal lines As String())
        For Each line As String In lines
            AppUtilities.WriteLog(line)
        Next
    End Sub

End Class
