' Drives the installer's Form1 through its buttons and checks what lands on disk and which message
' boxes appear. Each test gets its own temporary folder Tmp, writes source files into the program
' folder with Izvor, may replace ListaFajlova.xml with Popis, and opens the form with NovaForma
' inside a Zatvarac that closes and records message boxes. Dispose then restores the shipped list
' and deletes every source file and Tmp, so each test leaves the shared program folder as it found
' it.
Imports System.IO
Imports Microsoft.Win32
Imports NorraRex
Imports Xunit

Public Class NorraRexTestovi
    Implements IDisposable

    ''' <summary>
    ''' A new random folder per instance; xUnit builds one instance per test, so no two tests share
    ''' it.
    ''' </summary>
    Private ReadOnly Tmp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Program As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly Osn As String = Path.Combine(Tmp, "osn")
    Private ReadOnly Izvori As New List(Of String)
    Private ReadOnly ListaFajlova As String = Path.Combine(Program, "ListaFajlova.xml")

    ''' <summary>Form1 as the start creates it, with its settings file in Tmp naming Osn\A\B as the destination.</summary>
    Private Function NovaForma(Optional ByVal postavke As Boolean = True) As Form1
        ' With postavke False no settings file is written, so the N1 tests can check the registry
        ' fallback and the message when neither source exists.
        If postavke Then File.WriteAllText(Path.Combine(Tmp, "InstallDir.txt"), "izvor ; " & Path.Combine(Osn, "A", "B"))
        Dim forma As New Form1
        forma.ImeDir = Tmp
        forma.Show()
        Return forma
    End Function

    ''' <summary>Writes a source file into the program folder, where both buttons read from.</summary>
    Private Sub Izvor(ByVal ime As String)
        Dim put = Path.Combine(Program, ime)
        Directory.CreateDirectory(Path.GetDirectoryName(put))
        File.WriteAllText(put, ime)
        ' Kept so that Dispose can delete it, because every test writes into the same program
        ' folder.
        Izvori.Add(put)
    End Sub

    ''' <summary>Puts a list of the given rows (Tip, ModulTip, BIzvDir, BOdrDir, RBSortStr) in place of the shipped one, which Dispose brings back.</summary>
    Private Sub Popis(ByVal ParamArray redovi()() As Object)
        ' Dispose copies this backup back over the list and then deletes it.
        File.Copy(ListaFajlova, ListaFajlova & ".bak", True)
        Dim ds As New DataSet
        ds.ReadXml(ListaFajlova)
        ' Reading the shipped file first keeps its schema, which is written back with WriteSchema
        ' so the form reads the same column types.
        ds.Tables(0).Rows.Clear()
        For Each red In redovi
            ds.Tables(0).Rows.Add(red)
        Next
        ds.WriteXml(ListaFajlova, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' The ten report sources that the basic install copies into osnsrReporti; N3 leaves out one of
    ''' them.
    ''' </summary>
    Private Shared ReadOnly Reporti() As String = {"Amort1", "AmortA1", "AmortB1", "AmortC1", "AmortD1", "Kartica1", "ListOsnsr1", "ListOsnsrA1", "ListOsnsrB1", "ListOsnsrC1"}

    <Fact>
    Public Sub N1_OdredisteIzRegistraKadNemaFajla()
        ' Needs write access to HKLM; the Finally below deletes the key even when an assertion
        ' fails, so later tests see no registry entry.
        Dim kljuc = Registry.LocalMachine.CreateSubKey("Software\Nordaza")
        kljuc.SetValue("OdrDir", Path.Combine(Osn, "A", "B"))
        kljuc.SetValue("IzvDir", "izvor")
        Try
            Izvor("Osnsr.ex_")
            Using z As New Zatvarac, forma = NovaForma(False)
                Assert.True(forma.Button1.Enabled)
                forma.btnInstaliraj.PerformClick()
                Assert.True(File.Exists(Path.Combine(Osn, "Osnsr", "Osnsr.exe")))
            End Using
        Finally
            Registry.LocalMachine.DeleteSubKeyTree("Software\Nordaza")
        End Try
    End Sub

    <Fact>
    Public Sub N1_BezFajlaIRegistraPorukaIGumbIskljucen()
        Using z As New Zatvarac, forma = NovaForma(False)
            Assert.False(forma.Button1.Enabled)
            Assert.StartsWith("Ne postoji registar HKLM\Software\Nordaza", Assert.Single(z.Poruke))
        End Using
    End Sub

    <Fact>
    Public Sub N2_PopisIzProgramaBezPreganjanjaReporta()
        Izvor("Osnsr.ex_")
        For Each r In Reporti
            Izvor("osnsrReporti\" & r & ".rp_")
        Next
        ' Overwrite stays off here: the executable is copied, the report folder is created but
        ' stays empty, and the form closes itself after the success message.
        Using z As New Zatvarac, forma = NovaForma()
            forma.Button1.PerformClick()
            Assert.Equal("Osnsr.ex_", File.ReadAllText(Path.Combine(Osn, "Osnsr", "Osnsr.exe")))
            Assert.True(Directory.Exists(Path.Combine(Osn, "Osnsr", "osnsrReporti")))
            Assert.Empty(Directory.GetFiles(Path.Combine(Osn, "Osnsr", "osnsrReporti")))
            Assert.Equal({"Nordaza Osnovna sredstva instalirana."}, z.Poruke)
            Assert.True(forma.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub N2_VrsteRedovaIGreskaNaFajlu()
        ' Points windir at Tmp, so the Tip 11 row writes win.dll there and not into the real
        ' Windows folder.
        Dim windir = Directory.CreateDirectory(Path.Combine(Tmp, "win")).FullName
        Environment.SetEnvironmentVariable("windir", windir)
        ' Row kinds, as the asserts read them: Tip 2 makes the Nova folder, Tip 1 copies into the
        ' destination and Tip 11 into windir, while the ModulTip 5 row is skipped. nema.tx_ has no
        ' source file, which should produce the single error message.
        Popis({2, 230, "Nova", "Nova", "1"}, {1, 10, "x\jedan.tx_", "Nova\jedan.txt", "2"}, {11, 230, "x\win.dl_", "win.dll", "3"},
              {1, 230, "Sys\sys.dl_", "Nova\sys.dll", "4"}, {1, 230, "x\nema.tx_", "Nova\nema.txt", "5"},
              {1, 230, "x\Rep.rp_", "Nova\Rep.rpt", "6"}, {1, 5, "x\drugi.tx_", "Nova\drugi.txt", "7"})
        For Each ime In {"jedan.tx_", "win.dl_", "Sys\sys.dl_", "Rep.rp_", "drugi.tx_"}
            Izvor(ime)
        Next
        Using z As New Zatvarac, forma = NovaForma()
            ' Overwrite is switched on, unlike N2_PopisIzProgramaBezPreganjanjaReporta, and
            ' Rep.rpt is expected to be copied.
            forma.chkPregazi.Checked = True
            forma.Button1.PerformClick()
            Assert.Equal("jedan.tx_", File.ReadAllText(Path.Combine(Osn, "Nova", "jedan.txt")))
            Assert.Equal("win.dl_", File.ReadAllText(Path.Combine(windir, "win.dll")))
            Assert.Equal("Sys\sys.dl_", File.ReadAllText(Path.Combine(Osn, "Nova", "sys.dll")))
            Assert.Equal("Rep.rp_", File.ReadAllText(Path.Combine(Osn, "Nova", "Rep.rpt")))
            Assert.False(File.Exists(Path.Combine(Osn, "Nova", "drugi.txt")))
            Assert.StartsWith("Greška #", z.Poruke(0))
            ' The error message comes first and one more message follows, so one failing file does
            ' not stop the other rows.
            Assert.Equal(2, z.Poruke.Count)
        End Using
    End Sub

    <Fact>
    Public Sub N2_BezPopisaIliBezOdabranih()
        ' The only row has ModulTip 5, which the form is expected to treat as nothing selected.
        Popis({1, 5, "x\drugi.tx_", "drugi.txt", "1"})
        Using z As New Zatvarac, forma = NovaForma()
            forma.Button1.PerformClick()
            ' Deleting the list between the two clicks produces the second message; Dispose still
            ' restores the list from the backup that Popis made.
            File.Delete(ListaFajlova)
            forma.Button1.PerformClick()
            Assert.Equal({"Niste odabrali ništa.", "Nema fajla " & Program & "\ListaFajlova.xml"}, z.Poruke)
        End Using
    End Sub

    <Fact>
    Public Sub N3_OsnovnaInstalacijaNastavljaBezJednogFajla()
        Izvor("Osnsr.ex_")
        For Each r In Reporti
            ' Kartica1 is left out, so one copy fails while the other nine reports still land.
            If r <> "Kartica1" Then Izvor("osnsrReporti\" & r & ".rp_")
        Next
        Using z As New Zatvarac, forma = NovaForma()
            forma.btnInstaliraj.PerformClick()
            Assert.Equal("Osnsr.ex_", File.ReadAllText(Path.Combine(Osn, "Osnsr", "Osnsr.exe")))
            Assert.Equal(9, Directory.GetFiles(Path.Combine(Osn, "Osnsr", "osnsrReporti"), "*.rpt").Length)
            Assert.Equal("osnsrReporti\ListOsnsrC1.rp_", File.ReadAllText(Path.Combine(Osn, "Osnsr", "osnsrReporti", "ListOsnsrC1.rpt")))
            ' The failure is reported first and the success message after it, so a missing report
            ' does not abort the basic install.
            Assert.StartsWith("Greška #", z.Poruke(0))
            Assert.Equal("Nordaza Osnovna sredstva instalirana.", z.Poruke(1))
        End Using
    End Sub

    <Fact>
    Public Sub N4_IzlazZatvaraFormu()
        Using forma = NovaForma()
            forma.btnIzlaz.PerformClick()
            Assert.True(forma.IsDisposed)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If File.Exists(ListaFajlova & ".bak") Then
            File.Copy(ListaFajlova & ".bak", ListaFajlova, True)
            File.Delete(ListaFajlova & ".bak")
        End If
        For Each put In Izvori
            File.Delete(put)
        Next
        ' Deleted recursively, which also removes the destination tree that the form built under
        ' Osn.
        Directory.Delete(Tmp, True)
    End Sub
End Class
