<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAnalizz
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAnalizz))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Lista = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.procprorat = New System.Windows.Forms.Label
        Me.totproc = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.inffile = New System.Windows.Forms.Label
        Me.infkey = New System.Windows.Forms.Label
        Me.probl = New System.Windows.Forms.Label
        Me.elimina = New System.Windows.Forms.Button
        Me.prog = New System.Windows.Forms.ProgressBar
        Me.log = New System.Windows.Forms.TextBox
        Me.analizz = New System.Windows.Forms.Button
        Me.scan = New System.Windows.Forms.Label
        Me.stat = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Lista)
        Me.GroupBox1.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(12, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(402, 192)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Processi in esecuzione"
        '
        'Lista
        '
        Me.Lista.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.Lista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lista.Location = New System.Drawing.Point(3, 14)
        Me.Lista.Name = "Lista"
        Me.Lista.Size = New System.Drawing.Size(396, 175)
        Me.Lista.TabIndex = 17
        Me.Lista.UseCompatibleStateImageBehavior = False
        Me.Lista.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 355
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(443, 216)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 11)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Processi ProRat rilevati:"
        '
        'procprorat
        '
        Me.procprorat.AutoSize = True
        Me.procprorat.BackColor = System.Drawing.Color.Transparent
        Me.procprorat.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.procprorat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.procprorat.Location = New System.Drawing.Point(630, 216)
        Me.procprorat.Name = "procprorat"
        Me.procprorat.Size = New System.Drawing.Size(13, 11)
        Me.procprorat.TabIndex = 2
        Me.procprorat.Text = "0"
        '
        'totproc
        '
        Me.totproc.AutoSize = True
        Me.totproc.BackColor = System.Drawing.Color.Transparent
        Me.totproc.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totproc.Location = New System.Drawing.Point(630, 196)
        Me.totproc.Name = "totproc"
        Me.totproc.Size = New System.Drawing.Size(13, 11)
        Me.totproc.TabIndex = 4
        Me.totproc.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(435, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(187, 11)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Numero totale di processi:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(442, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(180, 11)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Problemi totali rilevati:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(428, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(194, 11)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Chiavi di registro infette:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(526, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 11)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "File infetti:"
        '
        'inffile
        '
        Me.inffile.AutoSize = True
        Me.inffile.BackColor = System.Drawing.Color.Transparent
        Me.inffile.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inffile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.inffile.Location = New System.Drawing.Point(628, 152)
        Me.inffile.Name = "inffile"
        Me.inffile.Size = New System.Drawing.Size(13, 11)
        Me.inffile.TabIndex = 10
        Me.inffile.Text = "0"
        '
        'infkey
        '
        Me.infkey.AutoSize = True
        Me.infkey.BackColor = System.Drawing.Color.Transparent
        Me.infkey.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.infkey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.infkey.Location = New System.Drawing.Point(628, 129)
        Me.infkey.Name = "infkey"
        Me.infkey.Size = New System.Drawing.Size(13, 11)
        Me.infkey.TabIndex = 9
        Me.infkey.Text = "0"
        '
        'probl
        '
        Me.probl.AutoSize = True
        Me.probl.BackColor = System.Drawing.Color.Transparent
        Me.probl.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.probl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.probl.Location = New System.Drawing.Point(628, 103)
        Me.probl.Name = "probl"
        Me.probl.Size = New System.Drawing.Size(13, 11)
        Me.probl.TabIndex = 8
        Me.probl.Text = "0"
        '
        'elimina
        '
        Me.elimina.Enabled = False
        Me.elimina.ForeColor = System.Drawing.Color.Black
        Me.elimina.Image = CType(resources.GetObject("elimina.Image"), System.Drawing.Image)
        Me.elimina.Location = New System.Drawing.Point(125, 273)
        Me.elimina.Name = "elimina"
        Me.elimina.Size = New System.Drawing.Size(102, 79)
        Me.elimina.TabIndex = 12
        Me.elimina.Text = "Correggi"
        Me.elimina.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.elimina.UseVisualStyleBackColor = True
        '
        'prog
        '
        Me.prog.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.prog.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.prog.Location = New System.Drawing.Point(234, 273)
        Me.prog.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.prog.Name = "prog"
        Me.prog.Size = New System.Drawing.Size(407, 79)
        Me.prog.TabIndex = 11
        '
        'log
        '
        Me.log.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.log.Location = New System.Drawing.Point(17, 367)
        Me.log.Multiline = True
        Me.log.Name = "log"
        Me.log.ReadOnly = True
        Me.log.Size = New System.Drawing.Size(624, 121)
        Me.log.TabIndex = 13
        '
        'analizz
        '
        Me.analizz.ForeColor = System.Drawing.Color.Black
        Me.analizz.Image = CType(resources.GetObject("analizz.Image"), System.Drawing.Image)
        Me.analizz.Location = New System.Drawing.Point(17, 273)
        Me.analizz.Name = "analizz"
        Me.analizz.Size = New System.Drawing.Size(102, 79)
        Me.analizz.TabIndex = 14
        Me.analizz.Text = "Analizza"
        Me.analizz.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.analizz.UseVisualStyleBackColor = True
        '
        'scan
        '
        Me.scan.AutoSize = True
        Me.scan.BackColor = System.Drawing.Color.Transparent
        Me.scan.Font = New System.Drawing.Font("Lucida Console", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scan.Location = New System.Drawing.Point(13, 20)
        Me.scan.Name = "scan"
        Me.scan.Size = New System.Drawing.Size(276, 21)
        Me.scan.TabIndex = 15
        Me.scan.Text = "Scansione pronta..."
        '
        'stat
        '
        Me.stat.AutoSize = True
        Me.stat.BackColor = System.Drawing.Color.Transparent
        Me.stat.Font = New System.Drawing.Font("Lucida Console", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.stat.Location = New System.Drawing.Point(310, 27)
        Me.stat.Name = "stat"
        Me.stat.Size = New System.Drawing.Size(322, 13)
        Me.stat.TabIndex = 16
        Me.stat.Text = "Premere su Analizza per scansionare"
        '
        'FormAnalizz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(653, 499)
        Me.Controls.Add(Me.stat)
        Me.Controls.Add(Me.scan)
        Me.Controls.Add(Me.analizz)
        Me.Controls.Add(Me.log)
        Me.Controls.Add(Me.elimina)
        Me.Controls.Add(Me.prog)
        Me.Controls.Add(Me.inffile)
        Me.Controls.Add(Me.infkey)
        Me.Controls.Add(Me.probl)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.totproc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.procprorat)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormAnalizz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scansione del sistema - Thunder Anti ProRat 1.9"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents procprorat As System.Windows.Forms.Label
    Friend WithEvents totproc As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents inffile As System.Windows.Forms.Label
    Friend WithEvents infkey As System.Windows.Forms.Label
    Friend WithEvents probl As System.Windows.Forms.Label
    Friend WithEvents elimina As System.Windows.Forms.Button
    Friend WithEvents prog As System.Windows.Forms.ProgressBar
    Friend WithEvents log As System.Windows.Forms.TextBox
    Friend WithEvents analizz As System.Windows.Forms.Button
    Friend WithEvents scan As System.Windows.Forms.Label
    Friend WithEvents stat As System.Windows.Forms.Label
    Friend WithEvents Lista As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
End Class
