<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnInstaliraj = New System.Windows.Forms.Button
        Me.btnIzlaz = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Button1 = New System.Windows.Forms.Button
        Me.dsListaFajlova = New System.Data.DataSet
        Me.lblFajl = New System.Windows.Forms.Label
        Me.chkPregazi = New System.Windows.Forms.CheckBox
        CType(Me.dsListaFajlova, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(18, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(446, 41)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ovo je program kojim se instalira nadogradnja (upgrade) za Nordaza putne naloge"
        '
        'btnInstaliraj
        '
        Me.btnInstaliraj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnInstaliraj.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInstaliraj.Location = New System.Drawing.Point(298, 190)
        Me.btnInstaliraj.Name = "btnInstaliraj"
        Me.btnInstaliraj.Size = New System.Drawing.Size(156, 25)
        Me.btnInstaliraj.TabIndex = 18
        Me.btnInstaliraj.Text = "&Instaliraj"
        Me.btnInstaliraj.UseVisualStyleBackColor = True
        '
        'btnIzlaz
        '
        Me.btnIzlaz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnIzlaz.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnIzlaz.Location = New System.Drawing.Point(298, 108)
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.Size = New System.Drawing.Size(156, 25)
        Me.btnIzlaz.TabIndex = 19
        Me.btnIzlaz.Text = "I&zlaz"
        Me.btnIzlaz.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(21, 38)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(433, 14)
        Me.ProgressBar1.TabIndex = 137
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(298, 77)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(156, 25)
        Me.Button1.TabIndex = 138
        Me.Button1.Text = "&Instaliraj"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'dsListaFajlova
        '
        Me.dsListaFajlova.DataSetName = "dsListaFajlova"
        Me.dsListaFajlova.Locale = New System.Globalization.CultureInfo("hr-HR")
        '
        'lblFajl
        '
        Me.lblFajl.AutoSize = True
        Me.lblFajl.Location = New System.Drawing.Point(23, 53)
        Me.lblFajl.Name = "lblFajl"
        Me.lblFajl.Size = New System.Drawing.Size(33, 13)
        Me.lblFajl.TabIndex = 139
        Me.lblFajl.Text = "lblFajl"
        '
        'chkPregazi
        '
        Me.chkPregazi.AutoSize = True
        Me.chkPregazi.Location = New System.Drawing.Point(12, 113)
        Me.chkPregazi.Name = "chkPregazi"
        Me.chkPregazi.Size = New System.Drawing.Size(262, 17)
        Me.chkPregazi.TabIndex = 148
        Me.chkPregazi.Text = "&pregazi postojeće reporte (izglede ispisa izvještaja)"
        Me.chkPregazi.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 146)
        Me.Controls.Add(Me.chkPregazi)
        Me.Controls.Add(Me.lblFajl)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnIzlaz)
        Me.Controls.Add(Me.btnInstaliraj)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nordaza Obračun putnih naloga - instalacija"
        CType(Me.dsListaFajlova, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnInstaliraj As System.Windows.Forms.Button
    Friend WithEvents btnIzlaz As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents dsListaFajlova As System.Data.DataSet
    Friend WithEvents lblFajl As System.Windows.Forms.Label
    Friend WithEvents chkPregazi As System.Windows.Forms.CheckBox

End Class
