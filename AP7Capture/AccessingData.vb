''' <summary>
''' Helpers that the main window holds for the whole program.
''' </summary>
Public Class AccessingData

    ''' <summary>
    ''' Shows the named PDF file of the program's folder in the system's viewer. Off Windows,
    ''' Mono's shell execute cannot open a document, so the desktop's opener (xdg-open) is run.
    ''' </summary>
    Public Sub ShowPdfFile(ByVal pdfName As String)
        Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, pdfName)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & file & """")
        Else
            Process.Start(file)
        End If
    End Sub
End Class
