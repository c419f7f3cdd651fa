Imports MondoAbacoGestioneErrore
Imports Xunit

Public Class clsFileXmlIva2021Tests
    <Fact>
    Public Sub GestioneErroreConsegnaIlRapportoAlComponente()
        ' The log's length before the call is taken, or 0 when it does not exist yet, so only text
        ' appended by this call is searched and entries from earlier runs can't satisfy the
        ' asserts.
        Dim prima = If(IO.File.Exists(clsMondoAbacoGestioneErrore.FileLog), New IO.FileInfo(clsMondoAbacoGestioneErrore.FileLog).Length, 0)
        Assert.Equal("Y", clsFileXmlIva2021.GestioneERRORE(5, "Descrizione di prova", "DadoveProva"))
        Dim rapporto = IO.File.ReadAllText(clsMondoAbacoGestioneErrore.FileLog).Substring(CInt(prima))
        Assert.Contains("GestioneErrore: DadoveProva", rapporto)
        Assert.Contains("Errore: 5, Descrizione di prova", rapporto)
        Assert.Contains("Rel.: 1.0.0", rapporto)
    End Sub

    <Fact>
    Public Sub FormImportZipMostrataHaLaBarra()
        ' Leaves no form context on the test thread, where Mono's HTTP calls would wait on it.
        Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
        ' Using disposes the form even when an assertion fails.
        Using form As New clsFileXmlIva2021.frmImportZIP()
            form.Show()
            Assert.True(form.Visible)
            ' Controls holds only the form's direct children, so this passes only when Pbar sits
            ' directly on the form.
            Assert.Contains(form.Pbar, form.Controls.Cast(Of Windows.Forms.Control))
        End Using
    End Sub
End Class
