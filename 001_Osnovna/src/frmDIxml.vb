Imports Ionic.Zip
Imports System.Data.OleDb
Imports C1.Win.C1TrueDBGrid
Imports System.Text
Imports System.IO

Public Class frmDIxml

    ''' <summary>
    ''' Folder the program runs from, set on load and used as the folder for the exported XML file.
    ''' File names are appended to it directly, so it must end in a path separator.
    ''' </summary>
    Dim TekPath

    ''' <summary>
    ''' Fills the form from shared globals when it opens. The reporting period is always the whole
    ''' calendar year in GODINA, and every other header field starts with the value saved by the
    ''' last export.
    ''' </summary>
    Private Sub frmDIxml_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            TekPath = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
            ' parametri za kreiranje XML fajla
            PocDatum = DateValue("01.01." & Str(GODINA))
            ' Str puts a leading space before a non-negative number, so the text passed to
            ' DateValue looks like "31.12. 2023". DateValue reads it using the current culture's
            ' date order.
            ZavDatum = DateValue("31.12." & Str(GODINA))
            ' For GODINA = 2023 the two boxes show "2023-01-01" and "2023-12-31", the date form
            ' the XML needs.
            preslPocDatumT = Format(PocDatum, "yyyy-MM-dd")
            preslZavDatumT = Format(ZavDatum, "yyyy-MM-dd")

            txtPocDatun.Text = preslPocDatumT
            txtZavDatum.Text = preslZavDatumT
            txtNaziv.Text = preslNazivT
            txtOIB.Text = preslOIBT
            txtMjesto.Text = preslMjestoT
            txtUlica.Text = preslUlicaT
            txtBroj.Text = preslBrojT
            txtIme.Text = preslImeT
            txtPrezime.Text = preslPrezimeT
            txtSifraDjelatnosti.Text = preslSifraDjelatnostiT
            txtIspostava.Text = preslIspostavaT

            ' The grid is bound to the same shared DataView that the export loop reads later, so
            ' the rows the grid shows are the rows written as items.
            C1TrueDBGrid1.SetDataBinding(Dekl.GListOsnsrDV, "", True)
            SrediDugmadImages(Me)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the whole DI document line by line in a StringBuilder and writes it to a file in the
    ''' program folder. It then opens the file storage dialog and shows a confirmation at the end.
    ''' Any exception ends the export with only the exception message shown.
    ''' </summary>
    Private Sub btnUpisNaMagnXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpisNaMagnXML.Click
        Try
            ' VRZ_DIXML is a shared permission flag. When it is False nothing is deleted or
            ' written.
            If VRZ_DIXML = False Then  'Ukoliko korisnik nema pravo upisivanja rezultata u XML
                MsgBox("Nemate dozvolu za ovaj resurs." & Chr(13) & "Obratite se proizvođaču ili distributeru.")
                Exit Sub
            End If

            Dim SwOpen As StreamWriter
            Dim XMLBuff As StringBuilder
            Dim vs
            Dim NazivFajla As String
            Dim NoviRed
            Dim VariableVrij
            Dim X, Y, X1, X2

            ' Builds one file name per calendar day from the short date of the current culture.
            ' Exporting again on the same day deletes the earlier file and replaces it.
            NazivFajla = TekPath + "DI_" + Now.ToShortDateString + ".XML"

            ' With no rows in the view, the method returns without writing a file, and a same-day
            ' file stays as it is.
            If Dekl.GListOsnsrDV.Count = 0 Then Exit Sub

            If System.IO.File.Exists(NazivFajla) Then
                Kill(NazivFajla)
            End If

            ' These shared Pohrana values describe the new file for frmPohranaFajla, which is
            ' opened after the file is written.
            PohranaFajl = "DI_" & Now.ToShortDateString & ".XML"
            PohranaDir = TekPath
            PohranaPath = TekPath & "DI_" & Now.ToShortDateString & ".XML"
            PohranaFilter = "Svi (*.*)|*.*"

            ' Copies the possibly edited box values back into the shared globals. The XML below
            ' reads the globals, and the next opening of the form shows these values again.
            preslPocDatumT = txtPocDatun.Text
            preslZavDatumT = txtZavDatum.Text
            preslNazivT = txtNaziv.Text
            preslOIBT = txtOIB.Text
            preslMjestoT = txtMjesto.Text
            preslUlicaT = txtUlica.Text
            preslBrojT = txtBroj.Text
            preslImeT = txtIme.Text
            preslPrezimeT = txtPrezime.Text
            preslSifraDjelatnostiT = txtSifraDjelatnosti.Text
            preslIspostavaT = txtIspostava.Text

            Dim pom As DataRow
            Dim pom1 As DataRowView

            ' The result is a new GUID string, so every export carries a different Identifikator.
            Dim IdentifikatorXML = IdentifikatorJe(Now.ToShortDateString & "ID")

            XMLBuff = New StringBuilder

            ' vs holds the double quote character, used to build attribute values inside the
            ' hand-written tags.
            vs = Chr(34)
            NoviRed = "<?xml version=" + vs + "1.0" + vs + " encoding=" + vs + "UTF-8" + vs + "?>"

            XMLBuff.AppendLine(NoviRed)
            ' The root element names the version 2.0 DI schema namespace. The elements nested in
            ' it inherit that namespace unless they declare their own, as Metapodaci does.
            NoviRed = "<ObrazacDI verzijaSheme=" + vs + "2.0" + vs + " xmlns=" + vs + "http://e-porezna.porezna-uprava.hr/sheme/zahtjevi/ObrazacDI/v2-0" + vs + ">"
            XMLBuff.AppendLine(NoviRed)
            NoviRed = Chr(9)

            NoviRed = NoviRed + "<Metapodaci xmlns=" + vs + "http://e-porezna.porezna-uprava.hr/sheme/Metapodaci/v2-0" + vs + ">"
            XMLBuff.AppendLine(NoviRed)
            NoviRed = Chr(9) & Chr(9)
            NoviRed = NoviRed + "<Naslov dc=" + vs + "http://purl.org/dc/elements/1.1/title" + vs + ">Popis dugotrajne imovine</Naslov>" 'U modelu je DI
            XMLBuff.AppendLine(NoviRed)
            NoviRed = Chr(9) & Chr(9)
            ' Author is the first name, a space and the last name. With both boxes empty it is a
            ' single space.
            X = preslImeT + " " + preslPrezimeT
            NoviRed = NoviRed + "<Autor dc=" + vs + "http://purl.org/dc/elements/1.1/creator" + vs + ">" + System.Security.SecurityElement.Escape(X) + "</Autor>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & Chr(9)

            ' Local time in the form yyyy-MM-ddTHH:mm:ss, with no time zone offset.
            X = Format(Now(), "yyyy-MM-dd") & "T" & Format(Now(), "HH:mm:ss")
            NoviRed = NoviRed + "<Datum dc=" + vs + "http://purl.org/dc/elements/1.1/date" + vs + ">" + X + "</Datum>"
            XMLBuff.AppendLine(NoviRed)
            NoviRed = Chr(9) & Chr(9)
            NoviRed = NoviRed + "<Format dc=" + vs + "http://purl.org/dc/elements/1.1/format" + vs + ">" + "text/xml" + "</Format>"
            XMLBuff.AppendLine(NoviRed)
            NoviRed = Chr(9) & Chr(9)
            NoviRed = NoviRed + "<Jezik dc=" + vs + "http://purl.org/dc/elements/1.1/language" + vs + ">" + "hr-HR" + "</Jezik>"
            XMLBuff.AppendLine(NoviRed)
            NoviRed = Chr(9) & Chr(9)
            X = IdentifikatorXML
            NoviRed = NoviRed + "<Identifikator dc=" + vs + "http://purl.org/dc/elements/1.1/identifier" + vs + ">" + X + "</Identifikator>"
            XMLBuff.AppendLine(NoviRed)
            NoviRed = Chr(9) & Chr(9)
            NoviRed = NoviRed + "<Uskladjenost dc=" + vs + "http://purl.org/dc/terms/conformsTo" + vs + ">" + "ObrazacDI-v2-0" + "</Uskladjenost>"
            XMLBuff.AppendLine(NoviRed)
            NoviRed = Chr(9) & Chr(9)
            NoviRed = NoviRed + "<Tip dc=" + vs + "http://purl.org/dc/elements/1.1/type" + vs + ">" + "Elektronički obrazac" + "</Tip>"
            XMLBuff.AppendLine(NoviRed)
            NoviRed = Chr(9) & Chr(9)
            NoviRed = NoviRed + "<Adresant>Ministarstvo Financija, Porezna uprava, Zagreb</Adresant>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9)
            NoviRed = NoviRed + "</Metapodaci>"

            XMLBuff.AppendLine(NoviRed)


            NoviRed = Chr(9)
            ' The header holds the period, the taxpayer's name, OIB, address and activity code,
            ' and the branch office, in that fixed order.
            NoviRed = NoviRed + "<Zaglavlje>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "    "
            NoviRed = NoviRed + "<Razdoblje>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "       "
            ' The period dates are written as typed in the boxes. They are not checked or parsed
            ' again here.
            NoviRed = NoviRed + "<DatumOd>" + System.Security.SecurityElement.Escape(preslPocDatumT) + "</DatumOd>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "       "
            NoviRed = NoviRed + "<DatumDo>" + System.Security.SecurityElement.Escape(preslZavDatumT) + "</DatumDo>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "    "
            NoviRed = NoviRed + "</Razdoblje>"
            XMLBuff.AppendLine(NoviRed)


            NoviRed = Chr(9) & "    "
            NoviRed = NoviRed + "<Obveznik>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "        "
            NoviRed = NoviRed + "<Naziv>" + System.Security.SecurityElement.Escape(preslNazivT) + "</Naziv>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "        "
            NoviRed = NoviRed + "<OIB>" + System.Security.SecurityElement.Escape(preslOIBT) + "</OIB>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "        "
            NoviRed = NoviRed + "<Adresa>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "            "
            NoviRed = NoviRed + "<Mjesto>" + System.Security.SecurityElement.Escape(preslMjestoT) + "</Mjesto>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "            "
            NoviRed = NoviRed + "<Ulica>" + System.Security.SecurityElement.Escape(preslUlicaT) + "</Ulica>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "            "
            NoviRed = NoviRed + "<Broj>" + System.Security.SecurityElement.Escape(preslBrojT) + "</Broj>"
            XMLBuff.AppendLine(NoviRed)


            NoviRed = Chr(9) & "        "
            NoviRed = NoviRed + "</Adresa>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "        "
            NoviRed = NoviRed + "<SifraDjelatnosti>" + System.Security.SecurityElement.Escape(preslSifraDjelatnostiT) + "</SifraDjelatnosti>"
            XMLBuff.AppendLine(NoviRed)


            NoviRed = Chr(9) & "    "
            NoviRed = NoviRed + "</Obveznik>"
            XMLBuff.AppendLine(NoviRed)


            NoviRed = Chr(9) & "    "
            NoviRed = NoviRed + "<Ispostava>" + System.Security.SecurityElement.Escape(txtIspostava.Text) + "</Ispostava>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9)
            NoviRed = NoviRed + "</Zaglavlje>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9)
            NoviRed = NoviRed + "<Tijelo>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "  "
            NoviRed = NoviRed + "<Stavke>"
            XMLBuff.AppendLine(NoviRed)

            ' X held strings for the metadata above. Setting it to 0 turns it, together with X1
            ' and X2, into a numeric running total for the loop.
            X = 0
            Y = 0
            X1 = 0
            X2 = 0

            ' Rows are read in the DataView's current order and filter, so the item order follows
            ' the view.
            For Each pom1 In Dekl.GListOsnsrDV
                pom = pom1.Row

                NoviRed = Chr(9) & Chr(9) & Chr(9)
                NoviRed = NoviRed + "<Stavka>"
                XMLBuff.AppendLine(NoviRed)


                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim RedniBroj As Object = ""
                ' A null field gives an empty element rather than a missing one. The same pattern
                ' is used for every text field below.
                If Not IsDBNull(pom.Item("Red_br")) Then
                    RedniBroj = pom.Item("Red_br").ToString
                End If
                NoviRed = NoviRed + "<RedniBroj>" + RedniBroj + "</RedniBroj>"
                XMLBuff.AppendLine(NoviRed)


                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim NazivImovineIliPrava As Object = ""
                If Not IsDBNull(pom.Item("Naziv")) Then
                    NazivImovineIliPrava = pom.Item("Naziv")
                End If
                NoviRed = NoviRed + "<NazivStvariIliPrava>" + System.Security.SecurityElement.Escape(NazivImovineIliPrava) + "</NazivStvariIliPrava>"
                XMLBuff.AppendLine(NoviRed)

                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim IspravaBroj As Object = ""
                If Not IsDBNull(pom.Item("IspravaBroj")) Then
                    IspravaBroj = pom.Item("IspravaBroj")
                End If
                NoviRed = NoviRed + "<IspravaBroj>" + System.Security.SecurityElement.Escape(IspravaBroj) + "</IspravaBroj>"
                XMLBuff.AppendLine(NoviRed)

                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim IspravaNadnevak As Object = ""
                If Not IsDBNull(pom.Item("DatumIsprave")) Then
                    ' Document dates are formatted as yyyy-MM-dd. A null date gives an empty
                    ' element.
                    IspravaNadnevak = Format(pom.Item("DatumIsprave"), "yyyy-MM-dd")
                End If
                NoviRed = NoviRed + "<IspravaNadnevak>" + IspravaNadnevak + "</IspravaNadnevak>"
                XMLBuff.AppendLine(NoviRed)

                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                ' A null NC counts as 0 so that adding it to the total still works. For example,
                ' NC values of 1000 and 250.5 in two rows make X = 1250.5, which is later written
                ' as 1250.50.
                Dim NabavnaVrijednost As Object = 0
                If Not IsDBNull(pom.Item("NC")) Then
                    NabavnaVrijednost = pom.Item("NC")
                End If
                X = X + NabavnaVrijednost
                VariableVrij = PretBrUStrXML(Val(NabavnaVrijednost))
                NoviRed = NoviRed + "<NabavnaVrijednost>" + VariableVrij + "</NabavnaVrijednost>"
                XMLBuff.AppendLine(NoviRed)

                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                ' The book value is the year-end book value plus the year's write-off, as the
                ' KnjigVrijedNaKrajuGodine and SvotaOtpisa columns below give them.
                Dim KnjigVrijednost As Object = 0
                If Not IsDBNull(pom.Item("SadVr")) Then
                    KnjigVrijednost = pom.Item("SadVr")
                End If
                If Not IsDBNull(pom.Item("IspVr")) Then
                    KnjigVrijednost = KnjigVrijednost + pom.Item("IspVr")
                End If
                Y = Y + KnjigVrijednost
                VariableVrij = PretBrUStrXML(Val(KnjigVrijednost))
                NoviRed = NoviRed + "<KnjigVrijednost>" + VariableVrij + "</KnjigVrijednost>"
                XMLBuff.AppendLine(NoviRed)


                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim VijekTrajanja As Object = ""
                If Not IsDBNull(pom.Item("VijekTr")) Then
                    VijekTrajanja = pom.Item("VijekTr")
                End If
                ' Useful life and depreciation rate are written with a decimal point and no fixed
                ' number of decimals, not in the two-decimal format used for amounts.
                NoviRed = NoviRed + "<VijekTrajanja>" + Convert.ToString(VijekTrajanja, Globalization.CultureInfo.InvariantCulture) + "</VijekTrajanja>"
                XMLBuff.AppendLine(NoviRed)

                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim StopaOtpisa As Object = ""
                If Not IsDBNull(pom.Item("StopaOtp")) Then
                    StopaOtpisa = pom.Item("StopaOtp")
                End If
                NoviRed = NoviRed + "<StopaOtpisa>" + Convert.ToString(StopaOtpisa, Globalization.CultureInfo.InvariantCulture) + "</StopaOtpisa>"
                XMLBuff.AppendLine(NoviRed)

                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim SvotaOtpisa As Object = 0
                If Not IsDBNull(pom.Item("IspVr")) Then
                    SvotaOtpisa = pom.Item("IspVr")
                End If
                ' X1 sums IspVr, the depreciation amount, over all rows. A null value counts as 0.
                X1 = X1 + SvotaOtpisa
                VariableVrij = PretBrUStrXML(Val(SvotaOtpisa))
                NoviRed = NoviRed + "<SvotaOtpisa>" + VariableVrij + "</SvotaOtpisa>"
                XMLBuff.AppendLine(NoviRed)

                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim KnjigVrijedNaKrajuGodine As Object = 0
                If Not IsDBNull(pom.Item("SadVr")) Then
                    KnjigVrijedNaKrajuGodine = pom.Item("SadVr")
                End If
                ' X2 sums SadVr, the book value at year end, over all rows.
                X2 = X2 + KnjigVrijedNaKrajuGodine
                VariableVrij = PretBrUStrXML(Val(KnjigVrijedNaKrajuGodine))
                NoviRed = NoviRed + "<KnjigVrijedNaKrajuGodine>" + VariableVrij + "</KnjigVrijedNaKrajuGodine>"
                XMLBuff.AppendLine(NoviRed)


                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim SifraAopaOznakeDugIm As Object = ""
                If Not IsDBNull(pom.Item("InvBroj")) Then
                    ' The InvBroj column fills the SifraAopOznakeDugIm element.
                    SifraAopaOznakeDugIm = pom.Item("InvBroj")
                End If
                NoviRed = NoviRed + "<SifraAopOznakeDugIm>" + System.Security.SecurityElement.Escape(SifraAopaOznakeDugIm) + "</SifraAopOznakeDugIm>"
                XMLBuff.AppendLine(NoviRed)


                NoviRed = Chr(9) & Chr(9) & Chr(9) & "   "
                Dim DatumOtudenja As Object = ""
                If Not IsDBNull(pom.Item("DatumOtudenja")) Then
                    ' The disposal date stays empty for assets that are still held, meaning rows
                    ' where DatumOtudenja is null.
                    DatumOtudenja = Format(pom.Item("DatumOtudenja"), "yyyy-MM-dd")
                End If
                NoviRed = NoviRed + "<DatumOtudenjaDugIm>" + DatumOtudenja + "</DatumOtudenjaDugIm>"
                XMLBuff.AppendLine(NoviRed)


                NoviRed = Chr(9) & Chr(9) & Chr(9)
                NoviRed = NoviRed + "</Stavka>"
                XMLBuff.AppendLine(NoviRed)

            Next

            NoviRed = Chr(9) & "  "
            NoviRed = NoviRed + "</Stavke>"
            XMLBuff.AppendLine(NoviRed)


            NoviRed = Chr(9) & "  "
            ' Each total is formatted once from its unrounded sum. It can therefore differ by a
            ' rounding step from the sum of the two-decimal item values printed above.
            NoviRed = NoviRed + "<UkNabavnaVrijednost>" + PretBrUStrXML(Val(X)) + "</UkNabavnaVrijednost>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "  "
            NoviRed = NoviRed + "<UkKnjigVrijednost>" + PretBrUStrXML(Val(Y)) + "</UkKnjigVrijednost>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "  "
            NoviRed = NoviRed + "<UkSvotaOtpisa>" + PretBrUStrXML(Val(X1)) + "</UkSvotaOtpisa>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9) & "  "
            NoviRed = NoviRed + "<UkKnjigVrijedNaKrajuGodine>" + PretBrUStrXML(Val(X2)) + "</UkKnjigVrijedNaKrajuGodine>"
            XMLBuff.AppendLine(NoviRed)

            NoviRed = Chr(9)
            NoviRed = NoviRed + "</Tijelo>"
            XMLBuff.AppendLine(NoviRed)


            NoviRed = "</ObrazacDI>"
            XMLBuff.AppendLine(NoviRed)

            Dim XMLTekst
            ' The flag is cleared just before it is tested, so the text is written exactly as
            ' built and the ASCII branch does not run.
            Dekl.KonvToASCII = False

            If Dekl.KonvToASCII = True Then
                'konvertiraj u ASCII
                XMLTekst = KonvertirajToASCII(XMLBuff.ToString)
            Else
                XMLTekst = XMLBuff.ToString 'Vrati u Unicode http://msdn.microsoft.com/en-us/library/system.text.encoding.bodyname.aspx
            End If

            ' A StreamWriter opened on a path writes UTF-8 without a byte order mark, which
            ' matches the encoding declared in the first line. It overwrites any existing file.
            SwOpen = New StreamWriter(NazivFajla)
            SwOpen.Write(XMLTekst)
            SwOpen.Close()

            ' pohrana fajla
            PohranaTip = 1
            ' These shared values, together with those set earlier, describe the stored file for
            ' the modal frmPohranaFajla dialog.
            PohranaImeTipa = "DI obrazac"
            PohranaDatum = Now.ToShortDateString
            PohranaImeFirme = ime_firme
            Dim pohFajl As New frmPohranaFajla
            pohFajl.ShowDialog()
            pohFajl.Dispose()


            ' The confirmation is shown only when the shared PONISTI flag is False after the
            ' storage dialog closes.
            If PONISTI = False Then
                Dim msg$ = "Podaci iz vašeg obrasca DI su spremljeni u XML fajl u formatu" & Chr(13)
                msg = msg & "specificiranom od strane Porezne uprave za dostavljanje" & Chr(13)
                msg = msg & "DI obrasca u elektroničkom obliku."
                MsgBox(msg, MsgBoxStyle.OkOnly, "Nordaza DI obrazac")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a freshly generated GUID in its standard hyphenated 36-character form. The value
    ''' differs on every call.
    ''' </summary>
    Function IdentifikatorJe(ByVal tstring) As Object
        IdentifikatorJe = System.Guid.NewGuid().ToString()
    End Function

    ''' <summary>
    ''' Turns the text into UTF-16 bytes and converts them to ASCII. With the default ASCII
    ''' encoding, each character outside ASCII becomes '?', so "Šifra" becomes "?ifra".
    ''' </summary>
    Function KonvertirajToASCII(ByVal ttekst) As Object
        Dim pom As String = ttekst

        Dim AsciiE As System.Text.Encoding = System.Text.Encoding.ASCII
        Dim Uni As System.Text.Encoding = System.Text.Encoding.Unicode
        Dim unicodeBytes() As Byte = Uni.GetBytes(pom)
        Dim asciiBytes() As Byte = System.Text.Encoding.Convert(Uni, AsciiE, unicodeBytes)

        Dim asciiCharCount As Integer = AsciiE.GetCharCount(asciiBytes, 0, asciiBytes.Length)

        ' Kreiraj char array ascii characters buffer
        Dim asciiChars(asciiCharCount) As Char
        ' A VB array bound is its upper index, so asciiChars has one more element than there are
        ' characters. That extra last element stays a null character.
        AsciiE.GetChars(asciiBytes, 0, asciiBytes.Length, asciiChars, 0)
        Dim asciiString As New String(asciiChars)

        ' Drops the trailing null character left by the one-too-large buffer, so the result has
        ' exactly asciiCharCount characters.
        pom = Strings.Left(asciiString, Len(asciiString) - 1)
        KonvertirajToASCII = pom
    End Function

    ''' <summary>
    ''' Formats an amount as fixed-point: at least one digit before the decimal point, exactly two
    ''' after it, and no thousands grouping. For example, 1234.5 becomes "1234.50", with a decimal
    ''' point whatever the current culture, as the XML decimal type needs.
    ''' </summary>
    Public Function PretBrUStrXML(ByVal Broj) As Object

        ' If Format fails, the error is skipped and pom stays empty, so the element is written
        ' with an empty value.
        On Error Resume Next

        Dim pom = ""
        pom = CDbl(Broj).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        PretBrUStrXML = pom
    End Function

End Class
