Imports System.Drawing
Imports ObjectificationCA_IL

''' <summary>Server NAI (AcqNAI): the stations' rows of ELIORW workings copied into EVANET.</summary>
Public Class NaiTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run in declaration order, so OPC_TAGS points at this test's directory
    ''' before Form1 is constructed.
    ''' </summary>
    Private ReadOnly Tags As String = NewTags()
    ''' <summary>
    ''' The window is only constructed here. Each test calls Show itself, so a test can swap a
    ''' connection before Load starts the acquisition.
    ''' </summary>
    Private ReadOnly Main As New Form1()
    ''' <summary>
    ''' A six-digit suffix on each QR code marks this test's rows, so the cleanup LIKE pattern
    ''' removes only them.
    ''' </summary>
    Private ReadOnly Run As String = CStr(New Random().Next(100000, 999999))
    ''' <summary>
    ''' A fixed timestamp lets the copied Date_Time be compared exactly.
    ''' </summary>
    Private ReadOnly Moment As New DateTime(2026, 3, 4, 5, 6, 7)

    Public Sub Dispose() Implements IDisposable.Dispose
        StopMain(Main)
        Query("ELIORW", "DELETE FROM workings WHERE qr_code LIKE @p0", "%" & Run)
        Query("EVANET", "DELETE FROM SLS_OBJECTIFICATION WHERE QR_Code LIKE @p0", "%" & Run)
    End Sub

    Private Sub Work(station As String)
        ' Each row is inserted with acquired_valderia 0, which the copy is expected to turn into
        ' 1. The QR code is NAI-, then the station, then the run suffix.
        Query("ELIORW", "INSERT INTO workings (qr_code, station, model_code, date_time, pallet, scrap_code, value_1, value_2, value_3, value_4, value_5, acquired_valderia) " &
              "VALUES (@p0, @p1, 12, @p2, 'P7', '3,4', 'v1', 'v2', 'v3', 'v4', 'v5', 0)", "NAI-" & station & "-" & Run, station, Moment)
    End Sub

    Private Function Copied(station As String) As DataRow()
        Return Query("EVANET", "SELECT * FROM SLS_OBJECTIFICATION WHERE QR_Code = @p0", "NAI-" & station & "-" & Run).Select()
    End Function

    <Fact>
    Public Sub NewWorkings_AreCopiedWithTheStationNamesMapped()
        ' The station names in ELIORW and the ID_Machine each copy must carry; LASER9 maps to
        ' itself.
        Dim machines = New Dictionary(Of String, String) From {
            {"CORE1", "RS1COREASSY"}, {"CORE2", "RS2COREASSY"},
            {"HELIUM1", "RS1BANCOELIO1"}, {"HELIUM2", "RS1BANCOELIO2"}, {"HELIUM3", "RS1BANCOELIO3"},
            {"HELIUM4", "RS2BANCOELIO1"}, {"HELIUM5", "RS2BANCOELIO2"}, {"HELIUM6", "RS2BANCOELIO3"},
            {"RW-HELIUM", "RS12REWORKELIO"}, {"RW-INNER", "RS12REWORKINNERLEAK"},
            {"INNER1", "RS1INNERLEAK"}, {"INNER2", "RS2INNERLEAK"}, {"LASER9", "LASER9"}}
        For Each station In machines.Keys
            Work(station)
        Next
        Main.Show() ' its Load starts the acquisition

        ' Allows up to 20 s for each station to have exactly one copy. A duplicate copy keeps the
        ' condition false, so the test fails.
        Assert.True(WaitFor(Function() machines.Keys.All(Function(station) Copied(station).Length = 1), 20))
        For Each station In machines.Keys
            Dim row = Copied(station).Single()
            Assert.Equal(machines(station), row("ID_Machine"))
            ' The other columns pass through unchanged, and Transferred starts at 0.
            Assert.Equal({12, Moment, "P7", "3,4", "v1", "v2", "v3", "v4", "v5", 0},
                         {row("Cod_Mod"), row("Date_Time"), row("Pallet"), row("Scrap_Code"), row("Value_1"), row("Value_2"), row("Value_3"), row("Value_4"), row("Value_5"), row("Transferred")})
        Next
        Assert.All(Query("ELIORW", "SELECT acquired_valderia FROM workings WHERE qr_code LIKE @p0", "%" & Run).Select(), Sub(row) Assert.Equal(1, row(0)))
        ' After a cycle that copied rows, the label shows a date on green.
        Assert.True(WaitFor(Function() IsDate(Main.LabelDTUPD.Text), 3))
        Assert.Equal(Color.FromArgb(128, 255, 128).ToArgb(), Main.LabelDTUPD.BackColor.ToArgb())

        ' Nothing new: the label waits; a row added later is copied once on a later cycle.
        Assert.True(WaitFor(Function() Main.LabelDTUPD.Text = "Attesa Nuovi Dati", 12))
        ' Yellow while there is nothing to copy.
        Assert.Equal(Color.Yellow.ToArgb(), Main.LabelDTUPD.BackColor.ToArgb())
        ' A station absent from the mapping, added only after the first cycle has finished.
        Work("CORE2-LATE")
        Assert.True(WaitFor(Function() Copied("CORE2-LATE").Length = 1, 12))
        Assert.True(WaitFor(Function() Main.LabelDTUPD.Text = "Attesa Nuovi Dati", 12))
        ' Waiting for the idle label again lets a further cycle pass, and the late row must still
        ' have only one copy.
        Assert.Single(Copied("CORE2-LATE"))
    End Sub

    <Fact>
    Public Sub Disabilita_StopsTheAcquisitionAndAbilitaRestartsIt()
        Main.Show()
        ' Acquisition starts on Load, so at first only Disabilita is offered.
        Assert.False(Main.AbilitaAcquisizioneToolStripMenuItem.Enabled)
        Main.DisabilitaAcquisizioneToolStripMenuItem.PerformClick()
        Assert.Equal("Acquisizione OFF", Main.LabelDTUPD.Text)
        Assert.False(Main.DisabilitaAcquisizioneToolStripMenuItem.Enabled)
        Assert.True(Main.AbilitaAcquisizioneToolStripMenuItem.Enabled)
        ' The worker may be sleeping between cycles, hence up to 15 s for it to end.
        Assert.True(WaitFor(Function() Not CType(Field(Main, "ThrendAcqNAI"), Threading.Thread).IsAlive, 15))
        Work("CORE1")
        Threading.Thread.Sleep(500)
        ' After half a second with acquisition off, the new row must still be uncopied.
        Assert.Empty(Copied("CORE1"))

        Main.AbilitaAcquisizioneToolStripMenuItem.PerformClick()
        Assert.False(Main.AbilitaAcquisizioneToolStripMenuItem.Enabled)
        Assert.True(Main.DisabilitaAcquisizioneToolStripMenuItem.Enabled)
        ' Re-enabling starts a worker that copies the waiting row within 5 s.
        Assert.True(WaitFor(Function() Copied("CORE1").Length = 1, 5))

        ' Off and on again within the worker's sleep: the earlier worker ends, the new one goes on.
        Dim earlier = CType(Field(Main, "ThrendAcqNAI"), Threading.Thread)
        Main.DisabilitaAcquisizioneToolStripMenuItem.PerformClick()
        Main.AbilitaAcquisizioneToolStripMenuItem.PerformClick()
        Assert.True(WaitFor(Function() Not earlier.IsAlive, 15))
        ' The field now holds the new worker, which must still be running after the earlier one
        ' has ended.
        Assert.True(CType(Field(Main, "ThrendAcqNAI"), Threading.Thread).IsAlive)
    End Sub

    <Fact>
    Public Sub Acquisition_WithTheDatabaseUnreachable_SaysErrConnessione()
        ' Set before Show, so the acquisition begins with a connection to a closed local port.
        SetField(Main, "ConnEliorw", New SqlConnection("Data Source=127.0.0.1,1;Initial Catalog=ELIORW;User ID=postgres;Password=postgres;Encrypt=False;Connect Timeout=3"))
        Main.Show()
        Assert.True(WaitFor(Function() Main.LabelDTUPD.Text = "Err. Connessione", 10))
        ' A connection failure turns the label red.
        Assert.Equal(Color.FromArgb(255, 128, 128).ToArgb(), Main.LabelDTUPD.BackColor.ToArgb())
    End Sub

End Class
