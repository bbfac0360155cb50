Imports ObjectificationCA_IL

''' <summary>Ricerca Dati (FormRic): SLS_OBJECTIFICATION searched by days, machine and traceability.</summary>
Public Class SearchTests
    Implements IDisposable

    ''' <summary>
    ''' One search form per test instance; the constructor shows it and Dispose closes it, so every
    ''' test starts with the same stored rows and date range.
    ''' </summary>
    Private ReadOnly Search As FormRic
    ''' <summary>
    ''' Every stored row is placed relative to this day, so the expected results below follow from
    ''' the picked range alone.
    ''' </summary>
    Private ReadOnly Day As New DateTime(2001, 5, 10)

    ''' <summary>
    ''' The constructor seeds one model and two scrap-code rows sharing Id '5' but different
    ''' machines, then twelve objectification rows. Q9001 is one second before Day and Q9002 is two
    ''' days after it. Those two, plus Q4003 with code "5,6", are the rows the searches are expected
    ''' to leave out.
    ''' </summary>
    Public Sub New()
        ' Cleaning first removes rows left behind by an earlier run that stopped before Dispose,
        ' so counts are not doubled.
        Cleanup()
        Query("EVANET", "INSERT INTO SLS_MODEL (Id, Part_Number, Name) VALUES (77, 'PN-77', 'Coil 77')")
        Query("EVANET", "INSERT INTO SLS_OBJECTIFICATION_SCRAP_CODE (Id, ID_Machine, Description) VALUES ('5', 'RS1INNERLEAK', 'Perdita'), ('5', 'RS2INNERLEAK', 'Altro')")
        ' Machine, QR code, scrap code and time of each stored row.
        Dim rows = {
            ("RS1COREASSY", "Q1001", "", Day), ("RS1COREASSY", "QR1002", "", Day.AddDays(1).AddSeconds(86399)),
            ("RS2COREASSY", "Q2001", "", Day.AddHours(8)), ("RS1BANCOELIO2", "Q3001", "", Day.AddHours(9)),
            ("RS2BANCOELIO1", "Q", "", Day.AddHours(10)), ("RS1INNERLEAK", "Q4001", "5", Day.AddHours(11)),
            ("RS2INNERLEAK", "QF4002", "5", Day.AddHours(12)), ("RS12REWORKINNERLEAK", "Q5001", "5", Day.AddHours(13)),
            ("RS12REWORKELIO", "Q5002", "", Day.AddHours(14)), ("RS1INNERLEAK", "Q4003", "5,6", Day.AddHours(15)),
            ("RS1COREASSY", "Q9001", "", Day.AddSeconds(-1)), ("RS1COREASSY", "Q9002", "", Day.AddDays(2))}
        For Each row In rows
            ' The parameters are bound in the order @p0, @p1, @p2, @p3, which is not the tuple's
            ' order. So Item2 (the QR code) goes to @p0 and Item1 (the machine) to @p1.
            Query("EVANET", "INSERT INTO SLS_OBJECTIFICATION (QR_Code, ID_Machine, Cod_Mod, Date_Time, Pallet, Scrap_Code, Value_1, Value_2, Value_3, Value_4, Value_5, Transferred) " &
                  "VALUES (@p0, @p1, 77, @p2, 'P1', @p3, 'v1', 'v2', 'v3', 'v4', 'v5', 0)", row.Item2, row.Item1, row.Item4, row.Item3)
        Next
        Search = New FormRic()
        Search.Show()
        ' The pickers carry 12:00, yet the first test expects Q1001 at Day 00:00:00 and QR1002 at
        ' 23:59:59 of the next day. The search is therefore expected to cover the whole days, not
        ' the exact times.
        Search.DateTimeTo.Value = Day.AddDays(1).AddHours(12)
        Search.DateTimeFrom.Value = Day.AddHours(12)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Search.Dispose()
        Cleanup()
    End Sub

    ''' <summary>
    ''' All seeded rows fall in 2001, so deleting everything before 2002 removes every one of them.
    ''' </summary>
    Private Sub Cleanup()
        Query("EVANET", "DELETE FROM SLS_OBJECTIFICATION WHERE Date_Time < @p0", New DateTime(2002, 1, 1))
        Query("EVANET", "DELETE FROM SLS_MODEL WHERE Id = 77")
        Query("EVANET", "DELETE FROM SLS_OBJECTIFICATION_SCRAP_CODE WHERE Id = '5'")
    End Sub

    ''' <summary>
    ''' Drives the form like a user: set the machine and traceability texts, click Cerca, and read
    ''' back the table bound to the grid.
    ''' </summary>
    Private Function Found(machine As String, Optional traceability As String = "TUTTO") As DataTable
        Search.ComboBoxMacchina.Text = machine
        Search.ComboBoxTrac.Text = traceability
        Search.BottonCerca.PerformClick()
        Return CType(Search.DGV.DataSource, DataTable)
    End Function

    ''' <summary>
    ''' Returns one column's values as strings, in the table's row order.
    ''' </summary>
    Private Shared Function Column(table As DataTable, name As String) As String()
        Return table.Select().Select(Function(row) CStr(row(name))).ToArray()
    End Function

    <Fact>
    Public Sub Cerca_FindsTheRowsOfTheWholeDaysPicked()
        Dim table = Found("TUTTE LE MACCHINE")
        Assert.Equal({"Q1001", "QR1002", "Q2001", "Q3001", "Q", "Q4001", "QF4002", "Q5001", "Q5002"}, Column(table, "QR Code"))
        Assert.All(Column(table, "Nome"), Sub(name) Assert.Equal("Coil 77", name))
        ' Both scrap-code rows have Id '5'. RS1INNERLEAK must get "Perdita" and RS2INNERLEAK
        ' "Altro", so the description has to depend on the machine as well as the code.
        Assert.Equal({"Perdita", "Altro"}, table.Select("[Cod. Scarto] = '5' AND Macchina LIKE '*INNERLEAK' AND Macchina NOT LIKE 'RS12*'").Select(Function(row) CStr(row("Descrizione"))))
        ' 13 columns for all machines is the same layout as GRUPPO REWORK in
        ' Columns_AreLaidOutByMachineKind.
        Assert.Equal(13, table.Columns.Count)
    End Sub

    <Fact>
    Public Sub Machines_Groups_AndTraceability_Filter()
        ' Maps each combo text to the single ID_Machine value its search may return.
        Dim machines = New Dictionary(Of String, String) From {
            {"RS1 CORE ASSY", "RS1COREASSY"}, {"RS2 CORE ASSY", "RS2COREASSY"}, {"RS1 BANCO ELIO 2", "RS1BANCOELIO2"},
            {"RS2 BANCO ELIO 1", "RS2BANCOELIO1"}, {"RS1 INNER LEAK", "RS1INNERLEAK"}, {"RS2 INNER LEAK", "RS2INNERLEAK"},
            {"RS REWORK ELIO", "RS12REWORKELIO"}, {"RS REWORK INNER LEAK", "RS12REWORKINNERLEAK"}}
        For Each machine In machines
            Assert.Equal({machine.Value}, Column(Found(machine.Key), "Macchina").Distinct())
        Next
        ' Each GRUPPO entry must return exactly the rows of its two machines, in this order.
        Assert.Equal({"RS1COREASSY", "RS2COREASSY"}, Column(Found("GRUPPO CORE ASSY"), "Macchina").Distinct())
        Assert.Equal({"RS1BANCOELIO2", "RS2BANCOELIO1"}, Column(Found("GRUPPO BANCHI ELIO"), "Macchina").Distinct())
        Assert.Equal({"RS1INNERLEAK", "RS2INNERLEAK"}, Column(Found("GRUPPO INNER LEAK"), "Macchina").Distinct())
        Assert.Equal({"RS12REWORKINNERLEAK", "RS12REWORKELIO"}, Column(Found("GRUPPO REWORK"), "Macchina").Distinct())

        ' The data splits as follows: Q1001 and Q2001 are traced, while QR1002, "Q" and QF4002 are
        ' not.
        Dim traced = Column(Found("TUTTE LE MACCHINE", "TRACCIATI"), "QR Code"), untraced = Column(Found("TUTTE LE MACCHINE", "NON TRACCIATI"), "QR Code")
        Assert.Equal({"Q1001", "Q2001", "Q3001", "Q4001", "Q5001", "Q5002"}, traced)
        Assert.Equal({"QR1002", "Q", "QF4002"}, untraced)
        ' A traceability text that is not one of the fixed choices filters on that exact QR code.
        Assert.Equal({"Q3001"}, Column(Found("TUTTE LE MACCHINE", "Q3001"), "QR Code"))
    End Sub

    <Fact>
    Public Sub Columns_AreLaidOutByMachineKind()
        Dim names = Function(machine As String) Found(machine).Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray()
        Assert.Equal({"QR Code", "Macchina", "Cod. Modello", "Nome", "Data Ora", "Lotto Coil Att.", "Lotto Coil Prec.", "Lotto Tubi Att.", "Lotto Tubi Prec."}, names("GRUPPO CORE ASSY"))
        Assert.Equal({"QR Code", "Macchina", "Cod. Modello", "Nome", "Data Ora", "Pallet", "Cod. Scarto", "Descrizione"}, names("RS2 BANCO ELIO 1"))
        Assert.Equal({"QR Code", "Macchina", "Cod. Modello", "Nome", "Data Ora", "Cod. Scarto", "Descrizione"}, names("GRUPPO INNER LEAK"))
        Assert.Equal({"QR Code", "Macchina", "Cod. Modello", "Nome", "Data Ora", "Cod. Scarto", "Descrizione", "Operatore"}, names("RS REWORK ELIO"))
        Assert.Equal({"QR Code", "Macchina", "Cod. Modello", "Nome", "Data Ora", "Pallet", "Cod. Scarto", "Descrizione", "Value 1", "Value 2", "Value 3", "Value 4", "Value 5"}, names("GRUPPO REWORK"))
    End Sub

    <Fact>
    Public Sub RicercaDati_OpenedAgainFromTheMenu_DrawsAndFillsTheGrid()
        ' Collects failures raised while the dialog is open, so they can be asserted after it
        ' closes.
        Dim main = StartMain(NewTags()), dialog As FormRic = Nothing
        Dim failures = New List(Of Exception), rows = New List(Of Integer)
        Dim failed As Threading.ThreadExceptionEventHandler = Sub(sender, e) failures.Add(e.Exception)
        ' Draws into an offscreen bitmap, so painting errors surface without showing anything.
        Dim draw = Sub(grid As DataGridView) grid.DrawToBitmap(New Drawing.Bitmap(grid.Width, grid.Height), grid.ClientRectangle)
        AddHandler Application.ThreadException, failed
        Try
            ' Opening twice checks the reopened dialog, which still holds the previous search's
            ' grid.
            For opening = 1 To 2
                Dim timer = New Timer With {.Interval = 100}
                AddHandler timer.Tick,
                    Sub()
                        ' The menu click opens the form modally and blocks, so this timer tick
                        ' runs inside the dialog's message loop and finds it through
                        ' Application.OpenForms.
                        dialog = Application.OpenForms.OfType(Of FormRic)().FirstOrDefault(Function(form) form.Modal)
                        If dialog Is Nothing Then Return
                        ' The timer is stopped before anything else, so a second tick cannot
                        ' reenter while the dialog is still being handled.
                        timer.Stop()
                        Try
                            ' The reopened grid shows the last results: drawing it must not fail.
                            draw(dialog.DGV)
                            ' To is set before From, and Day to Day+1 gives the same 9 rows as the
                            ' shared fixture.
                            dialog.DateTimeTo.Value = Day.AddDays(1)
                            dialog.DateTimeFrom.Value = Day
                            dialog.BottonCerca.PerformClick()
                            draw(dialog.DGV)
                            ' The grid's placeholder new row is not counted.
                            rows.Add(dialog.DGV.Rows.Cast(Of DataGridViewRow)().Count(Function(row) Not row.IsNewRow))
                        Catch ex As Exception
                            failures.Add(ex)
                        End Try
                        ' Closing ends the modal loop, which lets PerformClick on the menu item
                        ' return.
                        dialog.Close()
                    End Sub
                timer.Start()
                main.RicercaDatiToolStripMenuItem.PerformClick()
                timer.Dispose()
            Next
        Finally
            RemoveHandler Application.ThreadException, failed
            ' Only the last dialog found is disposed here.
            dialog?.Dispose()
            StopMain(main)
        End Try
        Assert.Empty(failures)
        Assert.Equal({9, 9}, rows)
    End Sub

    <Fact>
    Public Sub ASearch_ThatFails_LeavesTheNextOneWorking()
        ' Renaming the model table makes the search query fail with a SqlException.
        Query("EVANET", "ALTER TABLE SLS_MODEL RENAME TO SLS_MODEL_AWAY")
        Try
            Assert.ThrowsAny(Of SqlException)(Function() Found("TUTTE LE MACCHINE"))
        Finally
            ' The table is renamed back in Finally, so that Cleanup and the later search see it
            ' even if the assert fails.
            Query("EVANET", "ALTER TABLE SLS_MODEL_AWAY RENAME TO SLS_MODEL")
        End Try
        ' After the failure, the same form must still search and return the 9 rows.
        Assert.Equal(9, Found("TUTTE LE MACCHINE").Rows.Count)
    End Sub

    <Fact>
    Public Sub DatePickers_KeepFromNoLaterThanTo()
        ' Moving From past To drags To forward to the same value.
        Search.DateTimeFrom.Value = Day.AddDays(5)
        Assert.Equal(Day.AddDays(5), Search.DateTimeTo.Value)
        ' Moving To before From drags From back to match it.
        Search.DateTimeTo.Value = Day.AddDays(-3)
        Assert.Equal(Day.AddDays(-3), Search.DateTimeFrom.Value)
    End Sub

End Class
