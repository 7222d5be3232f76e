Imports JALRERA.DataChannel.BRIRIRA

''' <summary>
''' DokumentAbgangsbeleg as the add-on builds it: ZentenorPdfCreator writes the .cfg, starts mwi.exe (the stand-in
''' stubs/MwiPdf beside the test) and reads the finished PDF as Base64 once the program has taken the .cfg away.
''' </summary>
Public Class AbgangsbelegTests
  <Fact>
  Public Sub TheDocumentOfAnAbgangsbelegComesAsABase64Pdf()
    Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "abgangsbeleg-" & Guid.NewGuid().ToString("N"))
    Dim creator As New ZentenorPdfCreator(IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "mwi.exe"), dir, "APOT", "AB/4711")
    creator.ValidityPeriod = 60
    Assert.False(creator.ExistsPdfFile())
    Assert.True(creator.WriteConfigFile())
    Assert.True(creator.RunZENTENOR(False))
    Dim until = DateTime.Now.AddSeconds(30)
    While creator.ExistsConfigFile(Nothing, False) AndAlso DateTime.Now < until
      Threading.Thread.Sleep(200)
    End While
    Assert.True(creator.ExistsPdfFile())
    Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(Convert.FromBase64String(creator.EncodePdfFile()), 0, 4))
    IO.Directory.Delete(dir, True)
  End Sub
End Class
