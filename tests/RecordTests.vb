Imports System.Drawing
Imports ObjectificationCA_IL

''' <summary>Process: the parts that the lines' controllers announce, stored in EVANET.</summary>
Public Class RecordTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run in order, so the item directory exists and OPC_TAGS points at it
    ''' before StartMain connects the window.
    ''' </summary>
    Private ReadOnly Tags As String = NewTags()
    Private ReadOnly Main As Form1 = StartMain(Tags)
    ''' <summary>
    ''' Eight hex characters appended to each QR code mark this test's rows for the LIKE cleanup.
    ''' </summary>
    Private ReadOnly Run As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly Green As Color = Color.FromArgb(128, 255, 128), Red As Color = Color.FromArgb(255, 128, 128)

    Public Sub Dispose() Implements IDisposable.Dispose
        StopMain(Main)
        ' The three tables these tests write are cleared of this run's rows after the window's
        ' threads are stopped.
        For Each table In {"SLS_NAI_OBJ_CORE_ASSY", "SLS_NAI_OBJ_INNER_LEAK", "OBJ_RS_INNER_LEAK"}
            Query("EVANET", "DELETE FROM " & table & " WHERE QR_Code LIKE @p0", "%" & Run)
        Next
    End Sub

    ''' <summary>Raises the line's data ready and waits for the program's data received.</summary>
    Private Sub Announce(line As String)
        ' The trailing line feed must not stop the flag being read as True, and the program must
        ' answer by setting its data received to True.
        Play(Tags, line & "_OBJ_FROM_PLC_DATA_READY", "True" & vbLf)
        Assert.True(WaitFor(Function() Item(Tags, line & "_OBJ_TO_PLC_DATA_RECEIVED") = "True", 5))
    End Sub

    Private Sub Withdraw(line As String)
        ' Dropping data ready must bring data received back to False, which re-arms the line for
        ' the next part.
        Play(Tags, line & "_OBJ_FROM_PLC_DATA_READY", "False")
        Assert.True(WaitFor(Function() Item(Tags, line & "_OBJ_TO_PLC_DATA_RECEIVED") = "False", 5))
    End Sub

    ''' <summary>
    ''' Plays one core assembly part and returns the rows stored under its QR code. The part has
    ''' part number 12 and four lots tagged with lot and line, such as COIL_LOT_ACT-RS1_CORE_ASSY.
    ''' </summary>
    Private Function CorePart(line As String, qrCode As String) As DataRow()
        Play(Tags, line & "_OBJ_FROM_PLC_QR_CODE", qrCode)
        Play(Tags, line & "_OBJ_FROM_PLC_PART_NUMBER", "12")
        For Each lot In {"COIL_LOT_ACT", "COIL_LOT_PRV", "PIPE_LOT_ACT", "PIPE_LOT_PRV"}
            Play(Tags, line & "_OBJ_FROM_PLC_" & lot, lot & "-" & line)
        Next
        Announce(line)
        Return Query("EVANET", "SELECT * FROM SLS_NAI_OBJ_CORE_ASSY WHERE QR_Code = @p0", qrCode).Select()
    End Function

    <Fact>
    Public Sub CoreAssemblyParts_AreStoredOncePerDataReady()
        Dim row = Assert.Single(CorePart("RS1_CORE_ASSY", "QR-CA1-" & Run))
        Assert.Equal("RS1_CORE_ASSY", row("ID_Machine"))
        ' Date and Hour are stored as text: today's date as yyyy-MM-dd and the time as two-digit
        ' hours, minutes and seconds.
        Assert.Equal(DateTime.Now.ToString("yyyy-MM-dd"), row("Date"))
        Assert.Matches("^\d\d:\d\d:\d\d$", CStr(row("Hour")))
        Assert.Equal(12, row("Cod_Mod"))
        Assert.Equal({"COIL_LOT_ACT-RS1_CORE_ASSY", "COIL_LOT_PRV-RS1_CORE_ASSY", "PIPE_LOT_ACT-RS1_CORE_ASSY", "PIPE_LOT_PRV-RS1_CORE_ASSY"},
                     {row("Lot_Coil_Act"), row("Lot_Coil_Prv"), row("Lot_Pipe_Act"), row("Lot_Pipe_Prv")})
        ' Cod_Result and both transfer flags start at 0.
        Assert.Equal({0, 0, 0}, {row("Cod_Result"), row("SLS_Transferred"), row("NAI_Transferred")})
        Assert.Equal(Green.ToArgb(), Main.LabelIDTCA1.BackColor.ToArgb())
        ' The panel shows the QR code, the part number, the current coil lot and the previous pipe
        ' lot.
        Assert.Equal({"QR-CA1-" & Run, "12", "COIL_LOT_ACT-RS1_CORE_ASSY", "PIPE_LOT_PRV-RS1_CORE_ASSY"},
                     {Main.LabelIQRCA1.Text, Main.LabelIPNCA1.Text, Main.LabelIACCA1.Text, Main.LabelIPPCA1.Text})

        ' Data ready left high stores nothing more; a second part after the drop is a second row.
        Threading.Thread.Sleep(1500)
        ' With data ready left high for 1.5 s, the part is stored once, not once per cycle.
        Assert.Single(Query("EVANET", "SELECT id FROM SLS_NAI_OBJ_CORE_ASSY WHERE QR_Code = @p0", "QR-CA1-" & Run).Select())
        Withdraw("RS1_CORE_ASSY")
        ' After the drop the same QR code is stored again, so rows are not merged by QR code.
        Assert.Equal(2, CorePart("RS1_CORE_ASSY", "QR-CA1-" & Run).Length)

        Assert.Equal("RS2_CORE_ASSY", Assert.Single(CorePart("RS2_CORE_ASSY", "QR-CA2-" & Run))("ID_Machine"))
        Assert.Equal("QR-CA2-" & Run, Main.LabelIQRCA2.Text)
    End Sub

    ''' <summary>Each inner leak item and the OBJ_RS_INNER_LEAK column it lands in.</summary>
    Private Shared Function InnerLeakColumns() As Dictionary(Of String, String)
        ' 24 fixed pairs plus 20 from the loop below make 44 items in all.
        Dim columns = New Dictionary(Of String, String) From {
            {"PART_NUMBER", "Cod_Mod"}, {"SERIAL_NO", "Serial_Number"}, {"COD_SCRAP", "Scrap_Code"},
            {"HEIGHT_MAIN_RESULT", "Meas_Height_Main_Res"}, {"HEIGHT_SPEC_VALUE", "Meas_Height_Spec_Val"},
            {"WIDTH_MAIN_RESULT", "Meas_Width_Main_Res"}, {"WIDTH_SPEC_VALUE", "Meas_Width_Spec_Val"},
            {"VACUUM_MAIN_RESULT", "Vacuum_Main_Res"}, {"VACUUM_SPEC_VALUE", "Vacuum_Spec_Val"},
            {"VACUUM_TIME_VALUE", "Vacuum_Time_Val"}, {"VACUUM_VALUE", "Vacuum_Val"},
            {"IL_CHECK_MAIN_RESULT", "IL_Check_Main_Res"}, {"IL_CHECK_SPEC_VALUE", "IL_Check_Spec_Val"},
            {"IL_CHECK_OK_VALUE", "IL_Check_OK_Val"}, {"IL_CHECK_KO_VALUE_1", "IL_Check_KO_Val_1"},
            {"IL_CHECK_KO_VALUE_2", "IL_Check_KO_Val_2"}, {"IL_CHECK_HUMIDITY_VALUE", "IL_Check_Humidity_Val"},
            {"IL_CHECK_ATM_VALUE", "IL_Check_Atmophere_Val"}, {"IL_CHECK_TEMP_VALUE", "IL_Check_Temperature_Val"},
            {"DIM_MEASURE_MAIN_RESULT", "Meas_Dist_Main_Res"}, {"DIM_MEASURE_HEIGHT_SPEC_VALUE", "Meas_Dist_Hight_Spec_Val"},
            {"DIM_MEASURE_HEIGHT_VALUE", "Meas_Dist_Hight_Val"}, {"DIM_MEASURE_WIDTH_SPEC_VALUE", "Meas_Dist_Width_Spec_Val"},
            {"DIM_MEASURE_WIDTH_VALUE", "Meas_Dist_Width_Val"}}
        ' Each n from 1 to 5 adds four pairs, such as HEIGHT_1_RESULT to Meas_Height_1_Res.
        For n = 1 To 5
            columns.Add("HEIGHT_" & n & "_RESULT", "Meas_Height_" & n & "_Res")
            columns.Add("HEIGHT_" & n & "_VALUE", "Meas_Height_" & n & "_Val")
            columns.Add("WIDTH_" & n & "_RESULT", "Meas_Width_" & n & "_Res")
            columns.Add("WIDTH_" & n & "_VALUE", "Meas_Width_" & n & "_Val")
        Next
        Return columns
    End Function

    <Fact>
    Public Sub InnerLeakParts_CarryEveryMeasure()
        Dim columns = InnerLeakColumns()
        ' The main-result items get fixed codes, so the panel's display of 1, 2 and 3 can be
        ' checked.
        Dim results = New Dictionary(Of String, Integer) From {
            {"HEIGHT_MAIN_RESULT", 1}, {"WIDTH_MAIN_RESULT", 2}, {"DIM_MEASURE_MAIN_RESULT", 1}, {"VACUUM_MAIN_RESULT", 2}, {"IL_CHECK_MAIN_RESULT", 3}}

        For Each line In {"RS1_INNER_LEAK", "RS2_INNER_LEAK"}
            ' Each line numbers its values from its own base, so a value in the wrong column, or
            ' one taken from the other line, shows up.
            Dim qrCode = "QR-" & line & "-" & Run, value = If(line.StartsWith("RS1"), 100, 200)
            Play(Tags, line & "_OBJ_FROM_PLC_QR_CODE", qrCode)
            Dim expected = New Dictionary(Of String, Integer)
            For Each name In columns.Keys
                value += 1
                expected(columns(name)) = If(results.ContainsKey(name), results(name), value)
                ' Play writes the Integer as its text.
                Play(Tags, line & "_OBJ_FROM_PLC_" & name, expected(columns(name)))
            Next
            Announce(line)

            Dim summary = Assert.Single(Query("EVANET", "SELECT * FROM SLS_NAI_OBJ_INNER_LEAK WHERE QR_Code = @p0", qrCode).Select())
            Assert.Equal(line, summary("ID_Machine"))
            Assert.Equal(expected("Scrap_Code"), summary("Cod_Result"))
            Dim measures = Assert.Single(Query("EVANET", "SELECT * FROM OBJ_RS_INNER_LEAK WHERE QR_Code = @p0", qrCode).Select())
            Assert.Equal(line, measures("ID_Machine"))
            For Each column In expected.Keys
                ' Integer.Equals(Object) is false for any other boxed type, so each column must
                ' come back as a 32-bit integer holding the played value. The column name labels
                ' the failure.
                Assert.True(expected(column).Equals(measures(column)), column)
            Next

            Dim panel = If(line.StartsWith("RS1"), Main.GroupBoxIL1, Main.GroupBoxIL2), suffix = If(line.StartsWith("RS1"), "IL1", "IL2")
            Dim shown = Function(label As String) panel.Controls("Label" & label & suffix).Text
            ' A result of 1 shows OK and 2 shows KO: height 1, width 2, dimension 1, vacuum 2. The
            ' leak check's 3 is shown as the number itself.
            Assert.Equal({"OK", "KO", "OK", "KO", "3"}, {shown("IDH"), shown("IDW"), shown("IDM"), shown("IVM"), shown("ILK")})
            Assert.Equal({qrCode, CStr(expected("Scrap_Code"))}, {shown("IQR"), shown("ISC")})
            ' Lowering this line's data ready re-arms it, as the program must confirm by dropping
            ' data received.
            Withdraw(line)
        Next
    End Sub

    <Fact>
    Public Sub AnInnerLeakPart_ThatTheFirstTableRefuses_ShowsErroreDBAndGoesToNeither()
        Dim qrCode = "QR-IL1-" & Run
        ' Setting each item to 1 gives a complete part whose only problem is the missing table.
        For Each name In InnerLeakColumns().Keys
            Play(Tags, "RS1_INNER_LEAK_OBJ_FROM_PLC_" & name, 1)
        Next
        Play(Tags, "RS1_INNER_LEAK_OBJ_FROM_PLC_QR_CODE", qrCode)
        ' Renaming the summary table makes its insert fail. The Finally block restores the name
        ' even if Announce's wait fails.
        Query("EVANET", "ALTER TABLE SLS_NAI_OBJ_INNER_LEAK RENAME TO SLS_NAI_OBJ_INNER_LEAK_AWAY")
        Try
            Announce("RS1_INNER_LEAK")
        Finally
            Query("EVANET", "ALTER TABLE SLS_NAI_OBJ_INNER_LEAK_AWAY RENAME TO SLS_NAI_OBJ_INNER_LEAK")
        End Try
        ' Data received still rises, and the panel reports the failure.
        Assert.Equal("Errore DB", Main.LabelIDTIL1.Text)
        ' The measures table must get no row either.
        Assert.Empty(Query("EVANET", "SELECT id FROM OBJ_RS_INNER_LEAK WHERE QR_Code = @p0", qrCode).Select())
    End Sub

    <Fact>
    Public Sub APart_WithTheDatabaseUnreachable_ShowsErroreDB()
        ' The program's EVANET connection is replaced by one to a closed local port.
        SetField(Main, "ConnEvanet", New SqlConnection("Data Source=127.0.0.1,1;Initial Catalog=EVANET;User ID=postgres;Password=postgres;Encrypt=False;Connect Timeout=3"))
        ' The handshake still completes inside Announce, but no row is stored.
        Assert.Empty(CorePart("RS2_CORE_ASSY", "QR-CA2-" & Run))
        Assert.Equal("Errore DB", Main.LabelIDTCA2.Text)
        Assert.Equal(Red.ToArgb(), Main.LabelIDTCA2.BackColor.ToArgb())
        ' The info labels are left empty instead of showing the part.
        Assert.Equal({"", "", "", ""}, {Main.LabelIQRCA2.Text, Main.LabelIPNCA2.Text, Main.LabelIACCA2.Text, Main.LabelIPPCA2.Text})
    End Sub

End Class
