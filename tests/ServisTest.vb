''' <summary>
''' The service program's jobs through frmGlavna, against the stand-in service that the test starts
''' at the program's own setting, with its databases in a folder of the test.
''' </summary>
<Collection("Prozori")>
Public Class ServisTest
    Implements IDisposable

    Private ReadOnly Mapa As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Servis As Process
    Private ReadOnly Forma As Putn.EvvetiaServis.frmGlavna
    Private Shared Otvorena As String

    ''' <summary>
    ''' Starts the program once as its user does, and closes the form that it opens. That makes it
    ''' the entry assembly of the test's domain, as in a started program: Mono's web-services client
    ''' then reads the settings from its .exe.config.
    ''' </summary>
    Shared Sub New()
        Dim Sat As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler Sat.Tick, Sub()
                                 If Application.OpenForms.Count = 0 Then Return
                                 Sat.Dispose()
                                 Otvorena = Application.OpenForms(0).Name
                                 Application.OpenForms(0).Close()
                             End Sub
        AppDomain.CurrentDomain.ExecuteAssembly(AppDomain.CurrentDomain.BaseDirectory & "/PutnEvvetiaServis.exe")
    End Sub

    Public Sub New()
        Servis = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}/EvvetiaServis.exe"" ""{1}"" {2}", AppDomain.CurrentDomain.BaseDirectory, Mapa, System.Configuration.ConfigurationManager.AppSettings("ServisUrl"))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Servis.StandardOutput.ReadLine()
        Forma = New Putn.EvvetiaServis.frmGlavna
        Forma.Show()
    End Sub

    Private Function Pitaj(ByVal ImeBaze As String, ByVal Gumb As String, Optional ByVal SQLkomanda As String = "") As List(Of String)
        Kontrola(Of TextBox)(Forma, "txtImeBaze").Text = ImeBaze
        Kontrola(Of TextBox)(Forma, "txtSQLkomanda").Text = SQLkomanda
        Return Obavi(Forma, Sub() Kontrola(Of Button)(Forma, Gumb).PerformClick(), Function() Odgovor() <> "")
    End Function

    Private Function Odgovor() As String
        Return Kontrola(Of TextBox)(Forma, "txtOdgovor").Text
    End Function

    <Fact>
    Public Sub Start_OtvaraFrmGlavna()
        Assert.Equal("frmGlavna", Otvorena)
    End Sub

    <Fact>
    Public Sub BazaPostoji_DaINe()
        File.WriteAllBytes(Path.Combine(Mapa, "Postoji.db"), {})
        Assert.Empty(Pitaj("Postoji", "btnBazaPostoji"))
        Assert.Equal("DA", Odgovor())
        Pitaj("Nema", "btnBazaPostoji")
        Assert.Equal("NE", Odgovor())
    End Sub

    <Fact>
    Public Sub ObaviSQLkomandu_MijenjaIČitaRedove()
        Pitaj("Baza", "btnObaviSQLkomandu", "CREATE TABLE Nalog (Iznos INTEGER); INSERT INTO Nalog VALUES (1), (2)")
        Assert.Equal("2", Odgovor())
        Pitaj("Baza", "btnObaviSQLkomandu", "SELECT SUM(Iznos) FROM Nalog")
        Assert.Equal("3", Odgovor())
    End Sub

    <Fact>
    Public Sub ObaviSQLkomandu_PogresanSQLPokazujeGresku()
        Dim Poruke = Pitaj("Baza", "btnObaviSQLkomandu", "SELEC 1")
        Assert.Contains("syntax error", Poruke.Single())
        Assert.Equal("", Odgovor())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Forma.Dispose()
        Servis.Kill()
        Servis.WaitForExit()
        Directory.Delete(Mapa, True)
    End Sub
End Class
