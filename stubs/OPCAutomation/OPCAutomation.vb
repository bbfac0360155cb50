' Stand-in for the OPC Automation server ("OPCServer.WinCC") and the line controllers behind it:
' a device that is not rebuilt here. Each item is a file in the folder named by the environment
' variable OPC_TAGS, named by the item ID and holding the item's value as text, so anyone can
' play a controller by writing those files. Only the members that the program calls are here.

Public Enum OPCServerState
    OPCRunning = 1
    OPCDisconnected = 6
End Enum

Public Enum OPCDataSource
    OPCDevice = 2
End Enum

Public Class OPCServer
    Private ReadOnly Groups As New OPCGroups(Me)
    Private State As OPCServerState = OPCServerState.OPCDisconnected
    Friend Folder As String
    Friend ReadOnly ItemIDs As New Dictionary(Of Integer, String)

    ''' <summary>Connects to the item folder; throws when OPC_TAGS names no folder.</summary>
    Public Sub Connect(ProgID As String)
        Dim tags = Environment.GetEnvironmentVariable("OPC_TAGS")
        If String.IsNullOrEmpty(tags) OrElse Not Directory.Exists(tags) Then
            Throw New InvalidOperationException("OPC server " & ProgID & " unreachable: item folder '" & tags & "' not found")
        End If
        Folder = tags
        State = OPCServerState.OPCRunning
    End Sub

    Public Sub Disconnect()
        State = OPCServerState.OPCDisconnected
    End Sub

    Public ReadOnly Property ServerState As OPCServerState
        Get
            Return State
        End Get
    End Property

    Public ReadOnly Property OPCGroups As OPCGroups
        Get
            Return Groups
        End Get
    End Property

    Friend Function ItemFile(ServerHandle As Integer) As String
        Return Path.Combine(Folder, ItemIDs(ServerHandle))
    End Function
End Class

Public Class OPCGroups
    Private ReadOnly Server As OPCServer
    Private ReadOnly Groups As New List(Of OPCGroup)

    Friend Sub New(Server As OPCServer)
        Me.Server = Server
    End Sub

    Public Function Add(Name As String) As OPCGroup
        Dim group = New OPCGroup(Server)
        Groups.Add(group)
        Return group
    End Function

    Public Sub RemoveAll()
        Groups.Clear()
    End Sub
End Class

Public Class OPCGroup
    Private ReadOnly Server As OPCServer
    Private ReadOnly Items As OPCItems
    Public Property IsActive As Boolean

    Friend Sub New(Server As OPCServer)
        Me.Server = Server
        Items = New OPCItems(Server)
    End Sub

    Public ReadOnly Property OPCItems As OPCItems
        Get
            Return Items
        End Get
    End Property

    ''' <summary>Values(k), k = 1 to NumItems, gets the text of the file of item ServerHandles(k),
    ''' without its line end; Nothing when the file is missing or empty.</summary>
    Public Sub SyncRead(Source As OPCDataSource, NumItems As Integer, ByRef ServerHandles As Array, ByRef Values As Array,
                        ByRef Errors As Array, ByRef Qualities As Array, ByRef TimeStamps As Array)
        For k = 1 To NumItems
            Dim file = Server.ItemFile(ServerHandles(k))
            Dim text As String = If(IO.File.Exists(file), IO.File.ReadAllText(file).TrimEnd(ChrW(13), ChrW(10)), "")
            Values(k) = If(text = "", Nothing, text)
            Errors(k) = 0
        Next
    End Sub

    ''' <summary>Writes Values(k), k = 1 to NumItems, as text into the file of item ServerHandles(k).</summary>
    Public Sub SyncWrite(NumItems As Integer, ByRef ServerHandles As Array, ByRef Values As Array, ByRef Errors As Array)
        For k = 1 To NumItems
            IO.File.WriteAllText(Server.ItemFile(ServerHandles(k)), CStr(Values(k)))
            Errors(k) = 0
        Next
    End Sub
End Class

Public Class OPCItems
    Private ReadOnly Server As OPCServer

    Friend Sub New(Server As OPCServer)
        Me.Server = Server
    End Sub

    Public Function AddItem(ItemID As String, ClientHandle As Integer) As OPCItem
        Dim handle = Server.ItemIDs.Count + 1
        Server.ItemIDs(handle) = ItemID
        Return New OPCItem(handle)
    End Function
End Class

Public Class OPCItem
    Public ReadOnly Property ServerHandle As Integer

    Friend Sub New(ServerHandle As Integer)
        Me.ServerHandle = ServerHandle
    End Sub
End Class
