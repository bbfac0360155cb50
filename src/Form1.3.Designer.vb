Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelIDWIL2 As Label
    Friend WithEvents LabelLDWIL2 As Label
    Friend WithEvents LabelIPNIL2 As Label
    Friend WithEvents LabelLPNIL2 As Label
    Friend WithEvents LabelISCIL2 As Label
    Friend WithEvents LabelLSCIL2 As Label
    Friend WithEvents LabelIDHIL2 As Label
    Friend WithEvents LabelLDHIL2 As Label
    Friend WithEvents LabelIQRIL2 As Label
    Friend WithEvents LabelLQRIL2 As Label
    Friend WithEvents LabelIDTIL2 As Label
    Friend WithEvents LabelLDTIL2 As Label
    Friend WithEvents LabelCMIL2 As Label
    Friend WithEvents LabelComIL2 As Label
    Friend WithEvents ServerNAIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AbilitaAcquisizioneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DisabilitaAcquisizioneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RicercaDatiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LabelHaderCA2 As Label
    Friend WithEvents LabelHaderIL1 As Label
    Friend WithEvents LabelHaderIL2 As Label
    Friend WithEvents SettingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GestioneModelliToolStripMenuItem As ToolStripMenuItem
End Class
