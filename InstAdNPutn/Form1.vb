Public Class Form1
    ''' <summary>
    ''' The destination path read from the text file or from the registry value OdrDir. Form1_Load
    ''' takes its grandparent folder as osnPath, the base for all install targets.
    ''' </summary>
    Dim OdrDir
    Dim OdrDir2
    Dim TekPath
    Dim osnPath
    Dim IzvDir
    ''' <summary>
    ''' UKBRFAJLOVA is the total and TEKBRFAJLA the running count that the copy helpers turn into
    ''' the progress percentage. Each install handler resets both before copying.
    ''' </summary>
    Dim UKBRFAJLOVA
    Dim TEKBRFAJLA
    ''' <summary>
    ''' ProcitajTekst joins ImeDir and ImeFajla to get the full path of the text file it reads.
    ''' </summary>
    Public ImeFajla = "InstallDir.txt"
    Public ImeDir As String = "c:\NordazaInstall"
    Private ListaFajlovaDV As DataView
    Private ListaFajlovaCM As CurrencyManager
    ''' <summary>
    ''' The Windows folder, for example C:\Windows, as the windir variable names it. Rows of Tip 11
    ''' are copied here.
    ''' </summary>
    Private WinDir = Environ("windir")
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Visible = False
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 0
        ProgressBar1.Step = 1
        lblFajl.Text = ""
        TekPath = System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        ' Sets IzvDir and OdrDir from the text file. Both are left as "" when the file is absent
        ' or has no ";", and the registry is then consulted.
        ProcitajTekst()
        If OdrDir = "" Then
            Dim KLJ
            KLJ = "Software\Nordaza"
            If RegKeyPostoji(KLJ) = False Then
                MsgBox("Ne postoji registar HKLM\" + KLJ + vbCr + "Osnovna instalacija Nordaza programa nije obavljena." + vbCr + vbCr _
                    + "Izađite iz ovog programa i pokrenite osnovni SETUP.EXE za Nordaza.net programe.")
                ' Disabling Button1 blocks the list-driven install, because there is no target
                ' folder to build osnPath from.
                Button1.Enabled = False
                Exit Sub
            End If
            OdrDir = ProcitajUlDirUg(KLJ, "OdrDir")
            If OdrDir = Nothing Then
                MsgBox("Osnovna instalacija Nordaza programa nije obavljena." & vbCr & vbCr _
                    & "Izađite iz ovog programa i pokrenite osnovni SETUP.EXE za Nordaza.net programe.")
                Button1.Enabled = False
                Exit Sub
            End If
            IzvDir = ProcitajUlDirUg(KLJ, "IzvDir")
        End If
        ' Whatever the text file or registry gave, IzvDir always ends as the application folder.
        IzvDir = TekPath 'nakon setupa
        ' For OdrDir "C:\A\B\C\x", GetDirectoryName gives "C:\A\B\C" and GetParent gives "C:\A\B",
        ' which becomes osnPath.
        OdrDir2 = System.IO.Path.GetDirectoryName(OdrDir)
        Dim di2 As System.IO.DirectoryInfo
        di2 = System.IO.Directory.GetParent(OdrDir2)
        osnPath = di2.FullName
    End Sub
    ''' <summary>
    ''' Returns the named value under HKLM, or Nothing when the value is missing. A missing key
    ''' makes RegKey Nothing, so GetValue throws. The exception is shown in a message box and RetVal
    ''' stays Nothing, which Form1_Load checks for.
    ''' </summary>
    Function ProcitajUlDirUg(ByVal Mjesto, ByVal Kljuc)
        Dim RetVal As String
        Dim RegKey As Microsoft.Win32.RegistryKey
        Try
            RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Mjesto)
            RetVal = RegKey.GetValue(Kljuc)
            RegKey.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ProcitajUlDirUg = RetVal
    End Function
    Private Sub btnInstaliraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstaliraj.Click 'profitno pretpostavljam za Financije
        ' Any failing step, including a FileCopy inside KopirajFajl1, jumps to ErrHandler. The
        ' error is shown there and Resume Next continues with the following statement, so one
        ' missing file does not stop the rest.
        On Error GoTo ErrHandler
        Dim NewDira
        TEKBRFAJLA = 0
        UKBRFAJLOVA = 0
        ' Thirty copies follow (five program files and twenty-five reports). After 15 of them the
        ' bar shows 15/30*100 = 50, and after the last it shows 100.
        UKBRFAJLOVA = UKBRFAJLOVA + 30
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        NewDira = osnPath + "\Fin"
        If IO.Directory.Exists(NewDira) = False Then MkDir(NewDira)
        KopirajFajl1(IzvDir, "Fin.ex_", NewDira + "\Fin.exe")
        KopirajFajl1(IzvDir, "FinPrimus.ex_", NewDira + "\FinPrimus.exe")
        KopirajFajl1(IzvDir, "Konplan.tx_", NewDira + "\Konplan.txt")
        KopirajFajl1(IzvDir, "FinIzvIniOsn.xm_", NewDira + "\FinIzvIniOsn.xml")
        KopirajFajl1(IzvDir, "FinIzvIni.xm_", NewDira + "\FinIzvIni.xml")
        Dim ReportDir = NewDira + "\FinReporti"
        If IO.Directory.Exists(ReportDir) = False Then MkDir(ReportDir)
        KopirajFajl1(IzvDir, "FinReporti\BilSta1.rp_", ReportDir + "\BilSta1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\BilUsp1.rp_", ReportDir + "\BilUsp1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Blag1.rp_", ReportDir + "\Blag1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Bruto1.rp_", ReportDir + "\Bruto1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Dnevnik1.rp_", ReportDir + "\Dnevnik1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\GlKnjKDN1.rp_", ReportDir + "\GlKnjKDN1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\GlKnjKDR1.rp_", ReportDir + "\GlKnjKDR1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\GlKnjKON1.rp_", ReportDir + "\GlKnjKON1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\GLKnjKOR1.rp_", ReportDir + "\GLKnjKOR1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\GlKnjPDN1.rp_", ReportDir + "\GlKnjPDN1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\GlKnjPDR1.rp_", ReportDir + "\GlKnjPDR1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\GlKnjPON1.rp_", ReportDir + "\GlKnjPON1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\GlKnjPOR1.rp_", ReportDir + "\GlKnjPOR1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Ifa1.rp_", ReportDir + "\Ifa1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Knjifa1.rp_", ReportDir + "\Knjifa1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Knjufa1.rp_", ReportDir + "\Knjufa1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Konpl1.rp_", ReportDir + "\Konpl1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Obrazac1.rp_", ReportDir + "\Obrazac1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Pocst1.rp_", ReportDir + "\Pocst1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\StatIzv1.rp_", ReportDir + "\StatIzv1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\StIzvAn1.rp_", ReportDir + "\StIzvAn1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Tem1.rp_", ReportDir + "\Tem1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Ufa1.rp_", ReportDir + "\Ufa1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Zir1.rp_", ReportDir + "\Zir1.rpt")
        KopirajFajl1(IzvDir, "FinReporti\Promet1.rp_", ReportDir + "\Promet1.rpt")
        ProgressBar1.Visible = False
        Label1.Text = "Gotovo."
        btnInstaliraj.Enabled = False
        MsgBox("Nordaza putni nalozi instalirani.")
        Exit Sub
ErrHandler:
        If Err.Number <> 0 Then
            Dim Poruka
            Poruka = "Greška # " & Str(Err.Number) & " prilikom instalacije " & Err.Source & vbCr & vbLf & Err.Description & vbCr & "Nastavljamo ..."
            MsgBox(Poruka, vbInformation, "Error")
            Resume Next
        End If
    End Sub
    Private Sub btnIzlaz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIzlaz.Click
        Me.Close()
    End Sub
    Private Sub KopirajFajl1(ByVal TIzvDir, ByVal IzvFajl, ByVal OdrFajl)
        Dim ApBase
        ApBase = System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        ' If the file is not under the given folder, it falls back silently to the application
        ' folder. A copy that still fails raises an error to the caller's handler.
        If System.IO.File.Exists(TIzvDir + IzvFajl) = False Then TIzvDir = ApBase
        FileCopy(TIzvDir + IzvFajl, OdrFajl)
        TEKBRFAJLA = TEKBRFAJLA + 1
        ProgressBar1.Value = (TEKBRFAJLA / UKBRFAJLOVA) * 100
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo ErrHandler
        Dim drv As DataRowView
        Dim RowI As DataRow
        Dim BazaStr2
        BazaStr2 = ""
        TEKBRFAJLA = 0
        UKBRFAJLOVA = 0
        Dim ApPath As String
        ApPath = System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        ' Clearing first keeps a second click from appending the XML rows again.
        dsListaFajlova.Clear()
        If System.IO.File.Exists(ApPath + "\ListaFajlova.xml") = False Then
            MsgBox("Nema fajla " & ApPath & "\ListaFajlova.xml")
            Exit Sub
        Else
            Dim Postavke As New System.Xml.XmlReaderSettings
            ' With DTDs ignored and no resolver, reading the list neither processes a DTD nor
            ' fetches external resources.
            Postavke.DtdProcessing = System.Xml.DtdProcessing.Ignore
            Postavke.XmlResolver = Nothing
            Dim Citac As System.Xml.XmlReader
            Citac = System.Xml.XmlReader.Create(ApPath + "\ListaFajlova.xml", Postavke)
            dsListaFajlova.ReadXml(Citac)
            Citac.Close()
        End If
        ListaFajlovaDV = New DataView
        With ListaFajlovaDV
            .Table = dsListaFajlova.Tables("ListaFajlova")
            .AllowDelete = True
            .AllowEdit = True
            .AllowNew = True
            ' Rows are processed in ascending order of RBSortStr, so the list controls the order
            ' in which folders are created and files are copied.
            .Sort = "RBSortStr"
        End With
        ListaFajlovaCM = Me.BindingContext(ListaFajlovaDV)
        ' The finished filter is "ModulTip In (230,16)". Rows of any other module type are skipped
        ' and are not counted.
        BazaStr2 = "ModulTip In (230" 'potrebno je zbog obr pl za 16 ali ne u batchu
        BazaStr2 = BazaStr2 + ",16"
        BazaStr2 = BazaStr2 + ")"
        ListaFajlovaDV.RowFilter = BazaStr2
        ' The total for the progress bar is the filtered row count. Tip 2 rows and copied files
        ' each add one step to the running count.
        UKBRFAJLOVA = ListaFajlovaDV.Count
        If UKBRFAJLOVA = 0 Then
            MsgBox("Niste odabrali ništa.")
            Exit Sub
        End If
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        Dim NewPath
        Dim IzvFajl
        For Each drv In ListaFajlovaDV
            RowI = drv.Row
            ' Tip 2 rows only create the folder osnPath\BIzvDir. The same row then goes through
            ' the copy logic below.
            If RowI("Tip") = 2 Then
                NewPath = osnPath + "\" + RowI("BIzvDir")
                If IO.Directory.Exists(NewPath) = False Then MkDir(NewPath)
                TEKBRFAJLA = TEKBRFAJLA + 1
                ProgressBar1.Value = (TEKBRFAJLA / UKBRFAJLOVA) * 100
            End If
            IzvFajl = ""
            Dim IzvPodDir
            IzvPodDir = ""
            Dim BIzvDir2
            BIzvDir2 = RowI("BIzvDir")
            Dim BPosPoc As Object = -1
            ' BIzvDir has the form "folder\file". For "Sys\abc.dll", InStr gives 4, so IzvFajl =
            ' "abc.dll" and IzvPodDir = "Sys". Without a backslash, both stay "".
            BPosPoc = InStr(BIzvDir2, "\") 'prvo vidim ima li izvornih direktorija, da znam što kopiram iz ovog (tekućeg) direktorija, ili iz drugih
            If BPosPoc > 0 Then
                IzvFajl = Microsoft.VisualBasic.Right(BIzvDir2, Len(BIzvDir2) - BPosPoc)
                IzvPodDir = Microsoft.VisualBasic.Left(BIzvDir2, BPosPoc - 1)
            End If
            Dim BOdrDir2 As Object = ""
            BOdrDir2 = RowI("BOdrDir")
            BPosPoc = -1
            Dim Ekstenzija As Object = ""
            BPosPoc = InStrRev(BOdrDir2, ".")
            If BPosPoc > 0 Then
                BOdrDir2 = Microsoft.VisualBasic.Right(BOdrDir2, Len(BOdrDir2) - BPosPoc)
                Ekstenzija = BOdrDir2
            End If
            Dim Kopiraj
            Kopiraj = True
            ' A report layout is copied only when chkPregazi is checked. Every other file is
            ' always copied.
            If UCase(Ekstenzija) = "RPT" Then
                If Me.chkPregazi.Checked Then
                    Kopiraj = True
                Else
                    Kopiraj = False
                End If
            Else
                Kopiraj = True
            End If
            If Kopiraj = True Then 'pregazi samo ako je checkirana checkbox

                ' Outside "Sys", Tip 1 goes under osnPath and Tip 11 under the Windows folder,
                ' both from IzvDir. Other Tip values copy nothing here. Rows from "Sys" always go
                ' under osnPath, read from IzvDir plus "Sys\".
                If IzvPodDir <> "Sys" Then
                    If RowI("Tip") = 1 Then
                        KopirajFajlN(IzvDir + "\", IzvFajl, osnPath + "\" + RowI("BOdrDir"))
                    End If
                    If RowI("Tip") = 11 Then
                        KopirajFajlN(IzvDir + "\", IzvFajl, WinDir + "\" + RowI("BOdrDir"))
                    End If
                Else
                    Dim NewIzvD = IzvDir + "Sys\"
                    KopirajFajlN(NewIzvD, IzvFajl, osnPath + "\" + RowI("BOdrDir")) 'sys nema direktorija pa tako i ne mogu imati 11
                End If
            End If
        Next
        ProgressBar1.Visible = False
        Label1.Text = "Gotovo."
        btnInstaliraj.Enabled = False
        MsgBox("Nordaza putni nalozi instalirani.")
        ' On success the form closes itself, so the list install runs at most once per launch.
        Me.Close()
        Exit Sub
ErrHandler:
        If Err.Number <> 0 Then
            Dim Poruka
            Poruka = "Greška # " & Str(Err.Number) & " prilikom instalacije " & Err.Source & vbCr & vbLf & Err.Description & vbCr & "Nastavljamo ..."
            MsgBox(Poruka, vbInformation, "Error")
            ' Resume Next continues after the statement that failed. A failed copy therefore still
            ' lets the loop move on to the next row.
            Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Same copy as KopirajFajlN, but without the warning about a missing source.
    ''' </summary>
    Private Sub KopirajFajlNStari(ByVal TIzvDir, ByVal IzvFajl, ByVal OdrFajl)
        Dim ApBase
        ApBase = System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        If System.IO.File.Exists(TIzvDir + IzvFajl) = False Then TIzvDir = ApBase
        FileCopy(TIzvDir + IzvFajl, OdrFajl)
        lblFajl.Text = OdrFajl
        lblFajl.Refresh()
        TEKBRFAJLA = TEKBRFAJLA + 1
        ProgressBar1.Value = (TEKBRFAJLA / UKBRFAJLOVA) * 100
    End Sub
    Private Sub KopirajFajlN(ByVal TIzvDir, ByVal IzvFajl, ByVal OdrFajl)
        Dim ApBase
        ApBase = System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        ' Warns about the missing source before falling back to the application folder. The
        ' destination path is shown in lblFajl.
        If System.IO.File.Exists(TIzvDir + IzvFajl) = False Then
            MsgBox(TIzvDir + IzvFajl + " ne postoji")
            TIzvDir = ApBase
        End If
        FileCopy(TIzvDir + IzvFajl, OdrFajl)
        lblFajl.Text = OdrFajl
        ' Refresh repaints the label at once, because the copy loop keeps the UI thread busy and
        ' the form would otherwise not update until the end.
        lblFajl.Refresh()
        TEKBRFAJLA = TEKBRFAJLA + 1
        ProgressBar1.Value = (TEKBRFAJLA / UKBRFAJLOVA) * 100
    End Sub
    ''' <summary>
    ''' Reads c:\NordazaInstall\InstallDir.txt, expected as "source;target". For "D:\Src ;
    ''' E:\P\Fin\x.exe", IzvDir becomes "D:\Src" and OdrDir becomes "E:\P\Fin\x.exe", each trimmed.
    ''' The local OdrDir2 hides the field of the same name.
    ''' </summary>
    Public Sub ProcitajTekst()
        Dim IzvDir2 As Object = ""
        Dim OdrDir2 As Object = ""
        Dim TockaZarezPos
        Dim Tekst As String
        'čita instalacijski direktorij programa sa izvornim fajlovima
        Dim PunoIme = ImeDir + "\" + ImeFajla
        If System.IO.File.Exists(PunoIme) Then
            Tekst = System.IO.File.ReadAllText(PunoIme)
            TockaZarezPos = InStr(Tekst, ";")
            If TockaZarezPos <> 0 Then
                IzvDir2 = Trim(Microsoft.VisualBasic.Left(Tekst, TockaZarezPos - 1))
                OdrDir2 = Microsoft.VisualBasic.Right(Tekst, Len(Tekst) - TockaZarezPos).Trim()
            End If
        End If
        ' Both fields are always overwritten, with "" when the file is missing or has no
        ' semicolon.
        IzvDir = IzvDir2
        OdrDir = OdrDir2
    End Sub
    ''' <summary>
    ''' True only when the key exists under HKLM and OpenSubKey returns it. The key is opened for
    ''' reading and closed again.
    ''' </summary>
    Private Function RegKeyPostoji(ByVal KeyPath)
        Dim MyKey As Microsoft.Win32.RegistryKey
        MyKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyPath)
        If MyKey Is Nothing Then
            RegKeyPostoji = False
        Else
            RegKeyPostoji = True
            MyKey.Close()
        End If
    End Function
End Class
