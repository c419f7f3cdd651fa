' Stand-in for the maker's error-reporting component, which reports to the maker's server;
' neither can be had here. It appends each report to a log file instead.
Public Class clsMondoAbacoGestioneErrore
    Public Shared ReadOnly FileLog As String = IO.Path.Combine(IO.Path.GetTempPath(), "MondoAbacoGestioneErrore.log")

    ''' <summary>Records the report: "Y" when it is recorded, "N" when it can't be.</summary>
    Public Function GestioneErroreRest_Y_N(Testo As String) As String
        Try
            IO.File.AppendAllText(FileLog, DateTime.Now.ToString("s") & vbCr & Testo & vbCr & vbCr)
            Return "Y"
        Catch ex As IO.IOException
            Return "N"
        Catch ex As UnauthorizedAccessException
            Return "N"
        End Try
    End Function
End Class
