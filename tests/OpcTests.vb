Imports System.Drawing
Imports ObjectificationCA_IL

''' <summary>The main window, the OPC connection and the loops that run on it.</summary>
Public Class OpcTests
    Implements IDisposable

    ''' <summary>
    ''' Tags is initialized before Main, and StartMain sets OPC_TAGS again, so the window's
    ''' connection uses this test's item files.
    ''' </summary>
    Private ReadOnly Tags As String = NewTags()
    Private ReadOnly Main As Form1 = StartMain(Tags)
    ''' <summary>
    ''' The label colors the program shows for connected or OK, and for disconnected or KO.
    ''' </summary>
    Private ReadOnly Green As Color = Color.FromArgb(128, 255, 128), Red As Color = Color.FromArgb(255, 128, 128)

    Public Sub Dispose() Implements IDisposable.Dispose
        StopMain(Main)
    End Sub

    Private ReadOnly Property Panels As GroupBox()
        Get
            Return {Main.GroupBoxCA1, Main.GroupBoxCA2, Main.GroupBoxIL1, Main.GroupBoxIL2}
        End Get
    End Property

    <Fact>
    Public Sub Start_OpensTheMainWindowConnected()
        ' Constructing and showing the window is enough to connect, with no menu action.
        Assert.Equal("Traceability Core Assy - Inner Leak", Main.Text)
        Assert.NotNull(Main.PictureBox1.Image)
        Assert.Equal("CONNESSO", Main.LabelCONN.Text)
        Assert.Equal(Green.ToArgb(), Main.LabelCONN.BackColor.ToArgb())
        Assert.All(Panels, Sub(panel) Assert.True(panel.Enabled))
    End Sub

    <Fact>
    Public Sub Connetti_WithoutTheServer_SaysSoAndStaysUsable()
        Main.DisconnettiToolStripMenuItem.PerformClick()
        ' Pointing OPC_TAGS at a directory that does not exist makes the next Connetti fail.
        Environment.SetEnvironmentVariable("OPC_TAGS", Path.Combine(Tags, "missing"))
        Assert.Equal("Connessione a OPCServer Fallita", Answer(Sub() Main.ConnettiToolStripMenuItem.PerformClick()))
        Assert.Equal("DISCONNESSO", Main.LabelCONN.Text)
        Assert.All(Panels, Sub(panel) Assert.False(panel.Enabled))
        ' Disconnetti while already disconnected must show no message box.
        Assert.Null(Answer(Sub() Main.DisconnettiToolStripMenuItem.PerformClick()))

        Environment.SetEnvironmentVariable("OPC_TAGS", Tags)
        ' With the variable restored, the test requires Connetti to succeed again.
        Main.ConnettiToolStripMenuItem.PerformClick()
        Assert.Equal("CONNESSO", Main.LabelCONN.Text)
    End Sub

    <Fact>
    Public Sub Disconnetti_StopsTheLoopsAndDisablesThePanels()
        Main.DisconnettiToolStripMenuItem.PerformClick()
        Assert.Equal("DISCONNESSO", Main.LabelCONN.Text)
        Assert.Equal(Red.ToArgb(), Main.LabelCONN.BackColor.ToArgb())
        Assert.All(Panels, Sub(panel) Assert.False(panel.Enabled))
        ' The acquisition thread is not one of the OPC loops and is left out of this check.
        Assert.True(WaitFor(Function() {"ThrendOPCrw", "ThrendBitlife", "ThrendProcess"}.All(Function(name) Not CType(Field(Main, name), Threading.Thread).IsAlive), 3))
        Dim written = Item(Tags, "RS1_CORE_ASSY_OBJ_TO_PLC_BITLIFE")
        Threading.Thread.Sleep(1200)
        ' The outgoing bitlife item must stay the same for 1.2 s, so no loop is still writing
        ' after the disconnect.
        Assert.Equal(written, Item(Tags, "RS1_CORE_ASSY_OBJ_TO_PLC_BITLIFE"))

        ' A second Disconnetti is harmless, and a later Connetti must bring the read/write loop
        ' back.
        Main.DisconnettiToolStripMenuItem.PerformClick()
        Assert.Equal("DISCONNESSO", Main.LabelCONN.Text)
        Main.ConnettiToolStripMenuItem.PerformClick()
        Assert.Equal("CONNESSO", Main.LabelCONN.Text)
        Assert.True(CType(Field(Main, "ThrendOPCrw"), Threading.Thread).IsAlive)
    End Sub

    <Fact>
    Public Sub Connetti_Again_LeavesNoEarlierLoopRunning()
        ' The thread objects are captured before reconnecting, because afterwards the fields hold
        ' new ones.
        Dim earlier = {"ThrendOPCrw", "ThrendBitlife", "ThrendProcess"}.Select(Function(name) CType(Field(Main, name), Threading.Thread)).ToList()
        Main.ConnettiToolStripMenuItem.PerformClick()
        Assert.Equal("CONNESSO", Main.LabelCONN.Text)
        ' Connetti while connected must end each earlier loop thread rather than leave it running
        ' beside the new one.
        Assert.True(WaitFor(Function() earlier.All(Function(worker) Not worker.IsAlive), 3))
    End Sub

    <Fact>
    Public Sub AFailedWrite_IsShownWhileTheOtherLoopsGoOn()
        ' Finds the open message box by its form type name, searching afresh on each call.
        Dim box = Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
        ' Removing the item directory makes the next OPC write fail.
        Directory.Delete(Tags, True)
        Try
            Assert.True(WaitFor(Function() box() IsNot Nothing, 3))
            Assert.StartsWith("OPC Write: ", CStr(Field(box(), "msgbox_text")))
            ' Sampled while the write-error box is up: the bitlife loop must still toggle its
            ' field within 2 s.
            Dim bit = CBool(Field(Main, "RS1_CA_TO_PLC_BITLIFE"))
            Assert.True(WaitFor(Function() CBool(Field(Main, "RS1_CA_TO_PLC_BITLIFE")) <> bit, 2))
        Finally
            ' The directory comes back first. The box is then closed through Invoke, which runs
            ' the close on whichever thread owns the box's window.
            Directory.CreateDirectory(Tags)
            Dim shown = box()
            shown?.Invoke(Sub() shown.DialogResult = DialogResult.OK)
        End Try
        ' With writes working again, no further error box may be left open.
        Assert.True(WaitFor(Function() box() Is Nothing, 3))
    End Sub

    <Fact>
    Public Sub ReadWriteCycle_CarriesTheItemsBothWays()
        ' The trailing line feed must be trimmed, because the field is expected to hold QR-RW-1.
        Play(Tags, "RS1_CORE_ASSY_OBJ_FROM_PLC_QR_CODE", "QR-RW-1" & vbLf)
        ' The item arrives as text and must be read into a numeric field as 77.
        Play(Tags, "RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_SPEC_VALUE", "77")
        Assert.True(WaitFor(Function() CStr(Field(Main, "RS1_CA_FRM_PLC_QR_CODE")) = "QR-RW-1" AndAlso CInt(Field(Main, "RS2_IL_FRM_PLC_WIDTH_SPEC_VALUE")) = 77, 3))
        ' The write comes 100 ms after the read, so the eight written items are waited for too.
        Dim written = From line In {"RS1_CORE_ASSY", "RS2_CORE_ASSY", "RS1_INNER_LEAK", "RS2_INNER_LEAK"} From name In {"_OBJ_TO_PLC_BITLIFE", "_OBJ_TO_PLC_DATA_RECEIVED"} Select Item(Tags, line & name)
        ' The query above is deferred, so each call of the condition re-reads the eight files, and
        ' they must all hold True or False.
        Assert.True(WaitFor(Function() written.All(Function(value) value = "True" OrElse value = "False"), 3))
    End Sub

    <Fact>
    Public Sub Bitlife_FlipsItsOwnBitsAndJudgesTheControllers()
        Dim seen = New HashSet(Of String), flip = False
        ' Line 1 core assembly keeps its bit changing; the other lines' bits stand still.
        Dim judged = WaitFor(Function()
                                 flip = Not flip
                                 Play(Tags, "RS1_CORE_ASSY_OBJ_FROM_PLC_BITLIFE", flip)
                                 seen.Add(Item(Tags, "RS2_INNER_LEAK_OBJ_TO_PLC_BITLIFE"))
                                 Threading.Thread.Sleep(250)
                                 ' Success needs two stalled lines judged KO and the program's own
                                 ' bit seen with two distinct values.
                                 Return Main.LabelCMCA2.Text = "KO" AndAlso Main.LabelCMIL1.Text = "KO" AndAlso seen.Count >= 2
                             End Function, 10)
        Assert.True(judged)
        Assert.Equal("OK", Main.LabelCMCA1.Text)
        Assert.Equal(Green.ToArgb(), Main.LabelCMCA1.BackColor.ToArgb())
        Assert.Equal(Red.ToArgb(), Main.LabelCMCA2.BackColor.ToArgb())
        ' Each sampled value must be True or False, so a missing file, which adds Nothing, fails
        ' the check.
        Assert.Superset(New HashSet(Of String) From {"True", "False"}, seen)

        ' Once it stands still for ten samples (5 s), line 1 is judged KO too.
        Threading.Thread.Sleep(3000)
        ' After 3 s without flips the line is still OK, since ten half-second samples take 5 s.
        Assert.Equal("OK", Main.LabelCMCA1.Text)
        Assert.True(WaitFor(Function() Main.LabelCMCA1.Text = "KO", 5))
    End Sub

End Class

''' <summary>File > Chiudi, on a window of its own: Application.Exit ends the message loop of
''' the thread it runs on.</summary>
Public Class ChiudiTests

    <Fact>
    Public Sub Chiudi_AsksAndYesEndsTheProgram()
        ' Assertion failures on the worker thread are carried back and rethrown on the test
        ' thread, where xUnit sees them.
        Dim failure As Exception = Nothing
        ' The separate thread gives Application.Exit its own message loop to end, leaving the test
        ' thread's loop for later tests.
        Dim worker = New Threading.Thread(
            Sub()
                Dim main = StartMain(NewTags())
                Try
                    ' Answering No must keep the window: Close afterwards is refused, the window
                    ' stays visible and the read/write loop flag stays set.
                    Assert.Equal("Sei Sicuro Di Volere Chiudere L'Applicazione?", Answer(Sub() main.ChiudiToolStripMenuItem.PerformClick(), DialogResult.No))
                    main.Close()
                    Assert.True(main.Visible AndAlso Not main.IsDisposed)
                    Assert.True(CBool(Field(main, "ThLoopOPCrw")))

                    ' Yes must dispose the window, clear the four loop flags and let the three OPC
                    ' threads end.
                    Answer(Sub() main.ChiudiToolStripMenuItem.PerformClick(), DialogResult.Yes)
                    Assert.True(WaitFor(Function() main.IsDisposed, 3))
                    Assert.All({"ThLoopOPCrw", "ThLoopBitLife", "ThLoopProcess", "ThLoopAcqNAI"}, Sub(name) Assert.False(CBool(Field(main, name))))
                    Assert.True(WaitFor(Function() {"ThrendOPCrw", "ThrendBitlife", "ThrendProcess"}.All(Function(name) Not CType(Field(main, name), Threading.Thread).IsAlive), 3))
                Catch ex As Exception
                    failure = ex
                Finally
                    ' StopMain runs even after a failure, so no worker thread outlives the test.
                    StopMain(main)
                End Try
            End Sub)
        worker.Start()
        ' Join waits for the whole sequence before any failure is examined.
        worker.Join()
        ' Mono leaves Exit's quit message on this thread too: pumped here, it ends no later test's dialog.
        Application.DoEvents()
        ' The caught exception is kept as the inner exception.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

End Class
