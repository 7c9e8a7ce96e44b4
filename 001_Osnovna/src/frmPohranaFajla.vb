''' <summary>
''' Stores a copy of a file that the program has written (PohranaPath) where the user picks. Opened
''' modally by the export, which reads PONISTI afterwards.
''' </summary>
Public Class frmPohranaFajla

    ''' <summary>
    ''' Shows what is stored. PONISTI stays True unless the file is stored, so leaving the dialog
    ''' any other way counts as cancelling.
    ''' </summary>
    Private Sub frmPohranaFajla_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PONISTI = True
        lblImeTipa.Text = PohranaImeTipa
        lblImeFirme.Text = PohranaImeFirme
        lblDatum.Text = PohranaDatum
        lblFajl.Text = PohranaFajl
    End Sub

    Private Sub btnPohrani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPohrani.Click
        With SaveFileDialog1
            .Filter = PohranaFilter
            .FilterIndex = PohranaTip
            .InitialDirectory = PohranaDir
            .FileName = PohranaFajl
            If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            FileCopy(PohranaPath, .FileName)
        End With
        PONISTI = False
        Me.Close()
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        Me.Close()
    End Sub

End Class
