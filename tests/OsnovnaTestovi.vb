' Runs the asset program's DI form the way the start does, then checks the XML it writes, the
' header values it keeps and the copy dialog. Tests set the shared module values (GListOsnsrDV,
' GODINA, VRZ_DIXML) and either call Pocetak.Main or open frmDIxml through Forma. A Zatvarac
' closes message boxes, keeps their text and answers the DI form, frmPohranaFajla and the save
' dialog. Module values and the program folder outlive each test, so Dispose switches the right
' off again, restores ListOsnsr.xml and deletes the written XML and Tmp.
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Osnovna
Imports Xunit

Public Class OsnovnaTestovi
    Implements IDisposable

    Private Shared ReadOnly Program As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly ListOsnsr As String = Program & "ListOsnsr.xml"
    ''' <summary>
    ''' The export's file name is built from today's short date, so the test finds the file only
    ''' when it runs on the same day as the export.
    ''' </summary>
    Private ReadOnly Fajl As String = Program & "DI_" & Now.ToShortDateString & ".XML"
    Private ReadOnly Tmp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    ''' <summary>The shipped asset file with two rows: the first full, the second with nulls but for Red_br and Naziv.</summary>
    Private Shared Function Popis(Optional ByVal sRedovima As Boolean = True) As DataSet
        Dim ds As New DataSet
        ds.ReadXml(Program & "ListOsnsr.xml")
        If sRedovima Then
            ds.Tables(0).Rows.Add(1, "Računalo & miš", "R-15", #3/15/2023#, 1000D, 4, 12.5D, 250.5D, 500D, "INV-1", Nothing)
            ' Only Red_br and Naziv are given, so every other column of this row is DBNull; the
            ' export is expected to write these as empty text or 0.00.
            ds.Tables(0).Rows.Add(2, "Stol")
        End If
        Return ds
    End Function

    ''' <summary>frmDIxml opened on the rows as the start opens it, for the year 2023.</summary>
    Private Shared Function Forma(ByVal ds As DataSet) As frmDIxml
        GListOsnsrDV = ds.Tables(0).DefaultView
        ' A fixed year rather than Year(Now), so the period checked below never changes.
        GODINA = 2023
        Dim f As New frmDIxml
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub O1_StartOtvaraObrazacSPopisom()
        ' Main reads ListOsnsr.xml from the program folder, so the shipped file is backed up and
        ' replaced here; Dispose puts it back.
        File.Copy(ListOsnsr, ListOsnsr & ".bak", True)
        Popis().WriteXml(ListOsnsr, XmlWriteMode.WriteSchema)
        preslNazivT = "Firma d.o.o."
        Dim vidjeno As String = ""
        ' Main shows the form modally, so the checks run in the answer that Zatvarac gives the
        ' form, and that answer must close the form for Main to return.
        Using z As New Zatvarac(Sub(f As frmDIxml)
                                    vidjeno = f.txtPocDatun.Text & "|" & f.txtZavDatum.Text & "|" & f.txtNaziv.Text & "|" &
                                        f.C1TrueDBGrid1(1, 1).Value & "|" & f.button4.TextImageRelation.ToString
                                    f.Close()
                                End Sub)
            Pocetak.Main()
        End Using
        Dim godina = Year(Now)
        ' Main takes the current year, hence these dates; SrediDugmadImages gives TextBeforeImage
        ' to a button whose image alignment contains Right.
        Assert.Equal(godina & "-01-01|" & godina & "-12-31|Firma d.o.o.|Stol|TextBeforeImage", vidjeno)
    End Sub

    <Fact>
    Public Sub O2_UpisXmlaSaZaglavljemStavkamaIZbrojevima()
        VRZ_DIXML = True
        ' Cancelling the store dialog leaves PONISTI True, the value its Load sets.
        Using z As New Zatvarac(Sub(d As frmPohranaFajla) d.btnOdustani.PerformClick()), f = Forma(Popis())
            f.txtOIB.Text = "12345678901"
            f.txtNaziv.Text = "Firma <A & B>"
            f.txtIme.Text = "Ana"
            f.btnUpisNaMagnXML.PerformClick()
            Assert.Empty(z.Poruke)
        End Using
        Assert.True(PONISTI)
        Assert.Equal("12345678901", preslOIBT)
        Dim ns As XNamespace = "http://e-porezna.porezna-uprava.hr/sheme/zahtjevi/ObrazacDI/v2-0"
        Dim xml = XDocument.Load(Fajl).Root
        ' The test expects Ana followed by a single space, with no surname entered.
        Assert.Equal("Ana ", xml.Descendants("{http://e-porezna.porezna-uprava.hr/sheme/Metapodaci/v2-0}Autor").Single().Value)
        Assert.Equal("2023-01-01", xml.Descendants(ns + "DatumOd").Single().Value)
        Assert.Equal("2023-12-31", xml.Descendants(ns + "DatumDo").Single().Value)
        Assert.Equal("12345678901", xml.Descendants(ns + "OIB").Single().Value)
        ' The angle brackets and the ampersand come back unchanged, so the export has to escape
        ' them for the file to load as XML.
        Assert.Equal("Firma <A & B>", xml.Descendants(ns + "Naziv").Single().Value)
        Dim stavke = xml.Descendants(ns + "Stavka").ToList()
        Assert.Equal(2, stavke.Count)
        ' The book value 750.50 is the purchase value 1000.00 less the write-off 250.50; amounts
        ' have two decimals, while the rate 12.5 keeps its own.
        Assert.Equal({"1", "Računalo & miš", "R-15", "2023-03-15", "1000.00", "750.50", "4", "12.5", "250.50", "500.00", "INV-1", ""},
                     stavke(0).Elements().Select(Function(e) e.Value))
        Assert.Equal({"2", "Stol", "", "", "0.00", "0.00", "", "", "0.00", "0.00", "", ""}, stavke(1).Elements().Select(Function(e) e.Value))
        ' The second row adds only zeros, so each total equals the first row's amount.
        Assert.Equal({"1000.00", "750.50", "250.50", "500.00"}, {"UkNabavnaVrijednost", "UkKnjigVrijednost", "UkSvotaOtpisa", "UkKnjigVrijedNaKrajuGodine"}.Select(Function(i) xml.Descendants(ns + i).Single().Value))
    End Sub

    <Fact>
    Public Sub O2_BezPravaIliBezRedovaNemaFajla()
        Using z As New Zatvarac, f = Forma(Popis())
            f.btnUpisNaMagnXML.PerformClick()
            Assert.Equal("Nemate dozvolu za ovaj resurs." & Chr(13) & "Obratite se proizvođaču ili distributeru.", Assert.Single(z.Poruke))
        End Using
        Assert.False(File.Exists(Fajl))
        VRZ_DIXML = True
        Using z As New Zatvarac, f = Forma(Popis(False))
            f.btnUpisNaMagnXML.PerformClick()
            Assert.Empty(z.Poruke)
        End Using
        Assert.False(File.Exists(Fajl))
    End Sub

    <Fact>
    Public Sub O3_PohranaKopijeGdjeKorisnikOdabere()
        VRZ_DIXML = True
        Dim kopija = Path.Combine(Tmp, "kopija.xml")
        Dim vrsta As String = ""
        ' The answer sees both dialogs: clicking Pohrani opens the save dialog, which Zatvarac
        ' hands to this same answer on a later tick.
        Using z As New Zatvarac(Sub(d As Form)
                                    If TypeOf d Is frmPohranaFajla Then
                                        vrsta = CType(d, frmPohranaFajla).lblImeTipa.Text
                                        CType(d, frmPohranaFajla).btnPohrani.PerformClick()
                                    Else
                                        ' Mono's own save dialog: the name box, then Save.
                                        d.Controls.OfType(Of ComboBox).First(Function(c) c.Text = PohranaFajl).Text = kopija
                                        d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                    End If
                                End Sub), f = Forma(Popis())
            f.btnUpisNaMagnXML.PerformClick()
            Assert.StartsWith("Podaci iz vašeg obrasca DI su spremljeni", Assert.Single(z.Poruke))
        End Using
        Assert.Equal("DI obrazac", vrsta)
        Assert.False(PONISTI)
        Assert.Equal(File.ReadAllText(Fajl), File.ReadAllText(kopija))
    End Sub

    <Fact>
    Public Sub O4_IzlazZatvaraObrazac()
        Dim rezultat As DialogResult
        Using z As New Zatvarac(Sub(f As frmDIxml)
                                    f.button4.PerformClick()
                                    ' Read before Close; the exit button is expected to leave
                                    ' Cancel.
                                    rezultat = f.DialogResult
                                    f.Close()
                                End Sub)
            Pocetak.Main()
        End Using
        Assert.Equal(DialogResult.Cancel, rezultat)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        VRZ_DIXML = False
        If File.Exists(ListOsnsr & ".bak") Then
            File.Copy(ListOsnsr & ".bak", ListOsnsr, True)
            File.Delete(ListOsnsr & ".bak")
        End If
        ' File.Delete does nothing when the file is missing, as it is in tests that write none.
        File.Delete(Fajl)
        Directory.Delete(Tmp, True)
    End Sub
End Class
