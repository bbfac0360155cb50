Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: the forms' private state, the message loop, the message boxes, the controllers
''' played through the OPC item files, and the two databases reached through the SQL Server stand-in.
''' </summary>
Module Harness

    Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    ''' <summary>Pumps the message loop until the condition holds or the seconds run out.</summary>
    Function WaitFor(condition As Func(Of Boolean), seconds As Double) As Boolean
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(50)
        Loop While DateTime.Now < deadline
        Return condition()
    End Function

    ''' <summary>Runs the action, answers the first message box it shows with the reply, and
    ''' returns that box's text (Nothing when none showed).</summary>
    Function Answer(action As Action, Optional reply As DialogResult = DialogResult.OK) As String
        Dim text As String = Nothing
        Dim timer = New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                    text = CStr(Field(box, "msgbox_text"))
                    timer.Stop()
                    box.DialogResult = reply
                Next
            End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return text
    End Function

    ' --- the controllers ---

    Function NewTags() As String
        Dim tags = Path.Combine(Path.GetTempPath(), "opc-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(tags)
        Environment.SetEnvironmentVariable("OPC_TAGS", tags)
        Return tags
    End Function

    ''' <summary>Writes an item's file whole, as a controller sets the item.</summary>
    Sub Play(tags As String, item As String, value As Object)
        Dim file = Path.Combine(tags, item), temporary = Path.Combine(tags, "." & item)
        IO.File.WriteAllText(temporary, CStr(value))
        If IO.File.Exists(file) Then IO.File.Replace(temporary, file, Nothing) Else IO.File.Move(temporary, file)
    End Sub

    Function Item(tags As String, name As String) As String
        Dim file = Path.Combine(tags, name)
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
    End Function

    ' --- the main window ---

    Function StartMain(tags As String) As ObjectificationCA_IL.Form1
        Environment.SetEnvironmentVariable("OPC_TAGS", tags)
        Dim main = New ObjectificationCA_IL.Form1()
        main.Show()
        Return main
    End Function

    ''' <summary>Ends the window's loops, which the program itself ends only with File > Chiudi.</summary>
    Sub StopMain(main As ObjectificationCA_IL.Form1)
        For Each name In {"ThrendOPCrw", "ThrendBitlife", "ThrendProcess", "ThrendAcqNAI"}
            Dim worker = TryCast(Field(main, name), Threading.Thread)
            If worker IsNot Nothing AndAlso worker.IsAlive Then worker.Abort()
        Next
        main.Dispose()
    End Sub

    ' --- the databases ---

    Function ConnectionString(database As String) As String
        Return Configuration.ConfigurationManager.ConnectionStrings("ObjectificationCA_IL.My.MySettings." & database & "ConnectionString").ConnectionString
    End Function

    ''' <summary>Runs a statement with @p0, @p1 ... and returns its rows.</summary>
    Function Query(database As String, sql As String, ParamArray values() As Object) As DataTable
        Using connection = New SqlConnection(ConnectionString(database)), command = New SqlCommand(sql, connection)
            For k = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & k, values(k))
            Next
            connection.Open()
            Dim table = New DataTable()
            Using reader = command.ExecuteReader()
                If reader.FieldCount > 0 Then table.Load(reader)
            End Using
            Return table
        End Using
    End Function

End Module
