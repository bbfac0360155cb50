<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGestModel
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

    'NOTA: la procedura che segue è richiesta per la Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGestModel))
        Me.DataGridViewMod = New System.Windows.Forms.DataGridView()
        Me.ButtonModIns = New System.Windows.Forms.Button()
        Me.LabelModID = New System.Windows.Forms.Label()
        Me.TextBoxModID = New System.Windows.Forms.TextBox()
        Me.TextBoxModPN = New System.Windows.Forms.TextBox()
        Me.TextBoxModNM = New System.Windows.Forms.TextBox()
        Me.LabelModPN = New System.Windows.Forms.Label()
        Me.LabelModNM = New System.Windows.Forms.Label()
        Me.ButtonModDel = New System.Windows.Forms.Button()
        CType(Me.DataGridViewMod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewMod
        '
        Me.DataGridViewMod.AllowUserToAddRows = False
        Me.DataGridViewMod.AllowUserToDeleteRows = False
        Me.DataGridViewMod.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewMod.Location = New System.Drawing.Point(12, 119)
        Me.DataGridViewMod.Name = "DataGridViewMod"
        Me.DataGridViewMod.ReadOnly = True
        Me.DataGridViewMod.ShowEditingIcon = False
        Me.DataGridViewMod.Size = New System.Drawing.Size(426, 319)
        Me.DataGridViewMod.TabIndex = 0
        '
        'ButtonModIns
        '
        Me.ButtonModIns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonModIns.Location = New System.Drawing.Point(338, 17)
        Me.ButtonModIns.Name = "ButtonModIns"
        Me.ButtonModIns.Size = New System.Drawing.Size(100, 40)
        Me.ButtonModIns.TabIndex = 1
        Me.ButtonModIns.Text = "INSERISCI"
        Me.ButtonModIns.UseVisualStyleBackColor = True
        '
        'LabelModID
        '
        Me.LabelModID.AutoSize = True
        Me.LabelModID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelModID.Location = New System.Drawing.Point(36, 26)
        Me.LabelModID.Name = "LabelModID"
        Me.LabelModID.Size = New System.Drawing.Size(33, 20)
        Me.LabelModID.TabIndex = 2
        Me.LabelModID.Text = "ID:"
        '
        'TextBoxModID
        '
        Me.TextBoxModID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxModID.Location = New System.Drawing.Point(75, 23)
        Me.TextBoxModID.MaxLength = 4
        Me.TextBoxModID.Name = "TextBoxModID"
        Me.TextBoxModID.Size = New System.Drawing.Size(60, 26)
        Me.TextBoxModID.TabIndex = 3
        '
        'TextBoxModPN
        '
        Me.TextBoxModPN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxModPN.Location = New System.Drawing.Point(75, 55)
        Me.TextBoxModPN.MaxLength = 13
        Me.TextBoxModPN.Name = "TextBoxModPN"
        Me.TextBoxModPN.Size = New System.Drawing.Size(200, 26)
        Me.TextBoxModPN.TabIndex = 4
        '
        'TextBoxModNM
        '
        Me.TextBoxModNM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxModNM.Location = New System.Drawing.Point(75, 87)
        Me.TextBoxModNM.MaxLength = 20
        Me.TextBoxModNM.Name = "TextBoxModNM"
        Me.TextBoxModNM.Size = New System.Drawing.Size(200, 26)
        Me.TextBoxModNM.TabIndex = 5
        '
        'LabelModPN
        '
        Me.LabelModPN.AutoSize = True
        Me.LabelModPN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelModPN.Location = New System.Drawing.Point(27, 58)
        Me.LabelModPN.Name = "LabelModPN"
        Me.LabelModPN.Size = New System.Drawing.Size(42, 20)
        Me.LabelModPN.TabIndex = 6
        Me.LabelModPN.Text = "P/N:"
        '
        'LabelModNM
        '
        Me.LabelModNM.AutoSize = True
        Me.LabelModNM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LabelModNM.Location = New System.Drawing.Point(9, 90)
        Me.LabelModNM.Name = "LabelModNM"
        Me.LabelModNM.Size = New System.Drawing.Size(60, 20)
        Me.LabelModNM.TabIndex = 7
        Me.LabelModNM.Text = "Name:"
        '
        'ButtonModDel
        '
        Me.ButtonModDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonModDel.Location = New System.Drawing.Point(338, 72)
        Me.ButtonModDel.Name = "ButtonModDel"
        Me.ButtonModDel.Size = New System.Drawing.Size(100, 40)
        Me.ButtonModDel.TabIndex = 8
        Me.ButtonModDel.Text = "ELIMINA MODELLO"
        Me.ButtonModDel.UseVisualStyleBackColor = True
        '
        'FormGestModel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 452)
        Me.Controls.Add(Me.ButtonModDel)
        Me.Controls.Add(Me.LabelModNM)
        Me.Controls.Add(Me.LabelModPN)
        Me.Controls.Add(Me.TextBoxModNM)
        Me.Controls.Add(Me.TextBoxModPN)
        Me.Controls.Add(Me.TextBoxModID)
        Me.Controls.Add(Me.LabelModID)
        Me.Controls.Add(Me.ButtonModIns)
        Me.Controls.Add(Me.DataGridViewMod)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGestModel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione Modelli"
        CType(Me.DataGridViewMod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridViewMod As DataGridView
    Friend WithEvents ButtonModIns As Button
    Friend WithEvents LabelModID As Label
    Friend WithEvents TextBoxModID As TextBox
    Friend WithEvents TextBoxModPN As TextBox
    Friend WithEvents TextBoxModNM As TextBox
    Friend WithEvents LabelModPN As Label
    Friend WithEvents LabelModNM As Label
    Friend WithEvents ButtonModDel As Button
End Class
