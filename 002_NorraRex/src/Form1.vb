Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System
Imports System.IO

Public Class Form1

    ' ovdje se odredjuje direktorij sa kojeg se SETUPA i dir gdje se instalira
    Dim OdrDir As Object
    ''' <summary>
    ''' OdrDir2 is OdrDir without its last path component, and osnPath is the parent of OdrDir2.
    ''' Every destination path below is built from osnPath.
    ''' </summary>
    Dim OdrDir2 As Object
    Dim TekPath As Object
    Dim osnPath As Object
    Dim IzvDir As Object
    ''' <summary>
    ''' UKBRFAJLOVA holds the total number of copy steps and TEKBRFAJLA the steps done so far. Both
    ''' install handlers reset them, and the copy helpers use their ratio to set the progress bar.
    ''' </summary>
    Dim UKBRFAJLOVA As Object
    Dim TEKBRFAJLA As Object
    ''' <summary>
    ''' ProcitajTekst joins ImeDir and ImeFajla into the path of the settings text file.
    ''' </summary>
    Public ImeFajla = "InstallDir.txt" ' naziv inif fajla
    Public ImeDir As String = "c:\NordazaInstall" ' dir inic fajla

    Dim ListaFajlovaDV As DataView
    Dim ListaFajlovaCM As CurrencyManager
    ''' <summary>
    ''' This is the Windows folder, from the windir environment variable. Rows of Tip 11 are copied
    ''' there.
    ''' </summary>
    Dim WinDir As Object = Environ("windir")

    ''' <summary>
    ''' Resolves the folders before any button is used. The text file is read first, and the HKLM
    ''' key is used only when the file gave no destination. Both install buttons are disabled if
    ''' neither gives one.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RegKljuc As Object

        ProgressBar1.Visible = False
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 0
        ProgressBar1.Step = 1
        lblFajl.Text = ""

        ' TEKUCI DIREKTORIJ
        TekPath = AppDomain.CurrentDomain.SetupInformation.ApplicationBase

        ' 1. Procitaj TEXT sa ODRDIR i varijablu OdrDir - to je roditelj Sys, Data i default direktorij Nordaza
        ProcitajTekst()
        ' ProcitajTekst leaves OdrDir empty when the file is missing or has no semicolon, and that
        ' sends control to the registry lookup.
        If OdrDir = "" Then
            RegKljuc = "Software\Nordaza"
            If RegKeyPostoji(RegKljuc) = False Then
                MsgBox("Ne postoji registar HKLM\" + RegKljuc + Chr(13) + "Osnovna instalacija Nordaza programa nije obavljena." + Chr(13) + Chr(13) + _
                 "Izađite iz ovog programa i pokrenite osnovni SETUP.EXE za Nordaza.net programe.")
                Button1.Enabled = False
                btnInstaliraj.Enabled = False
                Exit Sub
            End If
            OdrDir = ProcitajUlDirUg("Software\Nordaza", "OdrDir")
            If OdrDir = Nothing Then
                MsgBox("Osnovna instalacija Nordaza programa nije obavljena." + Chr(13) + Chr(13) + _
              "Izađite iz ovog programa i pokrenite osnovni SETUP.EXE za Nordaza.net programe.")
                Button1.Enabled = False
                btnInstaliraj.Enabled = False
                Exit Sub
            End If
            IzvDir = ProcitajUlDirUg("Software\Nordaza", "IzvDir")
        End If
        ' Whatever the text file or registry gave, the source folder ends up as the folder the
        ' installer runs from.
        IzvDir = TekPath

        ' Worked example: OdrDir "C:\Sol\A\B" gives OdrDir2 "C:\Sol\A" and osnPath "C:\Sol", two
        ' levels above OdrDir.
        OdrDir2 = Path.GetDirectoryName(OdrDir)
        Dim oParent As DirectoryInfo = Directory.GetParent(OdrDir2)
        osnPath = oParent.FullName
    End Sub
    ''' <summary>
    ''' Returns the named value under an HKLM subkey, or Nothing. For a missing key OpenSubKey
    ''' returns Nothing and GetValue then throws. The exception message is shown instead of being
    ''' passed on.
    ''' </summary>
    Function ProcitajUlDirUg(ByVal Mjesto, ByVal Kljuc) As Object
        Dim Vrijednost As String
        Try
            Dim PodKljuc As RegistryKey
            PodKljuc = Registry.LocalMachine.OpenSubKey(Mjesto)
            Vrijednost = PodKljuc.GetValue(Kljuc)
            PodKljuc.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ProcitajUlDirUg = Vrijednost
    End Function

    Private Sub btnIzlaz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIzlaz.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copies one file and advances the progress bar. If the file is not found under TIzvDir, it is
    ''' taken from the application folder instead. TIzvDir and IzvFajl are joined directly, so
    ''' TIzvDir must end with a separator.
    ''' </summary>
    Private Sub KopirajFajl1(ByVal TIzvDir, ByVal IzvFajl, ByVal OdrFajl)
        Dim TekPath As Object
        TekPath = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        If File.Exists(TIzvDir + IzvFajl) = False Then
            TIzvDir = TekPath
        End If
        FileCopy(TIzvDir + IzvFajl, OdrFajl)
        TEKBRFAJLA = TEKBRFAJLA + 1
        ' Worked example: after 3 of 11 copies the value is 27.27, stored as 27.
        ProgressBar1.Value = (TEKBRFAJLA / UKBRFAJLOVA) * 100
    End Sub

    Private Sub btnInstaliraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstaliraj.Click
        ' With this handler any failing step shows a message, and Resume Next carries on with the
        ' following statement, so one missing file does not stop the rest.
        On Error GoTo gr_1

        TEKBRFAJLA = 0
        UKBRFAJLOVA = 0
        ' There are eleven steps, the executable plus the ten reports below, so the bar reaches
        ' 100 on the last copy.
        UKBRFAJLOVA = UKBRFAJLOVA + 1 + 10
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0

        ' bazni direktorij Osnsr
        Dim OsnsrDir As Object
        OsnsrDir = osnPath + "\Osnsr"
        If Directory.Exists(OsnsrDir) = False Then
            MkDir(OsnsrDir)
        End If

        ' Source files carry an extension ending in an underscore and get their real extension in
        ' the destination name.
        KopirajFajl1(IzvDir, "Osnsr.ex_", OsnsrDir + "\Osnsr.exe")

        ' bazni direktorij Osnsr Reporti
        Dim ReportiDir As Object
        ReportiDir = OsnsrDir + "\osnsrReporti"
        If Directory.Exists(ReportiDir) = False Then
            MkDir(ReportiDir)
        End If

        KopirajFajl1(IzvDir, "osnsrReporti\Amort1.rp_", ReportiDir + "\Amort1.rpt")
        KopirajFajl1(IzvDir, "osnsrReporti\AmortA1.rp_", ReportiDir + "\AmortA1.rpt")
        KopirajFajl1(IzvDir, "osnsrReporti\AmortB1.rp_", ReportiDir + "\AmortB1.rpt")
        KopirajFajl1(IzvDir, "osnsrReporti\AmortC1.rp_", ReportiDir + "\AmortC1.rpt")
        KopirajFajl1(IzvDir, "osnsrReporti\AmortD1.rp_", ReportiDir + "\AmortD1.rpt")
        KopirajFajl1(IzvDir, "osnsrReporti\Kartica1.rp_", ReportiDir + "\Kartica1.rpt")
        KopirajFajl1(IzvDir, "osnsrReporti\ListOsnsr1.rp_", ReportiDir + "\ListOsnsr1.rpt")
        KopirajFajl1(IzvDir, "osnsrReporti\ListOsnsrA1.rp_", ReportiDir + "\ListOsnsrA1.rpt")
        KopirajFajl1(IzvDir, "osnsrReporti\ListOsnsrB1.rp_", ReportiDir + "\ListOsnsrB1.rpt")
        KopirajFajl1(IzvDir, "osnsrReporti\ListOsnsrC1.rp_", ReportiDir + "\ListOsnsrC1.rpt")

        ProgressBar1.Visible = False
        Label1.Text = "Gotovo."
        Me.btnInstaliraj.Enabled = False
        MsgBox("Nordaza Osnovna sredstva instalirana.")

        Exit Sub

gr_1:
        If Err.Number <> 0 Then
            Dim Poruka
            Poruka = "Greška # " & Str(Err.Number) & " prilikom instalacije " & Err.Source & Chr(13) & Chr(10) & Err.Description & Chr(13) + "Nastavljamo ..."
            MsgBox(Poruka, MsgBoxStyle.Information, "Error")
            Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Installs from ListaFajlova.xml in the program folder. Rows are filtered and sorted, folder
    ''' rows are created, and file rows are copied by Tip and source folder. Reports are skipped
    ''' unless overwriting is checked.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' IzvDir = direktorij sa kojeg ide upgrade
        ' OdrDir = roditelj Sys, Data, default folder

        On Error GoTo gr_1

        Dim Putanja As Object
        Dim IzvFajl As Object
        Dim SysDir As Object = ""
        Dim Ekstenzija As Object
        Dim SlashPos As Object
        Dim DataDir As Object
        Dim RowDataView As DataRowView
        Dim ThisRow As DataRow
        Dim TIzvDir As String
        Dim Kopiraj As Object

        TEKBRFAJLA = 0
        UKBRFAJLOVA = 0
        TIzvDir = AppDomain.CurrentDomain.SetupInformation.ApplicationBase

        dsListaFajlova.Clear()
        If File.Exists(TIzvDir + "\ListaFajlova.xml") <> True Then
            MsgBox("Nema fajla " + TIzvDir + "\ListaFajlova.xml")
            Exit Sub
        End If
        dsListaFajlova.ReadXml(TIzvDir + "\ListaFajlova.xml")

        ListaFajlovaDV = New DataView
        With ListaFajlovaDV
            .Table = dsListaFajlova.Tables("ListaFajlova")
            .AllowDelete = True
            .AllowEdit = True
            .AllowNew = True
            .Sort = "RBSortStr"
        End With
        ListaFajlovaCM = CType(Me.BindingContext(ListaFajlovaDV), CurrencyManager)

        ' Only rows whose ModulTip is 230 or 10 are processed.
        SysDir = "ModulTip In (230"
        SysDir = SysDir + ",10"
        SysDir = SysDir + ")"
        ListaFajlovaDV.RowFilter = SysDir

        ' The filtered row count is the progress total. With zero rows there is nothing to
        ' install.
        UKBRFAJLOVA = ListaFajlovaDV.Count
        If UKBRFAJLOVA = 0 Then
            MsgBox("Niste odabrali ništa.")
            Exit Sub
        End If

        ProgressBar1.Visible = True
        ProgressBar1.Value = 0

        For Each RowDataView In ListaFajlovaDV
            ThisRow = RowDataView.Row
            ' Tip 2 rows name a folder under osnPath, created if absent.
            If ThisRow("Tip") = 2 Then
                DataDir = osnPath + "\" + ThisRow("BIzvDir")
                If Directory.Exists(DataDir) = False Then
                    MkDir(DataDir)
                End If
                TEKBRFAJLA = TEKBRFAJLA + 1
                ProgressBar1.Value = (TEKBRFAJLA / UKBRFAJLOVA) * 100
            End If

            ' BIzvDir is split at its first backslash: "Sys\a.dll" gives SysDir "Sys" and IzvFajl
            ' "a.dll". With no backslash both stay empty.
            IzvFajl = ""
            SysDir = ""
            Putanja = ThisRow("BIzvDir")
            SlashPos = -1
            SlashPos = InStr(Putanja, "\")
            If SlashPos > 0 Then
                IzvFajl = Strings.Right(Putanja, Len(Putanja) - SlashPos)
                SysDir = Strings.Left(Putanja, SlashPos - 1)
            End If
            Putanja = ThisRow("BOdrDir")
            SlashPos = -1
            Ekstenzija = ""
            ' The extension is taken after the last dot of BOdrDir. For "Amort1.rpt" the dot is at
            ' 7, leaving "rpt".
            SlashPos = InStrRev(Putanja, ".")
            If SlashPos > 0 Then
                Putanja = Strings.Right(Putanja, Len(Putanja) - SlashPos)
                Ekstenzija = Putanja
            End If

            ' RPT files are copied only when chkPregazi is checked, so existing report layouts are
            ' kept by default. All other files are always copied.
            Select Case UCase(Ekstenzija)
                Case "RPT"
                    If chkPregazi.Checked = True Then
                        Kopiraj = True
                    Else
                        Kopiraj = False
                    End If
                Case Else
                    Kopiraj = True
            End Select

            If Kopiraj = True Then
                ' Only the file name after the first backslash of BIzvDir is appended to IzvDir,
                ' so a file not found there comes from the application folder. Tip 1 goes under
                ' osnPath, Tip 11 under the Windows folder, and other Tip values copy nothing.
                If SysDir <> "Sys" Then
                    If ThisRow("Tip") = 1 Then
                        KopirajFajlN(IzvDir + "\", IzvFajl, osnPath + "\" + ThisRow("BOdrDir"))
                    End If
                    If ThisRow("Tip") = 11 Then
                        KopirajFajlN(IzvDir + "\", IzvFajl, WinDir + "\" + ThisRow("BOdrDir"))
                    End If
                Else
                    ' kopiranje SYS
                    ' Rows from the Sys folder are read from the Sys subfolder of IzvDir and
                    ' copied under osnPath, whatever their Tip.
                    KopirajFajlN(IzvDir + "Sys\", IzvFajl, osnPath + "\" + ThisRow("BOdrDir"))
                End If
            End If
        Next

        ProgressBar1.Visible = False
        Label1.Text = "Gotovo."
        Me.btnInstaliraj.Enabled = False
        MsgBox("Nordaza Osnovna sredstva instalirana.")

        Me.Close()
        ' Exit Sub keeps normal completion from running into the error handler.
        Exit Sub

gr_1:
        If Err.Number <> 0 Then
            Dim Poruka
            Poruka = "Greška # " & Str(Err.Number) & " prilikom instalacije " & Err.Source & Chr(13) & Chr(10) & Err.Description & Chr(13) + "Nastavljamo ..."
            MsgBox(Poruka, MsgBoxStyle.Information, "Error")
            Resume Next
        End If

    End Sub
    ''' <summary>
    ''' Works like KopirajFajl1 and also shows the destination in lblFajl. Refresh repaints the
    ''' label at once, because the copy loop runs on the UI thread without letting pending paint
    ''' messages through.
    ''' </summary>
    Private Sub KopirajFajlN(ByVal TIzvDir, ByVal IzvFajl, ByVal OdrFajl)
        Dim TekPath As Object
        TekPath = AppDomain.CurrentDomain.SetupInformation.ApplicationBase
        If File.Exists(TIzvDir + IzvFajl) = False Then
            TIzvDir = TekPath
        End If
        FileCopy(TIzvDir + IzvFajl, OdrFajl)
        lblFajl.Text = OdrFajl
        lblFajl.Refresh()
        TEKBRFAJLA = TEKBRFAJLA + 1
        ProgressBar1.Value = (TEKBRFAJLA / UKBRFAJLOVA) * 100
    End Sub
    ''' <summary>
    ''' Reads the settings file as "source;destination", splitting at the first semicolon and
    ''' trimming spaces and line breaks from both parts into IzvDir and OdrDir. A missing file or a
    ''' missing semicolon sets both to empty strings.
    ''' </summary>
    Sub ProcitajTekst()
        Dim SPos As Object
        Dim TxtIzvDir As Object, TxtOdrDir As Object
        Dim TxtData As String, TxtData1 As Object
        ' prvo izvuci TxtIzvDir/TxtOdrDir iz txt fajla
        TxtIzvDir = ""
        TxtOdrDir = ""
        TxtData1 = ImeDir + "\" + ImeFajla
        If System.IO.File.Exists(TxtData1) Then
            TxtData = System.IO.File.ReadAllText(TxtData1)
            SPos = InStr(TxtData, ";")
            If SPos <> 0 Then
                TxtIzvDir = Strings.Left(TxtData, SPos - 1).Trim()
                TxtOdrDir = Strings.Right(TxtData, Len(TxtData) - SPos).Trim()
            End If
        End If

        IzvDir = TxtIzvDir
        OdrDir = TxtOdrDir
    End Sub

    ''' <summary>
    ''' Returns True when the HKLM subkey exists, since OpenSubKey returns Nothing for a missing
    ''' key. The key is opened for reading only.
    ''' </summary>
    Private Function RegKeyPostoji(ByVal KeyPath) As Object
        Dim key As RegistryKey

        key = Registry.LocalMachine.OpenSubKey(KeyPath)
        If key Is Nothing Then
            RegKeyPostoji = False
        Else
            RegKeyPostoji = True
            key.Close()
        End If
    End Function

End Class
