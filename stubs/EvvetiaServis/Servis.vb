' Stand-in for the web service of Putn.EvvetiaServis, which is not to be had here: a small console
' program that answers its two SOAP 1.1 operations on this machine. Each database is the SQLite
' file ImeBaze.db in the folder given at the start.
'   mono EvvetiaServis.exe FOLDER URL
Module Servis
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Tns As XNamespace = "http://tempuri.org/"
    Private Folder As String

    Sub Main(ByVal args() As String)
        Folder = args(0)
        Dim Slusac As New System.Net.HttpListener
        Slusac.Prefixes.Add(New Uri(args(1)).GetLeftPart(UriPartial.Authority) & "/")
        Slusac.Start()
        Console.WriteLine("Servis sluša na " & args(1))
        Do
            Dim Kontekst = Slusac.GetContext()
            Dim Tijelo As XElement
            Try
                Dim Operacija = XDocument.Load(Kontekst.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
                Dim ImeBaze = Operacija.Element(Tns + "ImeBaze").Value
                Dim Rezultat As String
                If Operacija.Name.LocalName = "BazaPostoji" Then
                    Rezultat = If(System.IO.File.Exists(PutanjaBaze(ImeBaze)), "DA", "NE")
                Else
                    Rezultat = ObaviSQLkomandu(ImeBaze, Operacija.Element(Tns + "SQLkomanda").Value)
                End If
                Tijelo = New XElement(Tns + (Operacija.Name.LocalName & "Response"), New XElement(Tns + (Operacija.Name.LocalName & "Result"), Rezultat))
            Catch ex As Exception
                Kontekst.Response.StatusCode = 500
                Tijelo = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            Dim Omotnica As New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName), New XElement(Soap + "Body", Tijelo)))
            Kontekst.Response.ContentType = "text/xml; charset=utf-8"
            Dim Bajtovi = System.Text.Encoding.UTF8.GetBytes(Omotnica.ToString())
            Kontekst.Response.OutputStream.Write(Bajtovi, 0, Bajtovi.Length)
            Kontekst.Response.Close()
        Loop
    End Sub

    Private Function PutanjaBaze(ByVal ImeBaze As String) As String
        Return System.IO.Path.Combine(Folder, ImeBaze & ".db")
    End Function

    ''' <summary>
    ''' Runs the command as it is: a query answers the first value of its first row, any other
    ''' command the number of rows it changed.
    ''' </summary>
    Private Function ObaviSQLkomandu(ByVal ImeBaze As String, ByVal SQLkomanda As String) As String
        Using Veza As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & PutanjaBaze(ImeBaze))
            Veza.Open()
            Using Komanda As New Mono.Data.Sqlite.SqliteCommand(SQLkomanda, Veza), Citac = Komanda.ExecuteReader()
                If Citac.Read() Then Return Convert.ToString(Citac.GetValue(0))
                Return Citac.RecordsAffected.ToString()
            End Using
        End Using
    End Function
End Module
