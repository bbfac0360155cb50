' Holds the main form's OPC item arrays, two SQL connections and a lock object, starts the NAI
' thread and the OPC connection on load, and handles shutdown. form1_Closing cancels every close
' request, so the Chiudi menu item is the exit path: it clears the four ThLoop flags, detaches
' that handler, then exits. The other menu items open forms modally.
Imports OPCAutomation
Imports System.Configuration
Imports System.Data.SqlClient
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Const itemCount As Integer = 119
    Private WithEvents opc_Server As OPCServer
    Private WithEvents opc_Group As OPCGroup
    ''' <summary>
    ''' VB array bounds are upper indices, so these hold 120 elements (0 to 119), while the
    ''' CreateInstance arrays below hold 119.
    ''' </summary>
    Dim clientHandles(itemCount) As Integer
    Dim opc_items(itemCount) As OPCItem
    Dim AppSettings = ConfigurationManager.AppSettings

    ''' <summary>
    ''' Missing connection string names make this throw while the form is constructed.
    ''' </summary>
    Dim ConnEvanet As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("ObjectificationCA_IL.My.MySettings.EVANETConnectionString").ConnectionString)
    Dim ConnEliorw As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("ObjectificationCA_IL.My.MySettings.ELIORWConnectionString").ConnectionString)

    Dim objlockdt As New Object
    '
    Dim ServerHandles As Array = Array.CreateInstance(GetType(Int32), itemCount)
    Dim Values As Array = Array.CreateInstance(GetType(Object), itemCount)
    Dim Errors As Array = Array.CreateInstance(GetType(Int32), itemCount)
    Dim Qual As Array = Array.CreateInstance(GetType(Object), itemCount)
    Dim TimeValue As Array = Array.CreateInstance(GetType(Object), itemCount)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Lets code on other threads touch controls without marshalling.
        Control.CheckForIllegalCrossThreadCalls = False

        Call NAIStartThread()

        Call OPC_Connect()

    End Sub

    Private Sub ChiudiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChiudiToolStripMenuItem.Click

        Dim MsgBoxResult = MsgBox("Sei Sicuro Di Volere Chiudere L'Applicazione?", MsgBoxStyle.YesNoCancel, "Chiusura Applicazione")

        ' Only Yes proceeds; No and Cancel leave the application running.
        If MsgBoxResult = MsgBoxResult.Yes = True Then

            ' Cleared before exiting so loops that test these flags can end.
            ThLoopProcess = False
            ThLoopBitLife = False
            ThLoopOPCrw = False
            ThLoopAcqNAI = False

            ' Mono raises Closing on Application.Exit as well, so the confirmed exit stops refusing it.
            RemoveHandler MyBase.Closing, AddressOf form1_Closing
            Application.Exit()

        End If

    End Sub

    Private Sub form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Refuses every close, including the window's close button.
        e.Cancel = True
    End Sub

    Private Sub RicercaDatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RicercaDatiToolStripMenuItem.Click
        FormRic.ShowDialog()
    End Sub

    Private Sub GestioneModelliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestioneModelliToolStripMenuItem.Click
        FormGestModel.ShowDialog()
    End Sub

End Class
