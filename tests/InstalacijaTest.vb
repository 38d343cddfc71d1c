' Drives the installer form Form1 through its buttons and checks where files land and which
' messages it shows. The constructor fills the program folder with source files whose content is
' their own relative name and writes ListaFajlova.xml; each test then gives the target through
' InstallDir.txt or the registry, and calls Pokreni before Klikni. Both go through Obavi, which
' keeps the text of every message box raised while the action runs. Dispose removes the sources,
' the registry key and the test's folder.
Imports System.Reflection

''' <summary>
''' The installer's jobs through Form1. Its sources lie beside the program, in the test's folder;
''' its targets and the Windows folder (windir) in a folder of the test; its registry is Mono's, in
''' a folder of the test run.
''' </summary>
<Collection("Prozori")>
Public Class InstalacijaTest
    Implements IDisposable

    Private ReadOnly ApBase As String
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own random folder.
    ''' </summary>
    Private ReadOnly Mapa As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Cilj As String = Path.Combine(Mapa, "Cilj")
    Private ReadOnly Forma As InstAdNPutn.Form1
    ''' <summary>
    ''' The content equals the name, so a test can read a copied file to tell which source it came
    ''' from.
    ''' </summary>
    Private Shared ReadOnly Izvori As String() = {"Putn.ex_", "Putn1.rp_", "Win.dl_", "Sys/Pomoc.dll", "Drugi.ex_", "Fin.ex_", "Konplan.tx_", "FinReporti/Promet1.rp_"}

    ''' <summary>
    ''' Runs once, before the first instance is made, and so before any registry use.
    ''' </summary>
    Shared Sub New()
        ' Mono reads the folder of its registry once, at the first use.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
    End Sub

    Public Sub New()
        ' A started program's ApplicationBase ends with a separator, which the installer's paths
        ' rely on; the test domain's lacks it.
        Dim Postava = CType(GetType(AppDomain).GetMethod("getSetup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(AppDomain.CurrentDomain, Nothing), AppDomainSetup)
        ' Trimming before appending leaves exactly one separator: "/x/bin" and "/x/bin/" both
        ' become "/x/bin/".
        ApBase = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        Postava.ApplicationBase = ApBase
        ' Rows of Tip 11 go to windir, so this keeps Win.dll inside the test's folder.
        Environment.SetEnvironmentVariable("windir", Path.Combine(Mapa, "Win"))
        Directory.CreateDirectory(Path.Combine(Mapa, "Win"))
        Directory.CreateDirectory(Path.Combine(Mapa, "Inst"))
        ' UpisiCilj writes InstallDir.txt into this folder.
        Forma = New InstAdNPutn.Form1 With {.ImeDir = Path.Combine(Mapa, "Inst")}
        Directory.CreateDirectory(ApBase & "Sys")
        Directory.CreateDirectory(ApBase & "FinReporti")
        For Each Fajl In Izvori
            File.WriteAllText(ApBase & Fajl, Fajl)
        Next
        ' By what the tests assert, ModulTip 230 rows are installed and 99 is not, ModulTip 16
        ' reports only with chkPregazi, and Tip 11 goes to windir. Row 3 names a missing source,
        ' which must give a message. Row "1" comes last although it sorts first.
        File.WriteAllText(ApBase & "ListaFajlova.xml",
            "<dsListaFajlova>" &
            Red("2", 230, 1, "Putn\Putn.ex_", "Putn\Putn.exe") &
            Red("3", 16, 1, "Putn\Nema.ex_", "Putn\Nema.exe") &
            Red("4", 16, 1, "Putn\Putn1.rp_", "Putn\Putn1.rpt") &
            Red("5", 230, 11, "Win\Win.dl_", "Win.dll") &
            Red("6", 230, 1, "Sys\Pomoc.dll", "Putn\Pomoc.dll") &
            Red("7", 99, 1, "Putn\Drugi.ex_", "Putn\Drugi.exe") &
            Red("1", 230, 2, "Putn", "Putn") &
            "</dsListaFajlova>")
    End Sub

    Private Shared Function Red(ByVal RBSortStr As String, ByVal ModulTip As Integer, ByVal Tip As Integer, ByVal BIzvDir As String, ByVal BOdrDir As String) As String
        Return String.Format("<ListaFajlova><RBSortStr>{0}</RBSortStr><ModulTip>{1}</ModulTip><Tip>{2}</Tip><BIzvDir>{3}</BIzvDir><BOdrDir>{4}</BOdrDir></ListaFajlova>", RBSortStr, ModulTip, Tip, BIzvDir, BOdrDir)
    End Function

    Private Sub UpisiCilj()
        ' The text after " ; " is the path to Putn.exe, so Cilj/Putn is the target folder.
        File.WriteAllText(Path.Combine(Mapa, "Inst", "InstallDir.txt"), "izvor ; " & Path.Combine(Cilj, "Putn", "Putn.exe"))
    End Sub

    Private Function Pokreni() As List(Of String)
        ' No Gotovo is passed, so Obavi returns as soon as Show returns. A modal message box runs
        ' its own loop, where the timer closes it.
        Return Obavi(Forma, Sub() Forma.Show())
    End Function

    Private Function Klikni(ByVal Gumb As String) As List(Of String)
        Return Obavi(Forma, Sub() Kontrola(Of Button)(Forma, Gumb).PerformClick())
    End Function

    <Fact>
    Public Sub Lista_InstaliraSvakiTipNaSvojeMjesto()
        UpisiCilj()
        Assert.Empty(Pokreni())
        Dim Poruke = Klikni("Button1")
        Assert.Equal(File.ReadAllText(ApBase & "Putn.ex_"), File.ReadAllText(Path.Combine(Cilj, "Putn", "Putn.exe")))
        Assert.True(File.Exists(Path.Combine(Mapa, "Win", "Win.dll")))
        Assert.Equal("Sys/Pomoc.dll", File.ReadAllText(Path.Combine(Cilj, "Putn", "Pomoc.dll")))
        Assert.False(File.Exists(Path.Combine(Cilj, "Putn", "Putn1.rpt")))
        Assert.False(File.Exists(Path.Combine(Cilj, "Putn", "Drugi.exe")))
        Assert.Contains(Poruke, Function(p) p.EndsWith("Nema.ex_ ne postoji"))
        Assert.Equal("Nordaza putni nalozi instalirani.", Poruke.Last())
        Assert.True(Forma.IsDisposed)
    End Sub

    <Fact>
    Public Sub Lista_SPregaziKopiraReporte()
        UpisiCilj()
        Pokreni()
        ' Set after Show and before the click, so the form reads it during the install.
        Kontrola(Of CheckBox)(Forma, "chkPregazi").Checked = True
        Klikni("Button1")
        Assert.True(File.Exists(Path.Combine(Cilj, "Putn", "Putn1.rpt")))
    End Sub

    <Fact>
    Public Sub Lista_BezFajlaNistaNeKopira()
        UpisiCilj()
        ' The list file is missing, so the form's only message must name it and nothing may be
        ' created.
        File.Delete(ApBase & "ListaFajlova.xml")
        Pokreni()
        Dim Poruke = Klikni("Button1")
        Assert.StartsWith("Nema fajla ", Poruke.Single())
        Assert.False(Directory.Exists(Cilj))
    End Sub

    <Fact>
    Public Sub Start_CiljIzRegistra()
        ' Goes to Mono's registry folder set in the shared constructor. No InstallDir.txt is
        ' written, so the target must come from OdrDir.
        Dim Kljuc = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Nordaza")
        Kljuc.SetValue("OdrDir", Path.Combine(Cilj, "Putn", "Putn.exe"))
        Kljuc.Close()
        Assert.Empty(Pokreni())
        Klikni("Button1")
        Assert.True(File.Exists(Path.Combine(Cilj, "Putn", "Putn.exe")))
    End Sub

    <Fact>
    Public Sub Start_BezKljucaOnemoguciInstalaciju()
        ' Neither InstallDir.txt nor the key exists, so Show alone must report and disable
        ' Button1.
        Dim Poruke = Pokreni()
        Assert.StartsWith("Ne postoji registar HKLM\Software\Nordaza", Poruke.Single())
        Assert.False(Kontrola(Of Button)(Forma, "Button1").Enabled)
    End Sub

    <Fact>
    Public Sub Fin_KopiraPostojeceIPrijavljujeOstale()
        UpisiCilj()
        Pokreni()
        Dim Poruke = Klikni("btnInstaliraj")
        Assert.Equal("Fin.ex_", File.ReadAllText(Path.Combine(Cilj, "Fin", "Fin.exe")))
        Assert.True(File.Exists(Path.Combine(Cilj, "Fin", "Konplan.txt")))
        Assert.Equal("FinReporti/Promet1.rp_", File.ReadAllText(Path.Combine(Cilj, "Fin", "FinReporti", "Promet1.rpt")))
        Assert.Equal(27, Poruke.Where(Function(p) p.StartsWith("Greška # ")).Count())
        Assert.Equal("Nordaza putni nalozi instalirani.", Poruke.Last())
    End Sub

    <Fact>
    Public Sub Izlaz_ZatvaraFormu()
        UpisiCilj()
        Pokreni()
        Klikni("btnIzlaz")
        Assert.True(Forma.IsDisposed)
    End Sub

    ''' <summary>
    ''' Runs after each test. The sources lie in ApBase, outside Mapa, so they are deleted one by
    ''' one. The False argument keeps DeleteSubKeyTree from throwing when a test made no key.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Forma.Dispose()
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\Nordaza", False)
        For Each Fajl In Izvori.Append("ListaFajlova.xml")
            File.Delete(ApBase & Fajl)
        Next
        Directory.Delete(Mapa, True)
    End Sub
End Class
