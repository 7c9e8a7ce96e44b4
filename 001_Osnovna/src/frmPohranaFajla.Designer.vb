<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPohranaFajla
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblImeTipa = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblImeFirme = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDatum = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblFajl = New System.Windows.Forms.Label
        Me.btnPohrani = New System.Windows.Forms.Button
        Me.btnOdustani = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Vrsta:"
        '
        'lblImeTipa
        '
        Me.lblImeTipa.AutoSize = True
        Me.lblImeTipa.Location = New System.Drawing.Point(80, 15)
        Me.lblImeTipa.Name = "lblImeTipa"
        Me.lblImeTipa.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Firma:"
        '
        'lblImeFirme
        '
        Me.lblImeFirme.AutoSize = True
        Me.lblImeFirme.Location = New System.Drawing.Point(80, 40)
        Me.lblImeFirme.Name = "lblImeFirme"
        Me.lblImeFirme.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Datum:"
        '
        'lblDatum
        '
        Me.lblDatum.AutoSize = True
        Me.lblDatum.Location = New System.Drawing.Point(80, 65)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Fajl:"
        '
        'lblFajl
        '
        Me.lblFajl.AutoSize = True
        Me.lblFajl.Location = New System.Drawing.Point(80, 90)
        Me.lblFajl.Name = "lblFajl"
        Me.lblFajl.TabIndex = 7
        '
        'btnPohrani
        '
        Me.btnPohrani.Location = New System.Drawing.Point(12, 120)
        Me.btnPohrani.Name = "btnPohrani"
        Me.btnPohrani.Size = New System.Drawing.Size(130, 23)
        Me.btnPohrani.TabIndex = 8
        Me.btnPohrani.Text = "&Pohrani"
        Me.btnPohrani.UseVisualStyleBackColor = True
        '
        'btnOdustani
        '
        Me.btnOdustani.Location = New System.Drawing.Point(172, 120)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(130, 23)
        Me.btnOdustani.TabIndex = 9
        Me.btnOdustani.Text = "&Odustani"
        Me.btnOdustani.UseVisualStyleBackColor = True
        '
        'frmPohranaFajla
        '
        Me.AcceptButton = Me.btnPohrani
        Me.CancelButton = Me.btnOdustani
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 155)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnPohrani)
        Me.Controls.Add(Me.lblFajl)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblImeFirme)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblImeTipa)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPohranaFajla"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pohrana fajla"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblImeTipa As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblImeFirme As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblFajl As System.Windows.Forms.Label
    Friend WithEvents btnPohrani As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
