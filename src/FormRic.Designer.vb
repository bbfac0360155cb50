<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormRic
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    'Può essere modificata nella finestra di progettazione.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRic))
        Me.BottonCerca = New System.Windows.Forms.Button()
        Me.DateTimeFrom = New System.Windows.Forms.DateTimePicker()
        Me.DateTimeTo = New System.Windows.Forms.DateTimePicker()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxMacchina = New System.Windows.Forms.ComboBox()
        Me.ComboBoxTrac = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BottonCerca
        '
        Me.BottonCerca.Location = New System.Drawing.Point(842, 13)
        Me.BottonCerca.Name = "BottonCerca"
        Me.BottonCerca.Size = New System.Drawing.Size(130, 40)
        Me.BottonCerca.TabIndex = 0
        Me.BottonCerca.Text = "Cerca"
        Me.BottonCerca.UseVisualStyleBackColor = True
        '
        'DateTimeFrom
        '
        Me.DateTimeFrom.Location = New System.Drawing.Point(15, 25)
        Me.DateTimeFrom.Name = "DateTimeFrom"
        Me.DateTimeFrom.Size = New System.Drawing.Size(200, 20)
        Me.DateTimeFrom.TabIndex = 1
        '
        'DateTimeTo
        '
        Me.DateTimeTo.Location = New System.Drawing.Point(221, 25)
        Me.DateTimeTo.Name = "DateTimeTo"
        Me.DateTimeTo.Size = New System.Drawing.Size(200, 20)
        Me.DateTimeTo.TabIndex = 2
        '
        'DGV
        '
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.Location = New System.Drawing.Point(12, 71)
        Me.DGV.Name = "DGV"
        Me.DGV.Size = New System.Drawing.Size(960, 367)
        Me.DGV.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Dal Periodo:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(221, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Al Periodo:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(424, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Macchina:"
        '
        'ComboBoxMacchina
        '
        Me.ComboBoxMacchina.FormattingEnabled = True
        Me.ComboBoxMacchina.Location = New System.Drawing.Point(427, 24)
        Me.ComboBoxMacchina.Name = "ComboBoxMacchina"
        Me.ComboBoxMacchina.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxMacchina.TabIndex = 7
        '
        'ComboBoxTrac
        '
        Me.ComboBoxTrac.FormattingEnabled = True
        Me.ComboBoxTrac.Location = New System.Drawing.Point(593, 24)
        Me.ComboBoxTrac.Name = "ComboBoxTrac"
        Me.ComboBoxTrac.Size = New System.Drawing.Size(129, 21)
        Me.ComboBoxTrac.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(590, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Tracciabilità:"
        '
        'FormRic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 450)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBoxTrac)
        Me.Controls.Add(Me.ComboBoxMacchina)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DGV)
        Me.Controls.Add(Me.DateTimeTo)
        Me.Controls.Add(Me.DateTimeFrom)
        Me.Controls.Add(Me.BottonCerca)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormRic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ricerca Dati"
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BottonCerca As Button
    Friend WithEvents DateTimeFrom As DateTimePicker
    Friend WithEvents DateTimeTo As DateTimePicker
    Friend WithEvents DGV As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBoxMacchina As ComboBox
    Friend WithEvents ComboBoxTrac As ComboBox
    Friend WithEvents Label4 As Label
End Class
