' Polls four groups of flag fields in an endless loop. For each group whose ready flag is set and
' whose receive flag is still clear, it copies that group's RS1_ or RS2_ fields into form fields,
' writes them to SQL Server through the ConnEvanet connection and shows the outcome on that
' group's labels. The core assembly groups insert one row into SLS_NAI_OBJ_CORE_ASSY. The inner
' leak groups insert a summary row into SLS_NAI_OBJ_INNER_LEAK and, only if that succeeded, a
' detail row into OBJ_RS_INNER_LEAK. Each pass runs under a lock on objlockdt and is followed by a
' half-second pause.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns only when ThLoopProcess is False at the end of a pass, so the caller blocks for as
    ''' long as polling goes on. Every group uses the same handshake. A set ready flag with a clear
    ''' receive flag triggers one write, after which the receive flag is set. The receive flag is
    ''' cleared again only once the ready flag has dropped. A failed write still sets the receive
    ''' flag, so that record is shown as an error and is not written again.
    ''' </summary>
    Public Sub Process()
        ' Set on entry, so a False written before the call has no effect. To stop the loop,
        ' ThLoopProcess must be cleared while it runs, and the current pass still finishes before
        ' the Loop While test sees the change.
        ThLoopProcess = True
        ' Post-test loop: at least one full pass over all four groups runs before ThLoopProcess is
        ' checked.
        Do
            ' The whole pass, including every Open and insert, holds objlockdt, so any other code
            ' that locks the same object waits until all four groups are handled. With a slow or
            ' unreachable server, that wait includes each failing Open in turn.
            SyncLock objlockdt
                'CORE ASSY LINE 1
                If RS1_CA_FRM_PLC_DATA_RDY = True And RS1_CA_TO_PLC_DATA_RCV = False Then
                    ' The machine ID is fixed per group rather than read from the flag fields, and
                    ' it is the only column that tells RS1 rows from RS2 rows in the shared table.
                    ' The copies below are taken once, so the insert and the labels both use the
                    ' same snapshot of the RS1_CA_ fields.
                    ca1idmachine = "RS1_CORE_ASSY"
                    ca1qrcode = RS1_CA_FRM_PLC_QR_CODE
                    ca1codmod = RS1_CA_FRM_PLC_PART_NUMBER
                    ca1lotcoilact = RS1_CA_FRM_PLC_COIL_LOT_ACT
                    ca1lotcoilprv = RS1_CA_FRM_PLC_COIL_LOT_PRV
                    ca1lotpipeact = RS1_CA_FRM_PLC_PIPE_LOT_ACT
                    ca1lotpipeprv = RS1_CA_FRM_PLC_PIPE_LOT_PRV
                    ' Only the first nine columns are parameters. Cod_Result, SLS_Transferred and
                    ' NAI_Transferred get the literal string '0' for every core assembly row. The
                    ' column list and the VALUES list must keep the same length and order, because
                    ' SQL Server pairs them by position, not by name.
                    Dim SqlQueryCA1 As String = "INSERT INTO SLS_NAI_OBJ_CORE_ASSY " _
                        & "(ID_Machine, " _
                        & "Date, " _
                        & "Hour, " _
                        & "QR_Code, " _
                        & "Cod_Mod, " _
                        & "Lot_Coil_Act, " _
                        & "Lot_Coil_Prv, " _
                        & "Lot_Pipe_Act, " _
                        & "Lot_Pipe_Prv, " _
                        & "Cod_Result, " _
                        & "SLS_Transferred, " _
                        & "NAI_Transferred) " _
                        & "VALUES " _
                        & "(@ID_Machine," _
                        & "@Date," _
                        & "@Hour," _
                        & "@QR_Code," _
                        & "@Cod_Mod," _
                        & "@Lot_Coil_Act," _
                        & "@Lot_Coil_Prv," _
                        & "@Lot_Pipe_Act," _
                        & "@Lot_Pipe_Prv," _
                        & "'0','0','0')"
                    ' The command uses the form's single ConnEvanet connection, which is closed
                    ' between writes. The connection is opened only inside the Try below, so
                    ' building the command and its parameters needs no server.
                    Dim MyCommandCA1 As New System.Data.SqlClient.SqlCommand(SqlQueryCA1, ConnEvanet)
                    ' AddWithValue infers the parameter type from the value, and
                    ' ToSqlParameterValue returns a String. Every parameter therefore goes out as
                    ' NVarChar and SQL Server converts it to the column's type. A value the server
                    ' can't convert makes ExecuteNonQuery throw, and the Catch below turns that
                    ' into the error display.
                    MyCommandCA1.Parameters.AddWithValue("@ID_Machine", ToSqlParameterValue(ca1idmachine))
                    ' Sdate and Shour are called separately, once each, so the Date and Hour
                    ' columns come from two calls made one after the other.
                    MyCommandCA1.Parameters.AddWithValue("@Date", ToSqlParameterValue(Sdate()))
                    MyCommandCA1.Parameters.AddWithValue("@Hour", ToSqlParameterValue(Shour()))
                    MyCommandCA1.Parameters.AddWithValue("@QR_Code", ToSqlParameterValue(ca1qrcode))
                    MyCommandCA1.Parameters.AddWithValue("@Cod_Mod", ToSqlParameterValue(ca1codmod))
                    MyCommandCA1.Parameters.AddWithValue("@Lot_Coil_Act", ToSqlParameterValue(ca1lotcoilact))
                    MyCommandCA1.Parameters.AddWithValue("@Lot_Coil_Prv", ToSqlParameterValue(ca1lotcoilprv))
                    MyCommandCA1.Parameters.AddWithValue("@Lot_Pipe_Act", ToSqlParameterValue(ca1lotpipeact))
                    MyCommandCA1.Parameters.AddWithValue("@Lot_Pipe_Prv", ToSqlParameterValue(ca1lotpipeprv))
                    Try
                        ' Open runs inside the Try so that an unreachable server is handled like a
                        ' failed insert. The labels turn red and the loop goes on to the next
                        ' group.
                        ConnEvanet.Open()
                        MyCommandCA1.ExecuteNonQuery()
                        ' DateTime.Now is converted to text with the current culture. It is read
                        ' after the insert returned and is separate from the Date and Hour values
                        ' sent to the server.
                        LabelIDTCA1.Text = DateTime.Now
                        ' Light green (128, 255, 128) marks a stored record. The Catch uses light
                        ' red (255, 128, 128) with the text "Errore DB", so the time label also
                        ' serves as the group's status light.
                        LabelIDTCA1.BackColor = Color.FromArgb(128, 255, 128)
                        ' The labels read the ca1 copies, not the RS1_CA_ fields, so they match
                        ' what was just inserted.
                        LabelIQRCA1.Text = ca1qrcode
                        LabelIPNCA1.Text = ca1codmod
                        LabelIACCA1.Text = ca1lotcoilact
                        LabelIPCCA1.Text = ca1lotcoilprv
                        LabelIAPCA1.Text = ca1lotpipeact
                        LabelIPPCA1.Text = ca1lotpipeprv
                    Catch ex As Exception
                        ' On failure the data labels are blanked, so they no longer show the
                        ' previous record, which was stored, beside a red status for a record that
                        ' was not.
                        LabelIDTCA1.Text = "Errore DB"
                        LabelIDTCA1.BackColor = Color.FromArgb(255, 128, 128)
                        LabelIQRCA1.Text = ""
                        LabelIPNCA1.Text = ""
                        LabelIACCA1.Text = ""
                        LabelIPCCA1.Text = ""
                        LabelIAPCA1.Text = ""
                        LabelIPPCA1.Text = ""
                    Finally
                        ' Close runs whether the insert worked or not. Without it, the next Open
                        ' on the shared connection, in this group or the next, would throw because
                        ' the connection is already open, and every later write would fail.
                        ConnEvanet.Close()
                    End Try
                    ' Set after the Try, so it is set on success and on failure alike. The group
                    ' is then skipped until its ready flag drops, and a record that failed to
                    ' store is not retried.
                    RS1_CA_TO_PLC_DATA_RCV = True
                End If
                ' Second half of the handshake: the receive flag is cleared only once the ready
                ' flag is False. Trace: on pass 1, ready=True and rcv=False, so one insert runs
                ' and rcv becomes True. On passes 2 to n, ready=True and rcv=True, so nothing
                ' happens. On pass n+1, ready=False, so rcv is reset to False, and the next
                ' ready=True starts a new record. This check follows the write in the same pass,
                ' so a record is not written a second time while ready stays True.
                If RS1_CA_TO_PLC_DATA_RCV = True And RS1_CA_FRM_PLC_DATA_RDY = False Then RS1_CA_TO_PLC_DATA_RCV = False
                'CORE ASSY LINE 2
                If RS2_CA_FRM_PLC_DATA_RDY = True And RS2_CA_TO_PLC_DATA_RCV = False Then
                    ' Same flow as the RS1 core assembly group, using the RS2_CA_ fields, the ca2
                    ' copies and the CA2 labels. Its own Open and Close mean that a database
                    ' failure in the RS1 group earlier in the same pass does not stop this write
                    ' from being tried.
                    ca2idmachine = "RS2_CORE_ASSY"
                    ca2qrcode = RS2_CA_FRM_PLC_QR_CODE
                    ca2codmod = RS2_CA_FRM_PLC_PART_NUMBER
                    ca2lotcoilact = RS2_CA_FRM_PLC_COIL_LOT_ACT
                    ca2lotcoilprv = RS2_CA_FRM_PLC_COIL_LOT_PRV
                    ca2lotpipeact = RS2_CA_FRM_PLC_PIPE_LOT_ACT
                    ca2lotpipeprv = RS2_CA_FRM_PLC_PIPE_LOT_PRV
                    ' Same statement text as the RS1 core assembly insert. Only ID_Machine, set to
                    ' "RS2_CORE_ASSY" above, tells these rows apart.
                    Dim SqlQueryCA2 As String = "INSERT INTO SLS_NAI_OBJ_CORE_ASSY " _
                        & "(ID_Machine, " _
                        & "Date, " _
                        & "Hour, " _
                        & "QR_Code, " _
                        & "Cod_Mod, " _
                        & "Lot_Coil_Act, " _
                        & "Lot_Coil_Prv, " _
                        & "Lot_Pipe_Act, " _
                        & "Lot_Pipe_Prv, " _
                        & "Cod_Result, " _
                        & "SLS_Transferred, " _
                        & "NAI_Transferred) " _
                        & "VALUES " _
                        & "(@ID_Machine," _
                        & "@Date," _
                        & "@Hour," _
                        & "@QR_Code," _
                        & "@Cod_Mod," _
                        & "@Lot_Coil_Act," _
                        & "@Lot_Coil_Prv," _
                        & "@Lot_Pipe_Act," _
                        & "@Lot_Pipe_Prv," _
                        & "'0','0','0')"
                    ' Uses the same ConnEvanet connection, which the RS1 group's Finally has
                    ' already closed, so the Open below does not collide with it.
                    Dim MyCommandCA2 As New System.Data.SqlClient.SqlCommand(SqlQueryCA2, ConnEvanet)
                    MyCommandCA2.Parameters.AddWithValue("@ID_Machine", ToSqlParameterValue(ca2idmachine))
                    MyCommandCA2.Parameters.AddWithValue("@Date", ToSqlParameterValue(Sdate()))
                    MyCommandCA2.Parameters.AddWithValue("@Hour", ToSqlParameterValue(Shour()))
                    MyCommandCA2.Parameters.AddWithValue("@QR_Code", ToSqlParameterValue(ca2qrcode))
                    MyCommandCA2.Parameters.AddWithValue("@Cod_Mod", ToSqlParameterValue(ca2codmod))
                    MyCommandCA2.Parameters.AddWithValue("@Lot_Coil_Act", ToSqlParameterValue(ca2lotcoilact))
                    MyCommandCA2.Parameters.AddWithValue("@Lot_Coil_Prv", ToSqlParameterValue(ca2lotcoilprv))
                    MyCommandCA2.Parameters.AddWithValue("@Lot_Pipe_Act", ToSqlParameterValue(ca2lotpipeact))
                    MyCommandCA2.Parameters.AddWithValue("@Lot_Pipe_Prv", ToSqlParameterValue(ca2lotpipeprv))
                    ' Same Open, insert and Close pattern. An error here paints only the CA2
                    ' labels red and leaves the CA1 labels as they were.
                    Try
                        ConnEvanet.Open()
                        MyCommandCA2.ExecuteNonQuery()
                        LabelIDTCA2.Text = DateTime.Now
                        LabelIDTCA2.BackColor = Color.FromArgb(128, 255, 128)
                        LabelIQRCA2.Text = ca2qrcode
                        LabelIPNCA2.Text = ca2codmod
                        LabelIACCA2.Text = ca2lotcoilact
                        LabelIPCCA2.Text = ca2lotcoilprv
                        LabelIAPCA2.Text = ca2lotpipeact
                        LabelIPPCA2.Text = ca2lotpipeprv
                    Catch ex As Exception
                        LabelIDTCA2.Text = "Errore DB"
                        LabelIDTCA2.BackColor = Color.FromArgb(255, 128, 128)
                        LabelIQRCA2.Text = ""
                        LabelIPNCA2.Text = ""
                        LabelIACCA2.Text = ""
                        LabelIPCCA2.Text = ""
                        LabelIAPCA2.Text = ""
                        LabelIPPCA2.Text = ""
                    Finally
                        ConnEvanet.Close()
                    End Try
                    ' Set regardless of the outcome, as in the RS1 group, so a failed CA2 write is
                    ' not retried until the ready flag falls and rises again.
                    RS2_CA_TO_PLC_DATA_RCV = True
                End If
                ' Clears the RS2 core assembly receive flag once its ready flag is False, which
                ' re-arms the group for its next record.
                If RS2_CA_TO_PLC_DATA_RCV = True And RS2_CA_FRM_PLC_DATA_RDY = False Then RS2_CA_TO_PLC_DATA_RCV = False
                'INNER LEAK LINE 1
                If RS1_IL_FRM_PLC_DATA_READY = True And RS1_IL_TO_PLC_DATA_RCV = False Then
                    ' Each inner leak record is written to two tables, SLS_NAI_OBJ_INNER_LEAK and
                    ' then OBJ_RS_INNER_LEAK, with a separate Open, insert and Close for each.
                    ' There is no transaction between them: the second runs only once the first
                    ' has stored its row, so a failure of the second leaves the first row alone.
                    il1idmachine = "RS1_INNER_LEAK"
                    ' The inner leak copies cover 45 fields from the RS1_IL_ set. Only the QR
                    ' code, part number and scrap code reach the first table, while every copy is
                    ' used by the OBJ_RS_INNER_LEAK insert. Adding a measurement means a new copy
                    ' here, plus a column, a placeholder and a parameter in the second insert.
                    il1qrcode = RS1_IL_FRM_PLC_QR_CODE
                    il1codmod = RS1_IL_FRM_PLC_PART_NUMBER
                    il1ilserialno = RS1_IL_FRM_PLC_SERIAL_NO
                    il1ilcodscrap = RS1_IL_FRM_PLC_COD_SCRAP
                    il1ildimmshgtspecval = RS1_IL_FRM_PLC_DIM_MEASURE_HEIGHT_SPEC_VALUE
                    il1ildimmshgtval = RS1_IL_FRM_PLC_DIM_MEASURE_HEIGHT_VALUE
                    il1ildimmsmainres = RS1_IL_FRM_PLC_DIM_MEASURE_MAIN_RESULT
                    il1ildimmswdtspecval = RS1_IL_FRM_PLC_DIM_MEASURE_WIDTH_SPEC_VALUE
                    il1ildimmswdtval = RS1_IL_FRM_PLC_DIM_MEASURE_WIDTH_VALUE
                    il1ilhgt1res = RS1_IL_FRM_PLC_HEIGHT_1_RESULT
                    il1ilhgt1val = RS1_IL_FRM_PLC_HEIGHT_1_VALUE
                    il1ilhgt2res = RS1_IL_FRM_PLC_HEIGHT_2_RESULT
                    il1ilhgt2val = RS1_IL_FRM_PLC_HEIGHT_2_VALUE
                    il1ilhgt3res = RS1_IL_FRM_PLC_HEIGHT_3_RESULT
                    il1ilhgt3val = RS1_IL_FRM_PLC_HEIGHT_3_VALUE
                    il1ilhgt4res = RS1_IL_FRM_PLC_HEIGHT_4_RESULT
                    il1ilhgt4val = RS1_IL_FRM_PLC_HEIGHT_4_VALUE
                    il1ilhgt5res = RS1_IL_FRM_PLC_HEIGHT_5_RESULT
                    il1ilhgt5val = RS1_IL_FRM_PLC_HEIGHT_5_VALUE
                    il1ilhgtmainres = RS1_IL_FRM_PLC_HEIGHT_MAIN_RESULT
                    il1ilhgtspecval = RS1_IL_FRM_PLC_HEIGHT_SPEC_VALUE
                    il1ilwdt1res = RS1_IL_FRM_PLC_WIDTH_1_RESULT
                    il1ilwdt1val = RS1_IL_FRM_PLC_WIDTH_1_VALUE
                    il1ilwdt2res = RS1_IL_FRM_PLC_WIDTH_2_RESULT
                    il1ilwdt2val = RS1_IL_FRM_PLC_WIDTH_2_VALUE
                    il1ilwdt3res = RS1_IL_FRM_PLC_WIDTH_3_RESULT
                    il1ilwdt3val = RS1_IL_FRM_PLC_WIDTH_3_VALUE
                    il1ilwdt4res = RS1_IL_FRM_PLC_WIDTH_4_RESULT
                    il1ilwdt4val = RS1_IL_FRM_PLC_WIDTH_4_VALUE
                    il1ilwdt5res = RS1_IL_FRM_PLC_WIDTH_5_RESULT
                    il1ilwdt5val = RS1_IL_FRM_PLC_WIDTH_5_VALUE
                    il1ilwdtmainres = RS1_IL_FRM_PLC_WIDTH_MAIN_RESULT
                    il1ilwdtspecval = RS1_IL_FRM_PLC_WIDTH_SPEC_VALUE
                    il1ililcheckhumidityval = RS1_IL_FRM_PLC_IL_CHECK_HUMIDITY_VALUE
                    il1ililcheckkoval1 = RS1_IL_FRM_PLC_IL_CHECK_KO_VALUE_1
                    il1ililcheckkoval2 = RS1_IL_FRM_PLC_IL_CHECK_KO_VALUE_2
                    il1ililcheckmainres = RS1_IL_FRM_PLC_IL_CHECK_MAIN_RESULT
                    il1ililcheckokval = RS1_IL_FRM_PLC_IL_CHECK_OK_VALUE
                    il1ililcheckspecval = RS1_IL_FRM_PLC_IL_CHECK_SPEC_VALUE
                    il1ililchecktempval = RS1_IL_FRM_PLC_IL_CHECK_TEMP_VALUE
                    il1ililcheckatmval = RS1_IL_FRM_PLC_IL_CHECK_ATM_VALUE
                    il1ilvacuummainres = RS1_IL_FRM_PLC_VACUUM_MAIN_RESULT
                    il1ilvacuumspecval = RS1_IL_FRM_PLC_VACUUM_SPEC_VALUE
                    il1ilvacuumtimeval = RS1_IL_FRM_PLC_VACUUM_TIME_VALUE
                    il1ilvacuumval = RS1_IL_FRM_PLC_VACUUM_VALUE
                    ' The summary row carries the scrap code as Cod_Result, where the core
                    ' assembly rows use a fixed '0'. The two transfer flags are again the literal
                    ' '0'.
                    Dim SqlQueryIL1 As String = "INSERT INTO SLS_NAI_OBJ_INNER_LEAK " _
                        & "(ID_Machine, " _
                        & "Date, " _
                        & "Hour, " _
                        & "QR_Code, " _
                        & "Cod_Mod, " _
                        & "Cod_Result, " _
                        & "SLS_Transferred, " _
                        & "NAI_Transferred) " _
                        & "VALUES " _
                        & "(@ID_Machine," _
                        & "@Date," _
                        & "@Hour," _
                        & "@QR_Code," _
                        & "@Cod_Mod," _
                        & "@Cod_Result,'0','0')"
                    Dim MyCommandIL1 As New System.Data.SqlClient.SqlCommand(SqlQueryIL1, ConnEvanet)
                    MyCommandIL1.Parameters.AddWithValue("@ID_Machine", ToSqlParameterValue(il1idmachine))
                    MyCommandIL1.Parameters.AddWithValue("@Date", ToSqlParameterValue(Sdate()))
                    MyCommandIL1.Parameters.AddWithValue("@Hour", ToSqlParameterValue(Shour()))
                    MyCommandIL1.Parameters.AddWithValue("@QR_Code", ToSqlParameterValue(il1qrcode))
                    MyCommandIL1.Parameters.AddWithValue("@Cod_Mod", ToSqlParameterValue(il1codmod))
                    ' The scrap code is sent twice per record: here as Cod_Result, and in the
                    ' second insert as Scrap_Code.
                    MyCommandIL1.Parameters.AddWithValue("@Cod_Result", ToSqlParameterValue(il1ilcodscrap))
                    ' The labels set in this Try are overwritten by the Try of the second insert
                    ' below, which runs only after this one stored the record, so a failure here
                    ' stays on screen.
                    Dim StoredIL1 As Boolean = False
                    Try
                        ConnEvanet.Open()
                        MyCommandIL1.ExecuteNonQuery()
                        ' Set directly after ExecuteNonQuery returns, so a failure in Open or in
                        ' the insert leaves it False and the second insert is skipped.
                        StoredIL1 = True
                        LabelIDTIL1.Text = DateTime.Now
                        LabelIDTIL1.BackColor = Color.FromArgb(128, 255, 128)
                        LabelIQRIL1.Text = il1qrcode
                        LabelIPNIL1.Text = il1codmod
                        ' Each main result is mapped for display. A value of 1 shows "OK", 2 shows
                        ' "KO", and anything else, such as 0 or 3, is shown as the raw value
                        ' converted to text. The same mapping is repeated for width, dimension,
                        ' vacuum and leak check, and again in the second Try.
                        If il1ilhgtmainres = 1 Then
                            LabelIDHIL1.Text = "OK"
                        ElseIf il1ilhgtmainres = 2 Then
                            LabelIDHIL1.Text = "KO"
                        Else
                            LabelIDHIL1.Text = il1ilhgtmainres
                        End If
                        If il1ilwdtmainres = 1 Then
                            LabelIDWIL1.Text = "OK"
                        ElseIf il1ilwdtmainres = 2 Then
                            LabelIDWIL1.Text = "KO"
                        Else
                            LabelIDWIL1.Text = il1ilwdtmainres
                        End If
                        ' The dimension main result feeds LabelIDMIL1 here and the
                        ' Meas_Dist_Main_Res column in the detail row.
                        If il1ildimmsmainres = 1 Then
                            LabelIDMIL1.Text = "OK"
                        ElseIf il1ildimmsmainres = 2 Then
                            LabelIDMIL1.Text = "KO"
                        Else
                            LabelIDMIL1.Text = il1ildimmsmainres
                        End If
                        If il1ilvacuummainres = 1 Then
                            LabelIVMIL1.Text = "OK"
                        ElseIf il1ilvacuummainres = 2 Then
                            LabelIVMIL1.Text = "KO"
                        Else
                            LabelIVMIL1.Text = il1ilvacuummainres
                        End If
                        ' These results are for display only. None of them decides whether a
                        ' record is stored; every record that reaches this block is inserted
                        ' whatever its results are.
                        If il1ililcheckmainres = 1 Then
                            LabelILKIL1.Text = "OK"
                        ElseIf il1ililcheckmainres = 2 Then
                            LabelILKIL1.Text = "KO"
                        Else
                            LabelILKIL1.Text = il1ililcheckmainres
                        End If
                        ' The scrap code is shown exactly as it was received, with no OK/KO
                        ' mapping.
                        LabelISCIL1.Text = il1ilcodscrap
                    Catch ex As Exception
                        LabelIDTIL1.Text = "Errore DB"
                        LabelIDTIL1.BackColor = Color.FromArgb(255, 128, 128)
                        LabelIQRIL1.Text = ""
                        LabelIPNIL1.Text = ""
                        LabelIDHIL1.Text = ""
                        LabelIDWIL1.Text = ""
                        LabelIDMIL1.Text = ""
                        LabelIVMIL1.Text = ""
                        LabelILKIL1.Text = ""
                        LabelISCIL1.Text = ""
                    Finally
                        ' The connection must be closed here because the second insert opens it
                        ' again, and an Open on a connection left open would throw.
                        ConnEvanet.Close()
                    End Try
                    ' Built even when the first insert failed. The query has 48 columns and 48
                    ' placeholders in the same order, and each placeholder needs a matching
                    ' parameter below. The DIM_MEASURE values land in the Meas_Dist_* columns, not
                    ' in Meas_Height_* or Meas_Width_*.
                    Dim SqlQueryIL1OBJ As String = "INSERT INTO OBJ_RS_INNER_LEAK " _
                        & "(ID_Machine, " _
                        & "Date, " _
                        & "Hour, " _
                        & "QR_Code, " _
                        & "Cod_Mod, " _
                        & "Serial_Number, " _
                        & "Meas_Height_Main_Res, " _
                        & "Meas_Height_Spec_Val, " _
                        & "Meas_Height_1_Res, " _
                        & "Meas_Height_1_Val, " _
                        & "Meas_Height_2_Res, " _
                        & "Meas_Height_2_Val, " _
                        & "Meas_Height_3_Res, " _
                        & "Meas_Height_3_Val, " _
                        & "Meas_Height_4_Res, " _
                        & "Meas_Height_4_Val, " _
                        & "Meas_Height_5_Res, " _
                        & "Meas_Height_5_Val, " _
                        & "Meas_Width_Main_Res, " _
                        & "Meas_Width_Spec_Val, " _
                        & "Meas_Width_1_Res, " _
                        & "Meas_Width_1_Val, " _
                        & "Meas_Width_2_Res, " _
                        & "Meas_Width_2_Val, " _
                        & "Meas_Width_3_Res, " _
                        & "Meas_Width_3_Val, " _
                        & "Meas_Width_4_Res, " _
                        & "Meas_Width_4_Val, " _
                        & "Meas_Width_5_Res, " _
                        & "Meas_Width_5_Val, " _
                        & "Vacuum_Main_Res, " _
                        & "Vacuum_Spec_Val, " _
                        & "Vacuum_Time_Val, " _
                        & "Vacuum_Val, " _
                        & "IL_Check_Main_Res, " _
                        & "IL_Check_Spec_Val, " _
                        & "IL_Check_OK_Val, " _
                        & "IL_Check_KO_Val_1, " _
                        & "IL_Check_KO_Val_2, " _
                        & "IL_Check_Humidity_Val, " _
                        & "IL_Check_Atmophere_Val, " _
                        & "IL_Check_Temperature_Val, " _
                        & "Meas_Dist_Main_Res, " _
                        & "Meas_Dist_Hight_Spec_Val, " _
                        & "Meas_Dist_Hight_Val, " _
                        & "Meas_Dist_Width_Spec_Val, " _
                        & "Meas_Dist_Width_Val, " _
                        & "Scrap_Code) " _
                        & "VALUES " _
                        & "(@ID_Machine," _
                        & "@Date," _
                        & "@Hour," _
                        & "@QR_Code," _
                        & "@Cod_Mod," _
                        & "@Serial_Number," _
                        & "@Meas_Height_Main_Res," _
                        & "@Meas_Height_Spec_Val," _
                        & "@Meas_Height_1_Res," _
                        & "@Meas_Height_1_Val," _
                        & "@Meas_Height_2_Res," _
                        & "@Meas_Height_2_Val," _
                        & "@Meas_Height_3_Res," _
                        & "@Meas_Height_3_Val," _
                        & "@Meas_Height_4_Res," _
                        & "@Meas_Height_4_Val," _
                        & "@Meas_Height_5_Res," _
                        & "@Meas_Height_5_Val," _
                        & "@Meas_Width_Main_Res," _
                        & "@Meas_Width_Spec_Val," _
                        & "@Meas_Width_1_Res," _
                        & "@Meas_Width_1_Val," _
                        & "@Meas_Width_2_Res," _
                        & "@Meas_Width_2_Val," _
                        & "@Meas_Width_3_Res," _
                        & "@Meas_Width_3_Val," _
                        & "@Meas_Width_4_Res," _
                        & "@Meas_Width_4_Val," _
                        & "@Meas_Width_5_Res," _
                        & "@Meas_Width_5_Val," _
                        & "@Vacuum_Main_Res," _
                        & "@Vacuum_Spec_Val," _
                        & "@Vacuum_Time_Val," _
                        & "@Vacuum_Val," _
                        & "@IL_Check_Main_Res," _
                        & "@IL_Check_Spec_Val," _
                        & "@IL_Check_OK_Val," _
                        & "@IL_Check_KO_Val_1," _
                        & "@IL_Check_KO_Val_2," _
                        & "@IL_Check_Humidity_Val," _
                        & "@IL_Check_Atmophere_Val," _
                        & "@IL_Check_Temperature_Val," _
                        & "@Meas_Dist_Main_Res," _
                        & "@Meas_Dist_Hight_Spec_Val," _
                        & "@Meas_Dist_Hight_Val," _
                        & "@Meas_Dist_Width_Spec_Val," _
                        & "@Meas_Dist_Width_Val," _
                        & "@Scrap_Code)"
                    ' Built and filled with parameters even when the summary row failed. Only the
                    ' gate at the top of the next Try decides whether it is sent.
                    Dim MyCommandIL1OBJ As New System.Data.SqlClient.SqlCommand(SqlQueryIL1OBJ, ConnEvanet)
                    MyCommandIL1OBJ.Parameters.AddWithValue("@ID_Machine", ToSqlParameterValue(il1idmachine))
                    ' Date and Hour are fetched again rather than reused from the first insert, so
                    ' each of the two rows of one record takes the values of its own calls.
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Date", ToSqlParameterValue(Sdate()))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Hour", ToSqlParameterValue(Shour()))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@QR_Code", ToSqlParameterValue(il1qrcode))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Cod_Mod", ToSqlParameterValue(il1codmod))
                    ' Serial_Number exists only in this table, because the summary row has no
                    ' column for it.
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Serial_Number", ToSqlParameterValue(il1ilserialno))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_Main_Res", ToSqlParameterValue(il1ilhgtmainres))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_Spec_Val", ToSqlParameterValue(il1ilhgtspecval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_1_Res", ToSqlParameterValue(il1ilhgt1res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_1_Val", ToSqlParameterValue(il1ilhgt1val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_2_Res", ToSqlParameterValue(il1ilhgt2res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_2_Val", ToSqlParameterValue(il1ilhgt2val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_3_Res", ToSqlParameterValue(il1ilhgt3res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_3_Val", ToSqlParameterValue(il1ilhgt3val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_4_Res", ToSqlParameterValue(il1ilhgt4res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_4_Val", ToSqlParameterValue(il1ilhgt4val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_5_Res", ToSqlParameterValue(il1ilhgt5res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Height_5_Val", ToSqlParameterValue(il1ilhgt5val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_Main_Res", ToSqlParameterValue(il1ilwdtmainres))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_Spec_Val", ToSqlParameterValue(il1ilwdtspecval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_1_Res", ToSqlParameterValue(il1ilwdt1res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_1_Val", ToSqlParameterValue(il1ilwdt1val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_2_Res", ToSqlParameterValue(il1ilwdt2res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_2_Val", ToSqlParameterValue(il1ilwdt2val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_3_Res", ToSqlParameterValue(il1ilwdt3res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_3_Val", ToSqlParameterValue(il1ilwdt3val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_4_Res", ToSqlParameterValue(il1ilwdt4res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_4_Val", ToSqlParameterValue(il1ilwdt4val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_5_Res", ToSqlParameterValue(il1ilwdt5res))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Width_5_Val", ToSqlParameterValue(il1ilwdt5val))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Vacuum_Main_Res", ToSqlParameterValue(il1ilvacuummainres))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Vacuum_Spec_Val", ToSqlParameterValue(il1ilvacuumspecval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Vacuum_Time_Val", ToSqlParameterValue(il1ilvacuumtimeval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Vacuum_Val", ToSqlParameterValue(il1ilvacuumval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@IL_Check_Main_Res", ToSqlParameterValue(il1ililcheckmainres))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@IL_Check_Spec_Val", ToSqlParameterValue(il1ililcheckspecval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@IL_Check_OK_Val", ToSqlParameterValue(il1ililcheckokval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@IL_Check_KO_Val_1", ToSqlParameterValue(il1ililcheckkoval1))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@IL_Check_KO_Val_2", ToSqlParameterValue(il1ililcheckkoval2))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@IL_Check_Humidity_Val", ToSqlParameterValue(il1ililcheckhumidityval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@IL_Check_Atmophere_Val", ToSqlParameterValue(il1ililcheckatmval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@IL_Check_Temperature_Val", ToSqlParameterValue(il1ililchecktempval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Dist_Main_Res", ToSqlParameterValue(il1ildimmsmainres))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Dist_Hight_Spec_Val", ToSqlParameterValue(il1ildimmshgtspecval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Dist_Hight_Val", ToSqlParameterValue(il1ildimmshgtval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Dist_Width_Spec_Val", ToSqlParameterValue(il1ildimmswdtspecval))
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Meas_Dist_Width_Val", ToSqlParameterValue(il1ildimmswdtval))
                    ' Scrap_Code gets the same copy that went into Cod_Result of the summary row,
                    ' so the two tables agree on it.
                    MyCommandIL1OBJ.Parameters.AddWithValue("@Scrap_Code", ToSqlParameterValue(il1ilcodscrap))
                    Try
                        ' Exit Try jumps straight to the Finally when the summary row was not
                        ' stored. No detail row is written, and Close runs on a connection that is
                        ' already closed, which SqlConnection accepts without error.
                        If Not StoredIL1 Then Exit Try
                        ' Opened only after the gate, so a skipped detail row costs no round trip
                        ' to the server.
                        ConnEvanet.Open()
                        MyCommandIL1OBJ.ExecuteNonQuery()
                        ' Repeats the first Try's display with the same values, so after both
                        ' inserts succeed the screen changes only by a later time stamp.
                        LabelIDTIL1.Text = DateTime.Now
                        LabelIDTIL1.BackColor = Color.FromArgb(128, 255, 128)
                        LabelIQRIL1.Text = il1qrcode
                        LabelIPNIL1.Text = il1codmod
                        If il1ilhgtmainres = 1 Then
                            LabelIDHIL1.Text = "OK"
                        ElseIf il1ilhgtmainres = 2 Then
                            LabelIDHIL1.Text = "KO"
                        Else
                            LabelIDHIL1.Text = il1ilhgtmainres
                        End If
                        If il1ilwdtmainres = 1 Then
                            LabelIDWIL1.Text = "OK"
                        ElseIf il1ilwdtmainres = 2 Then
                            LabelIDWIL1.Text = "KO"
                        Else
                            LabelIDWIL1.Text = il1ilwdtmainres
                        End If
                        If il1ildimmsmainres = 1 Then
                            LabelIDMIL1.Text = "OK"
                        ElseIf il1ildimmsmainres = 2 Then
                            LabelIDMIL1.Text = "KO"
                        Else
                            LabelIDMIL1.Text = il1ildimmsmainres
                        End If
                        If il1ilvacuummainres = 1 Then
                            LabelIVMIL1.Text = "OK"
                        ElseIf il1ilvacuummainres = 2 Then
                            LabelIVMIL1.Text = "KO"
                        Else
                            LabelIVMIL1.Text = il1ilvacuummainres
                        End If
                        If il1ililcheckmainres = 1 Then
                            LabelILKIL1.Text = "OK"
                        ElseIf il1ililcheckmainres = 2 Then
                            LabelILKIL1.Text = "KO"
                        Else
                            LabelILKIL1.Text = il1ililcheckmainres
                        End If
                        LabelISCIL1.Text = il1ilcodscrap
                    Catch ex As Exception
                        ' Reached only after the summary row was stored. A red status here
                        ' therefore means that SLS_NAI_OBJ_INNER_LEAK holds the record while
                        ' OBJ_RS_INNER_LEAK does not, or that the display code itself threw.
                        LabelIDTIL1.Text = "Errore DB"
                        LabelIDTIL1.BackColor = Color.FromArgb(255, 128, 128)
                        LabelIQRIL1.Text = ""
                        LabelIPNIL1.Text = ""
                        LabelIDHIL1.Text = ""
                        LabelIDWIL1.Text = ""
                        LabelIDMIL1.Text = ""
                        LabelIVMIL1.Text = ""
                        LabelILKIL1.Text = ""
                        LabelISCIL1.Text = ""
                    Finally
                        ConnEvanet.Close()
                    End Try
                    ' Set whether either insert worked. A record whose detail row failed is not
                    ' written again, and neither is its summary row.
                    RS1_IL_TO_PLC_DATA_RCV = True
                End If
                ' Re-arms the RS1 inner leak group once its ready flag is False, using the same
                ' level check as the core assembly groups.
                If RS1_IL_TO_PLC_DATA_RCV = True And RS1_IL_FRM_PLC_DATA_READY = False Then RS1_IL_TO_PLC_DATA_RCV = False
                'INNER LEAK LINE 2
                If RS2_IL_FRM_PLC_DATA_READY = True And RS2_IL_TO_PLC_DATA_RCV = False Then
                    ' Mirrors the RS1 inner leak group with the RS2_IL_ fields, the il2 copies and
                    ' the IL2 labels. Both tables are shared with RS1, and "RS2_INNER_LEAK" in
                    ' ID_Machine is what separates its rows.
                    il2idmachine = "RS2_INNER_LEAK"
                    il2qrcode = RS2_IL_FRM_PLC_QR_CODE
                    il2codmod = RS2_IL_FRM_PLC_PART_NUMBER
                    il2ilserialno = RS2_IL_FRM_PLC_SERIAL_NO
                    il2ilcodscrap = RS2_IL_FRM_PLC_COD_SCRAP
                    il2ildimmshgtspecval = RS2_IL_FRM_PLC_DIM_MEASURE_HEIGHT_SPEC_VALUE
                    il2ildimmshgtval = RS2_IL_FRM_PLC_DIM_MEASURE_HEIGHT_VALUE
                    il2ildimmsmainres = RS2_IL_FRM_PLC_DIM_MEASURE_MAIN_RESULT
                    il2ildimmswdtspecval = RS2_IL_FRM_PLC_DIM_MEASURE_WIDTH_SPEC_VALUE
                    il2ildimmswdtval = RS2_IL_FRM_PLC_DIM_MEASURE_WIDTH_VALUE
                    il2ilhgt1res = RS2_IL_FRM_PLC_HEIGHT_1_RESULT
                    il2ilhgt1val = RS2_IL_FRM_PLC_HEIGHT_1_VALUE
                    il2ilhgt2res = RS2_IL_FRM_PLC_HEIGHT_2_RESULT
                    il2ilhgt2val = RS2_IL_FRM_PLC_HEIGHT_2_VALUE
                    il2ilhgt3res = RS2_IL_FRM_PLC_HEIGHT_3_RESULT
                    il2ilhgt3val = RS2_IL_FRM_PLC_HEIGHT_3_VALUE
                    il2ilhgt4res = RS2_IL_FRM_PLC_HEIGHT_4_RESULT
                    il2ilhgt4val = RS2_IL_FRM_PLC_HEIGHT_4_VALUE
                    il2ilhgt5res = RS2_IL_FRM_PLC_HEIGHT_5_RESULT
                    il2ilhgt5val = RS2_IL_FRM_PLC_HEIGHT_5_VALUE
                    il2ilhgtmainres = RS2_IL_FRM_PLC_HEIGHT_MAIN_RESULT
                    il2ilhgtspecval = RS2_IL_FRM_PLC_HEIGHT_SPEC_VALUE
                    il2ilwdt1res = RS2_IL_FRM_PLC_WIDTH_1_RESULT
                    il2ilwdt1val = RS2_IL_FRM_PLC_WIDTH_1_VALUE
                    il2ilwdt2res = RS2_IL_FRM_PLC_WIDTH_2_RESULT
                    il2ilwdt2val = RS2_IL_FRM_PLC_WIDTH_2_VALUE
                    il2ilwdt3res = RS2_IL_FRM_PLC_WIDTH_3_RESULT
                    il2ilwdt3val = RS2_IL_FRM_PLC_WIDTH_3_VALUE
                    il2ilwdt4res = RS2_IL_FRM_PLC_WIDTH_4_RESULT
                    il2ilwdt4val = RS2_IL_FRM_PLC_WIDTH_4_VALUE
                    il2ilwdt5res = RS2_IL_FRM_PLC_WIDTH_5_RESULT
                    il2ilwdt5val = RS2_IL_FRM_PLC_WIDTH_5_VALUE
                    il2ilwdtmainres = RS2_IL_FRM_PLC_WIDTH_MAIN_RESULT
                    il2ilwdtspecval = RS2_IL_FRM_PLC_WIDTH_SPEC_VALUE
                    il2ililcheckhumidityval = RS2_IL_FRM_PLC_IL_CHECK_HUMIDITY_VALUE
                    il2ililcheckkoval1 = RS2_IL_FRM_PLC_IL_CHECK_KO_VALUE_1
                    il2ililcheckkoval2 = RS2_IL_FRM_PLC_IL_CHECK_KO_VALUE_2
                    il2ililcheckmainres = RS2_IL_FRM_PLC_IL_CHECK_MAIN_RESULT
                    il2ililcheckokval = RS2_IL_FRM_PLC_IL_CHECK_OK_VALUE
                    il2ililcheckspecval = RS2_IL_FRM_PLC_IL_CHECK_SPEC_VALUE
                    il2ililchecktempval = RS2_IL_FRM_PLC_IL_CHECK_TEMP_VALUE
                    il2ililcheckatmval = RS2_IL_FRM_PLC_IL_CHECK_ATM_VALUE
                    il2ilvacuummainres = RS2_IL_FRM_PLC_VACUUM_MAIN_RESULT
                    il2ilvacuumspecval = RS2_IL_FRM_PLC_VACUUM_SPEC_VALUE
                    il2ilvacuumtimeval = RS2_IL_FRM_PLC_VACUUM_TIME_VALUE
                    il2ilvacuumval = RS2_IL_FRM_PLC_VACUUM_VALUE
                    ' Text identical to the RS1 summary insert, so any change to the
                    ' SLS_NAI_OBJ_INNER_LEAK columns must be made in both places.
                    Dim SqlQueryIL2 As String = "INSERT INTO SLS_NAI_OBJ_INNER_LEAK " _
                        & "(ID_Machine, " _
                        & "Date, " _
                        & "Hour, " _
                        & "QR_Code, " _
                        & "Cod_Mod, " _
                        & "Cod_Result, " _
                        & "SLS_Transferred, " _
                        & "NAI_Transferred) " _
                        & "VALUES " _
                        & "(@ID_Machine," _
                        & "@Date," _
                        & "@Hour," _
                        & "@QR_Code," _
                        & "@Cod_Mod," _
                        & "@Cod_Result,'0','0')"
                    Dim MyCommandIL2 As New System.Data.SqlClient.SqlCommand(SqlQueryIL2, ConnEvanet)
                    MyCommandIL2.Parameters.AddWithValue("@ID_Machine", ToSqlParameterValue(il2idmachine))
                    MyCommandIL2.Parameters.AddWithValue("@Date", ToSqlParameterValue(Sdate()))
                    MyCommandIL2.Parameters.AddWithValue("@Hour", ToSqlParameterValue(Shour()))
                    MyCommandIL2.Parameters.AddWithValue("@QR_Code", ToSqlParameterValue(il2qrcode))
                    MyCommandIL2.Parameters.AddWithValue("@Cod_Mod", ToSqlParameterValue(il2codmod))
                    MyCommandIL2.Parameters.AddWithValue("@Cod_Result", ToSqlParameterValue(il2ilcodscrap))
                    ' Gates the OBJ_RS_INNER_LEAK insert for this group the same way StoredIL1
                    ' does for RS1. It is declared inside the If, so it starts False for every
                    ' record.
                    Dim StoredIL2 As Boolean = False
                    Try
                        ConnEvanet.Open()
                        MyCommandIL2.ExecuteNonQuery()
                        StoredIL2 = True
                        ' This time stamp and the labels below are overwritten by the second Try
                        ' whenever the detail row is sent.
                        LabelIDTIL2.Text = DateTime.Now
                        LabelIDTIL2.BackColor = Color.FromArgb(128, 255, 128)
                        LabelIQRIL2.Text = il2qrcode
                        LabelIPNIL2.Text = il2codmod
                        If il2ilhgtmainres = 1 Then
                            LabelIDHIL2.Text = "OK"
                        ElseIf il2ilhgtmainres = 2 Then
                            LabelIDHIL2.Text = "KO"
                        Else
                            LabelIDHIL2.Text = il2ilhgtmainres
                        End If
                        If il2ilwdtmainres = 1 Then
                            LabelIDWIL2.Text = "OK"
                        ElseIf il2ilwdtmainres = 2 Then
                            LabelIDWIL2.Text = "KO"
                        Else
                            LabelIDWIL2.Text = il2ilwdtmainres
                        End If
                        If il2ildimmsmainres = 1 Then
                            LabelIDMIL2.Text = "OK"
                        ElseIf il2ildimmsmainres = 2 Then
                            LabelIDMIL2.Text = "KO"
                        Else
                            LabelIDMIL2.Text = il2ildimmsmainres
                        End If
                        If il2ilvacuummainres = 1 Then
                            LabelIVMIL2.Text = "OK"
                        ElseIf il2ilvacuummainres = 2 Then
                            LabelIVMIL2.Text = "KO"
                        Else
                            LabelIVMIL2.Text = il2ilvacuummainres
                        End If
                        If il2ililcheckmainres = 1 Then
                            LabelILKIL2.Text = "OK"
                        ElseIf il2ililcheckmainres = 2 Then
                            LabelILKIL2.Text = "KO"
                        Else
                            LabelILKIL2.Text = il2ililcheckmainres
                        End If
                        LabelISCIL2.Text = il2ilcodscrap
                    Catch ex As Exception
                        LabelIDTIL2.Text = "Errore DB"
                        LabelIDTIL2.BackColor = Color.FromArgb(255, 128, 128)
                        LabelIQRIL2.Text = ""
                        LabelIPNIL2.Text = ""
                        LabelIDHIL2.Text = ""
                        LabelIDWIL2.Text = ""
                        LabelIDMIL2.Text = ""
                        LabelIVMIL2.Text = ""
                        LabelILKIL2.Text = ""
                        LabelISCIL2.Text = ""
                    Finally
                        ' Closed here so that the detail insert's Open starts from a closed
                        ' connection.
                        ConnEvanet.Close()
                    End Try
                    ' This detail query is a copy of the RS1 one. A column added to
                    ' OBJ_RS_INNER_LEAK must be added to both copies, each with its placeholder
                    ' and its parameter.
                    Dim SqlQueryIL2OBJ As String = "INSERT INTO OBJ_RS_INNER_LEAK " _
                        & "(ID_Machine, " _
                        & "Date, " _
                        & "Hour, " _
                        & "QR_Code, " _
                        & "Cod_Mod, " _
                        & "Serial_Number, " _
                        & "Meas_Height_Main_Res, " _
                        & "Meas_Height_Spec_Val, " _
                        & "Meas_Height_1_Res, " _
                        & "Meas_Height_1_Val, " _
                        & "Meas_Height_2_Res, " _
                        & "Meas_Height_2_Val, " _
                        & "Meas_Height_3_Res, " _
                        & "Meas_Height_3_Val, " _
                        & "Meas_Height_4_Res, " _
                        & "Meas_Height_4_Val, " _
                        & "Meas_Height_5_Res, " _
                        & "Meas_Height_5_Val, " _
                        & "Meas_Width_Main_Res, " _
                        & "Meas_Width_Spec_Val, " _
                        & "Meas_Width_1_Res, " _
                        & "Meas_Width_1_Val, " _
                        & "Meas_Width_2_Res, " _
                        & "Meas_Width_2_Val, " _
                        & "Meas_Width_3_Res, " _
                        & "Meas_Width_3_Val, " _
                        & "Meas_Width_4_Res, " _
                        & "Meas_Width_4_Val, " _
                        & "Meas_Width_5_Res, " _
                        & "Meas_Width_5_Val, " _
                        & "Vacuum_Main_Res, " _
                        & "Vacuum_Spec_Val, " _
                        & "Vacuum_Time_Val, " _
                        & "Vacuum_Val, " _
                        & "IL_Check_Main_Res, " _
                        & "IL_Check_Spec_Val, " _
                        & "IL_Check_OK_Val, " _
                        & "IL_Check_KO_Val_1, " _
                        & "IL_Check_KO_Val_2, " _
                        & "IL_Check_Humidity_Val, " _
                        & "IL_Check_Atmophere_Val, " _
                        & "IL_Check_Temperature_Val, " _
                        & "Meas_Dist_Main_Res, " _
                        & "Meas_Dist_Hight_Spec_Val, " _
                        & "Meas_Dist_Hight_Val, " _
                        & "Meas_Dist_Width_Spec_Val, " _
                        & "Meas_Dist_Width_Val, " _
                        & "Scrap_Code) " _
                        & "VALUES " _
                        & "(@ID_Machine," _
                        & "@Date," _
                        & "@Hour," _
                        & "@QR_Code," _
                        & "@Cod_Mod," _
                        & "@Serial_Number," _
                        & "@Meas_Height_Main_Res," _
                        & "@Meas_Height_Spec_Val," _
                        & "@Meas_Height_1_Res," _
                        & "@Meas_Height_1_Val," _
                        & "@Meas_Height_2_Res," _
                        & "@Meas_Height_2_Val," _
                        & "@Meas_Height_3_Res," _
                        & "@Meas_Height_3_Val," _
                        & "@Meas_Height_4_Res," _
                        & "@Meas_Height_4_Val," _
                        & "@Meas_Height_5_Res," _
                        & "@Meas_Height_5_Val," _
                        & "@Meas_Width_Main_Res," _
                        & "@Meas_Width_Spec_Val," _
                        & "@Meas_Width_1_Res," _
                        & "@Meas_Width_1_Val," _
                        & "@Meas_Width_2_Res," _
                        & "@Meas_Width_2_Val," _
                        & "@Meas_Width_3_Res," _
                        & "@Meas_Width_3_Val," _
                        & "@Meas_Width_4_Res," _
                        & "@Meas_Width_4_Val," _
                        & "@Meas_Width_5_Res," _
                        & "@Meas_Width_5_Val," _
                        & "@Vacuum_Main_Res," _
                        & "@Vacuum_Spec_Val," _
                        & "@Vacuum_Time_Val," _
                        & "@Vacuum_Val," _
                        & "@IL_Check_Main_Res," _
                        & "@IL_Check_Spec_Val," _
                        & "@IL_Check_OK_Val," _
                        & "@IL_Check_KO_Val_1," _
                        & "@IL_Check_KO_Val_2," _
                        & "@IL_Check_Humidity_Val," _
                        & "@IL_Check_Atmophere_Val," _
                        & "@IL_Check_Temperature_Val," _
                        & "@Meas_Dist_Main_Res," _
                        & "@Meas_Dist_Hight_Spec_Val," _
                        & "@Meas_Dist_Hight_Val," _
                        & "@Meas_Dist_Width_Spec_Val," _
                        & "@Meas_Dist_Width_Val," _
                        & "@Scrap_Code)"
                    Dim MyCommandIL2OBJ As New System.Data.SqlClient.SqlCommand(SqlQueryIL2OBJ, ConnEvanet)
                    ' Parameters are matched to placeholders by name, so their order does not
                    ' matter, but each placeholder needs one. A missing one makes ExecuteNonQuery
                    ' throw, which lands in the Catch below after the summary row has already been
                    ' stored.
                    MyCommandIL2OBJ.Parameters.AddWithValue("@ID_Machine", ToSqlParameterValue(il2idmachine))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Date", ToSqlParameterValue(Sdate()))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Hour", ToSqlParameterValue(Shour()))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@QR_Code", ToSqlParameterValue(il2qrcode))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Cod_Mod", ToSqlParameterValue(il2codmod))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Serial_Number", ToSqlParameterValue(il2ilserialno))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_Main_Res", ToSqlParameterValue(il2ilhgtmainres))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_Spec_Val", ToSqlParameterValue(il2ilhgtspecval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_1_Res", ToSqlParameterValue(il2ilhgt1res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_1_Val", ToSqlParameterValue(il2ilhgt1val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_2_Res", ToSqlParameterValue(il2ilhgt2res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_2_Val", ToSqlParameterValue(il2ilhgt2val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_3_Res", ToSqlParameterValue(il2ilhgt3res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_3_Val", ToSqlParameterValue(il2ilhgt3val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_4_Res", ToSqlParameterValue(il2ilhgt4res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_4_Val", ToSqlParameterValue(il2ilhgt4val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_5_Res", ToSqlParameterValue(il2ilhgt5res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Height_5_Val", ToSqlParameterValue(il2ilhgt5val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_Main_Res", ToSqlParameterValue(il2ilwdtmainres))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_Spec_Val", ToSqlParameterValue(il2ilwdtspecval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_1_Res", ToSqlParameterValue(il2ilwdt1res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_1_Val", ToSqlParameterValue(il2ilwdt1val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_2_Res", ToSqlParameterValue(il2ilwdt2res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_2_Val", ToSqlParameterValue(il2ilwdt2val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_3_Res", ToSqlParameterValue(il2ilwdt3res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_3_Val", ToSqlParameterValue(il2ilwdt3val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_4_Res", ToSqlParameterValue(il2ilwdt4res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_4_Val", ToSqlParameterValue(il2ilwdt4val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_5_Res", ToSqlParameterValue(il2ilwdt5res))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Width_5_Val", ToSqlParameterValue(il2ilwdt5val))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Vacuum_Main_Res", ToSqlParameterValue(il2ilvacuummainres))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Vacuum_Spec_Val", ToSqlParameterValue(il2ilvacuumspecval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Vacuum_Time_Val", ToSqlParameterValue(il2ilvacuumtimeval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Vacuum_Val", ToSqlParameterValue(il2ilvacuumval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@IL_Check_Main_Res", ToSqlParameterValue(il2ililcheckmainres))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@IL_Check_Spec_Val", ToSqlParameterValue(il2ililcheckspecval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@IL_Check_OK_Val", ToSqlParameterValue(il2ililcheckokval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@IL_Check_KO_Val_1", ToSqlParameterValue(il2ililcheckkoval1))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@IL_Check_KO_Val_2", ToSqlParameterValue(il2ililcheckkoval2))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@IL_Check_Humidity_Val", ToSqlParameterValue(il2ililcheckhumidityval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@IL_Check_Atmophere_Val", ToSqlParameterValue(il2ililcheckatmval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@IL_Check_Temperature_Val", ToSqlParameterValue(il2ililchecktempval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Dist_Main_Res", ToSqlParameterValue(il2ildimmsmainres))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Dist_Hight_Spec_Val", ToSqlParameterValue(il2ildimmshgtspecval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Dist_Hight_Val", ToSqlParameterValue(il2ildimmshgtval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Dist_Width_Spec_Val", ToSqlParameterValue(il2ildimmswdtspecval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Meas_Dist_Width_Val", ToSqlParameterValue(il2ildimmswdtval))
                    MyCommandIL2OBJ.Parameters.AddWithValue("@Scrap_Code", ToSqlParameterValue(il2ilcodscrap))
                    Try
                        ' Skips the detail row when the RS2 summary row failed. The Finally still
                        ' closes the connection.
                        If Not StoredIL2 Then Exit Try
                        ConnEvanet.Open()
                        ' The insert runs only when StoredIL2 is True, so every OBJ_RS_INNER_LEAK
                        ' row for RS2 has a matching summary row written just before it.
                        MyCommandIL2OBJ.ExecuteNonQuery()
                        LabelIDTIL2.Text = DateTime.Now
                        LabelIDTIL2.BackColor = Color.FromArgb(128, 255, 128)
                        LabelIQRIL2.Text = il2qrcode
                        LabelIPNIL2.Text = il2codmod
                        If il2ilhgtmainres = 1 Then
                            LabelIDHIL2.Text = "OK"
                        ElseIf il2ilhgtmainres = 2 Then
                            LabelIDHIL2.Text = "KO"
                        Else
                            LabelIDHIL2.Text = il2ilhgtmainres
                        End If
                        If il2ilwdtmainres = 1 Then
                            LabelIDWIL2.Text = "OK"
                        ElseIf il2ilwdtmainres = 2 Then
                            LabelIDWIL2.Text = "KO"
                        Else
                            LabelIDWIL2.Text = il2ilwdtmainres
                        End If
                        If il2ildimmsmainres = 1 Then
                            LabelIDMIL2.Text = "OK"
                        ElseIf il2ildimmsmainres = 2 Then
                            LabelIDMIL2.Text = "KO"
                        Else
                            LabelIDMIL2.Text = il2ildimmsmainres
                        End If
                        If il2ilvacuummainres = 1 Then
                            LabelIVMIL2.Text = "OK"
                        ElseIf il2ilvacuummainres = 2 Then
                            LabelIVMIL2.Text = "KO"
                        Else
                            LabelIVMIL2.Text = il2ilvacuummainres
                        End If
                        If il2ililcheckmainres = 1 Then
                            LabelILKIL2.Text = "OK"
                        ElseIf il2ililcheckmainres = 2 Then
                            LabelILKIL2.Text = "KO"
                        Else
                            LabelILKIL2.Text = il2ililcheckmainres
                        End If
                        LabelISCIL2.Text = il2ilcodscrap
                    Catch ex As Exception
                        ' As for RS1, a red status here follows a stored summary row.
                        LabelIDTIL2.Text = "Errore DB"
                        LabelIDTIL2.BackColor = Color.FromArgb(255, 128, 128)
                        LabelIQRIL2.Text = ""
                        LabelIPNIL2.Text = ""
                        LabelIDHIL2.Text = ""
                        LabelIDWIL2.Text = ""
                        LabelIDMIL2.Text = ""
                        LabelIVMIL2.Text = ""
                        LabelILKIL2.Text = ""
                        LabelISCIL2.Text = ""
                    Finally
                        ConnEvanet.Close()
                    End Try
                    ' Set after both attempts regardless of their outcome, which ends this record
                    ' for the RS2 inner leak group.
                    RS2_IL_TO_PLC_DATA_RCV = True
                End If
                ' Last check of the pass. The lock on objlockdt is released right after it.
                If RS2_IL_TO_PLC_DATA_RCV = True And RS2_IL_FRM_PLC_DATA_READY = False Then RS2_IL_TO_PLC_DATA_RCV = False
            End SyncLock
            ' The pause is taken outside the SyncLock, so other code that locks objlockdt gets
            ' about 500 ms between passes. Only flag levels are read, once per pass, so a ready
            ' flag that rises and falls again within one pause and the pass around it is not seen.
            Threading.Thread.Sleep(500)
        Loop While ThLoopProcess
    End Sub

    ''' <summary>
    ''' Turns any value into a String before it is handed to AddWithValue. Numbers and dates are
    ''' formatted with the current culture, and SQL Server then parses that text. For example, a
    ''' Double 12.5 becomes "12.5" or "12,5" depending on that culture.
    ''' </summary>
    Private Shared Function ToSqlParameterValue(ByVal Value As Object) As String
        ' Concatenating with "" turns Nothing into an empty string, so no parameter is left with a
        ' Nothing value, which SqlClient would report as a parameter that was not supplied.
        Return Value & ""
    End Function

End Class
