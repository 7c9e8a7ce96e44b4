<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDIxml
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDIxml))
        Dim Style9 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style10 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style11 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style12 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style13 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Me.txtSifraDjelatnosti = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtBroj = New System.Windows.Forms.TextBox
        Me.txtUlica = New System.Windows.Forms.TextBox
        Me.txtMjesto = New System.Windows.Forms.TextBox
        Me.txtOIB = New System.Windows.Forms.TextBox
        Me.txtNaziv = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtZavDatum = New System.Windows.Forms.TextBox
        Me.txtPocDatun = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.C1TrueDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.button4 = New BHBut.BouncingHoverButton
        Me.btnUpisNaMagnXML = New System.Windows.Forms.Button
        Me.txtPrezime = New System.Windows.Forms.TextBox
        Me.txtIme = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtIspostava = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        CType(Me.C1TrueDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSifraDjelatnosti
        '
        Me.txtSifraDjelatnosti.Location = New System.Drawing.Point(487, 95)
        Me.txtSifraDjelatnosti.MaxLength = 100
        Me.txtSifraDjelatnosti.Name = "txtSifraDjelatnosti"
        Me.txtSifraDjelatnosti.Size = New System.Drawing.Size(275, 20)
        Me.txtSifraDjelatnosti.TabIndex = 253
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(406, 98)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(159, 16)
        Me.Label16.TabIndex = 254
        Me.Label16.Text = "Šifra djelatnosti:"
        '
        'txtBroj
        '
        Me.txtBroj.Location = New System.Drawing.Point(487, 69)
        Me.txtBroj.MaxLength = 100
        Me.txtBroj.Name = "txtBroj"
        Me.txtBroj.Size = New System.Drawing.Size(88, 20)
        Me.txtBroj.TabIndex = 249
        '
        'txtUlica
        '
        Me.txtUlica.Location = New System.Drawing.Point(487, 44)
        Me.txtUlica.MaxLength = 100
        Me.txtUlica.Name = "txtUlica"
        Me.txtUlica.Size = New System.Drawing.Size(275, 20)
        Me.txtUlica.TabIndex = 248
        '
        'txtMjesto
        '
        Me.txtMjesto.Location = New System.Drawing.Point(487, 17)
        Me.txtMjesto.MaxLength = 100
        Me.txtMjesto.Name = "txtMjesto"
        Me.txtMjesto.Size = New System.Drawing.Size(275, 20)
        Me.txtMjesto.TabIndex = 247
        '
        'txtOIB
        '
        Me.txtOIB.Location = New System.Drawing.Point(45, 95)
        Me.txtOIB.MaxLength = 100
        Me.txtOIB.Name = "txtOIB"
        Me.txtOIB.Size = New System.Drawing.Size(318, 20)
        Me.txtOIB.TabIndex = 245
        '
        'txtNaziv
        '
        Me.txtNaziv.Location = New System.Drawing.Point(45, 70)
        Me.txtNaziv.MaxLength = 100
        Me.txtNaziv.Name = "txtNaziv"
        Me.txtNaziv.Size = New System.Drawing.Size(318, 20)
        Me.txtNaziv.TabIndex = 244
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(406, 74)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 16)
        Me.Label10.TabIndex = 243
        Me.Label10.Text = "Broj:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(406, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 16)
        Me.Label9.TabIndex = 242
        Me.Label9.Text = "Ulica:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(406, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 16)
        Me.Label8.TabIndex = 241
        Me.Label8.Text = "Mjesto:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(8, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 16)
        Me.Label7.TabIndex = 240
        Me.Label7.Text = "OIB:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(8, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 16)
        Me.Label5.TabIndex = 239
        Me.Label5.Text = "Naziv:"
        '
        'txtZavDatum
        '
        Me.txtZavDatum.Location = New System.Drawing.Point(45, 41)
        Me.txtZavDatum.MaxLength = 100
        Me.txtZavDatum.Name = "txtZavDatum"
        Me.txtZavDatum.Size = New System.Drawing.Size(318, 20)
        Me.txtZavDatum.TabIndex = 238
        '
        'txtPocDatun
        '
        Me.txtPocDatun.Location = New System.Drawing.Point(45, 16)
        Me.txtPocDatun.MaxLength = 100
        Me.txtPocDatun.Name = "txtPocDatun"
        Me.txtPocDatun.Size = New System.Drawing.Size(318, 20)
        Me.txtPocDatun.TabIndex = 237
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(7, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 16)
        Me.Label1.TabIndex = 236
        Me.Label1.Text = "Do:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(8, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 16)
        Me.Label6.TabIndex = 235
        Me.Label6.Text = "Od:"
        '
        'C1TrueDBGrid1
        '
        Me.C1TrueDBGrid1.AllowColSelect = False
        Me.C1TrueDBGrid1.AllowRowSelect = False
        Me.C1TrueDBGrid1.CaptionHeight = 34
        Me.C1TrueDBGrid1.CaptionStyle = Style1
        Me.C1TrueDBGrid1.CollapseColor = System.Drawing.Color.Black
        Me.C1TrueDBGrid1.EditorStyle = Style2
        Me.C1TrueDBGrid1.EmptyRows = True
        Me.C1TrueDBGrid1.EvenRowStyle = Style3
        Me.C1TrueDBGrid1.ExpandColor = System.Drawing.Color.Black
        Me.C1TrueDBGrid1.ExtendRightColumn = True
        Me.C1TrueDBGrid1.FilterBarStyle = Style4
        Me.C1TrueDBGrid1.FooterStyle = Style5
        Me.C1TrueDBGrid1.GroupByCaption = "Drag a column header here to group by that column"
        Me.C1TrueDBGrid1.GroupStyle = Style6
        Me.C1TrueDBGrid1.HeadingStyle = Style7
        Me.C1TrueDBGrid1.HighLightRowStyle = Style8
        Me.C1TrueDBGrid1.Images.Add(CType(resources.GetObject("C1TrueDBGrid1.Images"), System.Drawing.Image))
        Me.C1TrueDBGrid1.InactiveStyle = Style9
        Me.C1TrueDBGrid1.Location = New System.Drawing.Point(10, 185)
        Me.C1TrueDBGrid1.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.C1TrueDBGrid1.Name = "C1TrueDBGrid1"
        Me.C1TrueDBGrid1.OddRowStyle = Style10
        Me.C1TrueDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.C1TrueDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.C1TrueDBGrid1.PreviewInfo.ZoomFactor = 75
        Me.C1TrueDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("C1TrueDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.C1TrueDBGrid1.PrintInfo.ShowOptionsDialog = False
        Me.C1TrueDBGrid1.RecordSelectorStyle = Style11
        Me.C1TrueDBGrid1.RecordSelectorWidth = 17
        Me.C1TrueDBGrid1.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.C1TrueDBGrid1.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.C1TrueDBGrid1.RowHeight = 15
        Me.C1TrueDBGrid1.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.C1TrueDBGrid1.SelectedStyle = Style12
        Me.C1TrueDBGrid1.Size = New System.Drawing.Size(752, 295)
        Me.C1TrueDBGrid1.Style = Style13
        Me.C1TrueDBGrid1.TabIndex = 255
        Me.C1TrueDBGrid1.Text = "C1TrueDBGrid1"
        Me.C1TrueDBGrid1.PropBag = resources.GetString("C1TrueDBGrid1.PropBag")
        '
        'button4
        '
        Me.button4.BackColor1 = System.Drawing.SystemColors.Control
        Me.button4.BackColor2 = System.Drawing.SystemColors.ControlDark
        Me.button4.BorderHover = True
        Me.button4.BorderHoverColor = System.Drawing.SystemColors.ControlText
        Me.button4.BorderNormalColor = System.Drawing.SystemColors.ActiveBorder
        Me.button4.ClickColor1 = System.Drawing.SystemColors.Highlight
        Me.button4.ClickColor2 = System.Drawing.SystemColors.Window
        Me.button4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button4.DrawBorder = True
        Me.button4.FlatStyle = BHBut.BouncingHoverButton.FltStyle.Flat
        Me.button4.HoverColor1 = System.Drawing.SystemColors.Window
        Me.button4.HoverColor2 = System.Drawing.Color.SteelBlue
        Me.button4.HoverForeColor = System.Drawing.SystemColors.ControlText
        Me.button4.Image = CType(resources.GetObject("button4.Image"), System.Drawing.Image)
        Me.button4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.button4.Location = New System.Drawing.Point(632, 494)
        Me.button4.Name = "button4"
        Me.button4.Size = New System.Drawing.Size(130, 23)
        Me.button4.TabIndex = 256
        Me.button4.Text = "Izlaz"
        '
        'btnUpisNaMagnXML
        '
        Me.btnUpisNaMagnXML.Location = New System.Drawing.Point(10, 494)
        Me.btnUpisNaMagnXML.Name = "btnUpisNaMagnXML"
        Me.btnUpisNaMagnXML.Size = New System.Drawing.Size(130, 22)
        Me.btnUpisNaMagnXML.TabIndex = 351
        Me.btnUpisNaMagnXML.Text = "&Upiši u XML fajl"
        Me.btnUpisNaMagnXML.UseVisualStyleBackColor = True
        '
        'txtPrezime
        '
        Me.txtPrezime.Location = New System.Drawing.Point(68, 145)
        Me.txtPrezime.MaxLength = 100
        Me.txtPrezime.Name = "txtPrezime"
        Me.txtPrezime.Size = New System.Drawing.Size(295, 20)
        Me.txtPrezime.TabIndex = 356
        '
        'txtIme
        '
        Me.txtIme.Location = New System.Drawing.Point(68, 121)
        Me.txtIme.MaxLength = 100
        Me.txtIme.Name = "txtIme"
        Me.txtIme.Size = New System.Drawing.Size(295, 20)
        Me.txtIme.TabIndex = 355
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(8, 149)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 16)
        Me.Label13.TabIndex = 354
        Me.Label13.Text = "Prezime:"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(10, 128)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 16)
        Me.Label14.TabIndex = 353
        Me.Label14.Text = "Ime:"
        '
        'txtIspostava
        '
        Me.txtIspostava.Location = New System.Drawing.Point(487, 124)
        Me.txtIspostava.MaxLength = 100
        Me.txtIspostava.Name = "txtIspostava"
        Me.txtIspostava.Size = New System.Drawing.Size(275, 20)
        Me.txtIspostava.TabIndex = 358
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(406, 127)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 16)
        Me.Label15.TabIndex = 357
        Me.Label15.Text = "Ispostava:"
        '
        'frmDIxml
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(779, 527)
        Me.Controls.Add(Me.txtIspostava)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtPrezime)
        Me.Controls.Add(Me.txtIme)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btnUpisNaMagnXML)
        Me.Controls.Add(Me.button4)
        Me.Controls.Add(Me.C1TrueDBGrid1)
        Me.Controls.Add(Me.txtSifraDjelatnosti)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtBroj)
        Me.Controls.Add(Me.txtUlica)
        Me.Controls.Add(Me.txtMjesto)
        Me.Controls.Add(Me.txtOIB)
        Me.Controls.Add(Me.txtNaziv)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtZavDatum)
        Me.Controls.Add(Me.txtPocDatun)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDIxml"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DI obrazac xml"
        CType(Me.C1TrueDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSifraDjelatnosti As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtBroj As System.Windows.Forms.TextBox
    Friend WithEvents txtUlica As System.Windows.Forms.TextBox
    Friend WithEvents txtMjesto As System.Windows.Forms.TextBox
    Friend WithEvents txtOIB As System.Windows.Forms.TextBox
    Friend WithEvents txtNaziv As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtZavDatum As System.Windows.Forms.TextBox
    Friend WithEvents txtPocDatun As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents C1TrueDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents button4 As BHBut.BouncingHoverButton
    Friend WithEvents btnUpisNaMagnXML As System.Windows.Forms.Button
    Friend WithEvents txtPrezime As System.Windows.Forms.TextBox
    Friend WithEvents txtIme As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtIspostava As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
