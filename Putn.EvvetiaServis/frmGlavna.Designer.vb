<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlavna
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblImeBaze = New System.Windows.Forms.Label
        Me.txtImeBaze = New System.Windows.Forms.TextBox
        Me.lblSQLkomanda = New System.Windows.Forms.Label
        Me.txtSQLkomanda = New System.Windows.Forms.TextBox
        Me.btnBazaPostoji = New System.Windows.Forms.Button
        Me.btnObaviSQLkomandu = New System.Windows.Forms.Button
        Me.txtOdgovor = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblImeBaze
        '
        Me.lblImeBaze.AutoSize = True
        Me.lblImeBaze.Location = New System.Drawing.Point(12, 15)
        Me.lblImeBaze.Name = "lblImeBaze"
        Me.lblImeBaze.Size = New System.Drawing.Size(51, 13)
        Me.lblImeBaze.TabIndex = 0
        Me.lblImeBaze.Text = "Ime &baze"
        '
        'txtImeBaze
        '
        Me.txtImeBaze.Location = New System.Drawing.Point(100, 12)
        Me.txtImeBaze.Name = "txtImeBaze"
        Me.txtImeBaze.Size = New System.Drawing.Size(192, 20)
        Me.txtImeBaze.TabIndex = 1
        '
        'lblSQLkomanda
        '
        Me.lblSQLkomanda.AutoSize = True
        Me.lblSQLkomanda.Location = New System.Drawing.Point(12, 41)
        Me.lblSQLkomanda.Name = "lblSQLkomanda"
        Me.lblSQLkomanda.Size = New System.Drawing.Size(75, 13)
        Me.lblSQLkomanda.TabIndex = 2
        Me.lblSQLkomanda.Text = "&SQL komanda"
        '
        'txtSQLkomanda
        '
        Me.txtSQLkomanda.Location = New System.Drawing.Point(100, 38)
        Me.txtSQLkomanda.Multiline = True
        Me.txtSQLkomanda.Name = "txtSQLkomanda"
        Me.txtSQLkomanda.Size = New System.Drawing.Size(354, 60)
        Me.txtSQLkomanda.TabIndex = 3
        '
        'btnBazaPostoji
        '
        Me.btnBazaPostoji.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnBazaPostoji.Location = New System.Drawing.Point(298, 10)
        Me.btnBazaPostoji.Name = "btnBazaPostoji"
        Me.btnBazaPostoji.Size = New System.Drawing.Size(156, 25)
        Me.btnBazaPostoji.TabIndex = 4
        Me.btnBazaPostoji.Text = "Baza &postoji?"
        Me.btnBazaPostoji.UseVisualStyleBackColor = True
        '
        'btnObaviSQLkomandu
        '
        Me.btnObaviSQLkomandu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnObaviSQLkomandu.Location = New System.Drawing.Point(298, 104)
        Me.btnObaviSQLkomandu.Name = "btnObaviSQLkomandu"
        Me.btnObaviSQLkomandu.Size = New System.Drawing.Size(156, 25)
        Me.btnObaviSQLkomandu.TabIndex = 5
        Me.btnObaviSQLkomandu.Text = "&Obavi SQL komandu"
        Me.btnObaviSQLkomandu.UseVisualStyleBackColor = True
        '
        'txtOdgovor
        '
        Me.txtOdgovor.Location = New System.Drawing.Point(15, 135)
        Me.txtOdgovor.Multiline = True
        Me.txtOdgovor.Name = "txtOdgovor"
        Me.txtOdgovor.ReadOnly = True
        Me.txtOdgovor.Size = New System.Drawing.Size(439, 60)
        Me.txtOdgovor.TabIndex = 6
        '
        'frmGlavna
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 207)
        Me.Controls.Add(Me.txtOdgovor)
        Me.Controls.Add(Me.btnObaviSQLkomandu)
        Me.Controls.Add(Me.btnBazaPostoji)
        Me.Controls.Add(Me.txtSQLkomanda)
        Me.Controls.Add(Me.lblSQLkomanda)
        Me.Controls.Add(Me.txtImeBaze)
        Me.Controls.Add(Me.lblImeBaze)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmGlavna"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Putni nalozi - servis"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblImeBaze As System.Windows.Forms.Label
    Friend WithEvents txtImeBaze As System.Windows.Forms.TextBox
    Friend WithEvents lblSQLkomanda As System.Windows.Forms.Label
    Friend WithEvents txtSQLkomanda As System.Windows.Forms.TextBox
    Friend WithEvents btnBazaPostoji As System.Windows.Forms.Button
    Friend WithEvents btnObaviSQLkomandu As System.Windows.Forms.Button
    Friend WithEvents txtOdgovor As System.Windows.Forms.TextBox

End Class
