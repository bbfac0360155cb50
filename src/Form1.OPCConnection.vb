Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "FUNZIONI MENU STRIP"
    ' Connessione OPC
    Private Sub ConnettiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConnettiToolStripMenuItem.Click
        ' Connetti also works as a reconnect: OPC_Connect first tears down any live session and
        ' its three threads, then rebuilds the server object, group and tags. If the new attempt
        ' fails, the application stays disconnected even though it was connected before the click.
        OPC_Connect()
    End Sub

    ' Disconnessione OPC
    Private Sub DisconnettiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisconnettiToolStripMenuItem.Click
        ' Clicking Disconnetti when no server is connected is harmless, because OPC_Disconnect
        ' leaves at its guard without touching the threads, the group boxes or the labels.
        OPC_Disconnect()
    End Sub

    ' Start del Thread
    Private Sub AbilitaAcquisizioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbilitaAcquisizioneToolStripMenuItem.Click
        ' NAIStartThread creates a new worker each time and then disables this entry. Form1_Load
        ' also starts acquisition, so this entry is only enabled after Disabilita has been used. A
        ' previous worker that is still sleeping ends at its loop check, because ThrendAcqNAI now
        ' refers to the new thread.
        NAIStartThread()
    End Sub

    ' Stop dei Thread
    Private Sub DisabilitaAcquisizioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisabilitaAcquisizioneToolStripMenuItem.Click
        ' The label reads OFF as soon as this runs, but a copy cycle already under way still
        ' finishes its inserts and marks its rows before the worker notices the cleared flag.
        NAIStopThread()
    End Sub
#End Region
#Region "FUNZIONI ASSOCIAZZIONE VARIABILI"
    'Funzione che prende la data
    Public Function Sdate() As String
        ' Builds the date as year-month-day. The year is used as is, and month and day are padded
        ' to two digits, so month 3 and day 7 give "03" and "07".
        Dim nowDate As Object = DateTime.Now
        ' nowDate is typed Object, so year, month and day are resolved by late binding at run
        ' time, and VB matches them to Year, Month and Day without regard to case. The year is
        ' never padded, so the result has ten characters only for four-digit years.
        Dim anno As Object = CStr(nowDate.year)
        Dim mese As Object = CStr(nowDate.month)
        Dim giorno As Object = CStr(nowDate.day)
        ' One leading zero is enough, because month and day never exceed two digits.
        If Len(mese) = 1 Then mese = "0" & mese
        ' With month 11 and day 5, the padding leaves "11" unchanged and turns "5" into "05".
        If Len(giorno) = 1 Then giorno = "0" & giorno
        ' The hyphen-separated, zero-padded form sorts correctly as text. Sdate and Shour each
        ' read the clock separately, so calling one after the other near midnight can pair a time
        ' with the wrong day.
        Return anno & "-" & mese & "-" & giorno
    End Function

    'Funzione che prende l'ora
    Public Function Shour() As String
        ' Builds the time as hh:mm:ss on a 24-hour clock, since Hour returns 0 to 23. Each part is
        ' padded to two digits, so 9, 5 and 7 give "09:05:07". All three come from one reading.
        Dim nowTime As Date = Now
        ' Hour, Minute and Second are Visual Basic runtime functions that take the Date passed in,
        ' so all three parts come from the single nowTime value.
        Dim ora As Object = CStr(Hour(nowTime))
        Dim minuti As Object = CStr(Minute(nowTime))
        Dim secondi As Object = CStr(Second(nowTime))
        If Len(ora) = 1 Then ora = "0" & ora
        If Len(minuti) = 1 Then minuti = "0" & minuti
        If Len(secondi) = 1 Then secondi = "0" & secondi
        Return ora & ":" & minuti & ":" & secondi
    End Function

    ' Funzione che connette l'OPC
    Private Sub OPC_Connect()
        ' A connection already made is closed first, with its threads, so that none is left running.
        OPC_Disconnect()
        ' Each call replaces opc_Server with a new server object.
        opc_Server = New OPCAutomation.OPCServer
        If opc_Server Is Nothing Then
            MsgBox("Server Non Creato", MsgBoxStyle.Critical, "")
            Exit Sub
        End If
        ' Only Connect is guarded here. An exception from New above, or from any AddItem below, is
        ' not caught in this method and reaches the caller, which is Form1_Load or the Connetti
        ' menu handler.
        Try
            ' This is the ProgID of the OPC server the tags below are registered on. The call
            ' throws when the server cannot be reached, and the Catch handles that.
            opc_Server.Connect("OPCServer.WinCC")
        Catch ex As Exception
            ' Clearing the server here makes OPC_Disconnect exit at its guard, so it does not
            ' reach threads this call never started.
            opc_Server = Nothing
            ' The message appears after the server reference has been cleared. The labels keep
            ' whatever OPC_Disconnect last set: DISCONNESSO if a connection existed before this
            ' call, otherwise their designer values.
            MsgBox("Connessione a OPCServer Fallita", MsgBoxStyle.Critical, "")
            ' Leaving here means Bitlife, OPC_RW and Process are not started. The acquisition
            ' thread started by NAIStartThread does not depend on OPC, so it keeps copying
            ' database rows.
            Exit Sub
        End Try
        ' The station panels are enabled only once the connection succeeds, and OPC_Disconnect
        ' disables them again.
        LabelCONN.Text = "CONNESSO"
        ' Light green marks a live connection. OPC_Disconnect switches it to light red.
        LabelCONN.BackColor = Color.FromArgb(128, 255, 128)
        ' The panels and the CONNESSO label are set before any tag is added. If an AddItem call
        ' throws, the UI still shows a connection even though the three threads below were never
        ' started.
        GroupBoxCA1.Enabled = True
        GroupBoxCA2.Enabled = True
        GroupBoxIL1.Enabled = True
        GroupBoxIL2.Enabled = True
        ' --------------------------------------------------
        opc_Groups = opc_Server.OPCGroups
        ' One group holds all 119 tags. Making it active lets the server keep their values
        ' updated.
        opc_Group = opc_Groups.Add("Group_1")
        opc_Group.IsActive = True
        ' Each tag uses the same index in opc_items and clientHandles, so both arrays must already
        ' hold at least 119 slots (0 to 118) before this line runs. An index past their bounds
        ' throws partway through, and the tags added before it stay in the group.
        opc_items(0) = opc_Group.OPCItems.AddItem("AAA", clientHandles(0))
        ' -------- GROUP CORE ASSY 1 --------
        opc_items(1) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_TO_PLC_BITLIFE", clientHandles(1))
        ' Indices 1 to 8 hold the two TO_PLC tags of each station, bitlife first and then data
        ' received, in this order: CORE ASSY 1, CORE ASSY 2, INNER LEAK 1, INNER LEAK 2.
        opc_items(2) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_TO_PLC_DATA_RECEIVED", clientHandles(2))
        ' -------- GROUP CORE ASSY 2 --------
        opc_items(3) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_TO_PLC_BITLIFE", clientHandles(3))
        opc_items(4) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_TO_PLC_DATA_RECEIVED", clientHandles(4))
        ' -------- GROUP INNER LEAK 1 --------
        opc_items(5) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_TO_PLC_BITLIFE", clientHandles(5))
        opc_items(6) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_TO_PLC_DATA_RECEIVED", clientHandles(6))
        ' -------- GROUP INNER LEAK 2 --------
        opc_items(7) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_TO_PLC_BITLIFE", clientHandles(7))
        opc_items(8) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_TO_PLC_DATA_RECEIVED", clientHandles(8))
        ' --------------------------------------------------
        ' -------- GROUP CORE ASSY 1 --------
        opc_items(9) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_FROM_PLC_DATA_READY", clientHandles(9))
        ' From index 9 on, every tag is FROM_PLC. Each CORE ASSY block has eight tags: data ready,
        ' bitlife, then six data fields starting with the QR code.
        opc_items(10) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_FROM_PLC_BITLIFE", clientHandles(10))

        opc_items(11) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_FROM_PLC_QR_CODE", clientHandles(11))
        opc_items(12) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_FROM_PLC_PART_NUMBER", clientHandles(12))
        opc_items(13) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_FROM_PLC_COIL_LOT_ACT", clientHandles(13))
        opc_items(14) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_FROM_PLC_COIL_LOT_PRV", clientHandles(14))
        opc_items(15) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_FROM_PLC_PIPE_LOT_ACT", clientHandles(15))
        opc_items(16) = opc_Group.OPCItems.AddItem("RS1_CORE_ASSY_OBJ_FROM_PLC_PIPE_LOT_PRV", clientHandles(16))
        ' -------- GROUP CORE ASSY 2 --------
        opc_items(17) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_FROM_PLC_DATA_READY", clientHandles(17))
        opc_items(18) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_FROM_PLC_BITLIFE", clientHandles(18))

        opc_items(19) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_FROM_PLC_QR_CODE", clientHandles(19))
        opc_items(20) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_FROM_PLC_PART_NUMBER", clientHandles(20))
        opc_items(21) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_FROM_PLC_COIL_LOT_ACT", clientHandles(21))
        opc_items(22) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_FROM_PLC_COIL_LOT_PRV", clientHandles(22))
        opc_items(23) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_FROM_PLC_PIPE_LOT_ACT", clientHandles(23))
        opc_items(24) = opc_Group.OPCItems.AddItem("RS2_CORE_ASSY_OBJ_FROM_PLC_PIPE_LOT_PRV", clientHandles(24))
        ' --------------------------------------------------
        ' -------- GROUP INNER LEAK 1 --------
        opc_items(25) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_COD_SCRAP", clientHandles(25))
        opc_items(26) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_DATA_READY", clientHandles(26))
        opc_items(27) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_BITLIFE", clientHandles(27))

        opc_items(28) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_HEIGHT_SPEC_VALUE", clientHandles(28))
        opc_items(29) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_HEIGHT_VALUE", clientHandles(29))
        opc_items(30) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_MAIN_RESULT", clientHandles(30))
        opc_items(31) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_WIDTH_SPEC_VALUE", clientHandles(31))
        opc_items(32) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_WIDTH_VALUE", clientHandles(32))
        opc_items(33) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_1_RESULT", clientHandles(33))
        opc_items(34) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_1_VALUE", clientHandles(34))
        opc_items(35) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_2_RESULT", clientHandles(35))
        opc_items(36) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_2_VALUE", clientHandles(36))
        opc_items(37) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_3_RESULT", clientHandles(37))
        opc_items(38) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_3_VALUE", clientHandles(38))
        opc_items(39) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_4_RESULT", clientHandles(39))
        opc_items(40) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_4_VALUE", clientHandles(40))
        opc_items(41) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_5_RESULT", clientHandles(41))
        opc_items(42) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_5_VALUE", clientHandles(42))
        opc_items(43) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_MAIN_RESULT", clientHandles(43))
        opc_items(44) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_SPEC_VALUE", clientHandles(44))

        opc_items(45) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_HUMIDITY_VALUE", clientHandles(45))
        opc_items(46) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_KO_VALUE_1", clientHandles(46))
        opc_items(47) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_KO_VALUE_2", clientHandles(47))
        opc_items(48) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_MAIN_RESULT", clientHandles(48))
        opc_items(49) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_OK_VALUE", clientHandles(49))
        opc_items(50) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_SPEC_VALUE", clientHandles(50))
        opc_items(51) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_TEMP_VALUE", clientHandles(51))
        opc_items(52) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_ATM_VALUE", clientHandles(52))

        opc_items(53) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_PART_NUMBER", clientHandles(53))
        opc_items(54) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_QR_CODE", clientHandles(54))
        opc_items(55) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_SERIAL_NO", clientHandles(55))
        opc_items(56) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_VACUUM_MAIN_RESULT", clientHandles(56))
        opc_items(57) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_VACUUM_SPEC_VALUE", clientHandles(57))
        opc_items(58) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_VACUUM_TIME_VALUE", clientHandles(58))
        opc_items(59) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_VACUUM_VALUE", clientHandles(59))
        opc_items(60) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_1_RESULT", clientHandles(60))
        opc_items(61) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_1_VALUE", clientHandles(61))
        opc_items(62) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_2_RESULT", clientHandles(62))
        opc_items(63) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_2_VALUE", clientHandles(63))
        opc_items(64) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_3_RESULT", clientHandles(64))
        opc_items(65) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_3_VALUE", clientHandles(65))
        opc_items(66) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_4_RESULT", clientHandles(66))
        opc_items(67) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_4_VALUE", clientHandles(67))
        opc_items(68) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_5_RESULT", clientHandles(68))
        opc_items(69) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_5_VALUE", clientHandles(69))
        opc_items(70) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_MAIN_RESULT", clientHandles(70))
        opc_items(71) = opc_Group.OPCItems.AddItem("RS1_INNER_LEAK_OBJ_FROM_PLC_WIDTH_SPEC_VALUE", clientHandles(71))
        ' -------- GROUP INNER LEAK 2 --------
        opc_items(72) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_COD_SCRAP", clientHandles(72))
        opc_items(73) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_DATA_READY", clientHandles(73))
        opc_items(74) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_BITLIFE", clientHandles(74))

        opc_items(75) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_HEIGHT_SPEC_VALUE", clientHandles(75))
        opc_items(76) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_HEIGHT_VALUE", clientHandles(76))
        opc_items(77) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_MAIN_RESULT", clientHandles(77))
        opc_items(78) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_WIDTH_SPEC_VALUE", clientHandles(78))
        opc_items(79) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_DIM_MEASURE_WIDTH_VALUE", clientHandles(79))
        opc_items(80) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_1_RESULT", clientHandles(80))
        opc_items(81) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_1_VALUE", clientHandles(81))
        opc_items(82) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_2_RESULT", clientHandles(82))
        opc_items(83) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_2_VALUE", clientHandles(83))
        opc_items(84) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_3_RESULT", clientHandles(84))
        opc_items(85) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_3_VALUE", clientHandles(85))
        opc_items(86) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_4_RESULT", clientHandles(86))
        opc_items(87) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_4_VALUE", clientHandles(87))
        opc_items(88) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_5_RESULT", clientHandles(88))
        opc_items(89) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_5_VALUE", clientHandles(89))
        opc_items(90) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_MAIN_RESULT", clientHandles(90))
        opc_items(91) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_HEIGHT_SPEC_VALUE", clientHandles(91))

        opc_items(92) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_HUMIDITY_VALUE", clientHandles(92))
        opc_items(93) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_KO_VALUE_1", clientHandles(93))
        opc_items(94) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_KO_VALUE_2", clientHandles(94))
        opc_items(95) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_MAIN_RESULT", clientHandles(95))
        opc_items(96) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_OK_VALUE", clientHandles(96))
        opc_items(97) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_SPEC_VALUE", clientHandles(97))
        opc_items(98) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_TEMP_VALUE", clientHandles(98))
        opc_items(99) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_IL_CHECK_ATM_VALUE", clientHandles(99))

        opc_items(100) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_PART_NUMBER", clientHandles(100))
        opc_items(101) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_QR_CODE", clientHandles(101))
        opc_items(102) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_SERIAL_NO", clientHandles(102))
        opc_items(103) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_VACUUM_MAIN_RESULT", clientHandles(103))
        opc_items(104) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_VACUUM_SPEC_VALUE", clientHandles(104))
        opc_items(105) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_VACUUM_TIME_VALUE", clientHandles(105))
        opc_items(106) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_VACUUM_VALUE", clientHandles(106))
        opc_items(107) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_1_RESULT", clientHandles(107))
        opc_items(108) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_1_VALUE", clientHandles(108))
        opc_items(109) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_2_RESULT", clientHandles(109))
        opc_items(110) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_2_VALUE", clientHandles(110))
        opc_items(111) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_3_RESULT", clientHandles(111))
        opc_items(112) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_3_VALUE", clientHandles(112))
        opc_items(113) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_4_RESULT", clientHandles(113))
        opc_items(114) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_4_VALUE", clientHandles(114))
        opc_items(115) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_5_RESULT", clientHandles(115))
        opc_items(116) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_5_VALUE", clientHandles(116))
        opc_items(117) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_MAIN_RESULT", clientHandles(117))
        ' Index 118 is the last tag, so 119 tags are added, which equals itemCount. This also
        ' matches the 119-slot arrays ServerHandles, Values, Errors, Qual and TimeValue built from
        ' itemCount, so each tag index has exactly one slot in them.
        opc_items(118) = opc_Group.OPCItems.AddItem("RS2_INNER_LEAK_OBJ_FROM_PLC_WIDTH_SPEC_VALUE", clientHandles(118))

        ' Avvio thread lettura WRITE
        ThrendOPCrw = New Threading.Thread(AddressOf OPC_RW)
        ' The threads start only after every tag has been added. Each connect creates three new
        ' threads and overwrites these fields. The OPC_Disconnect call at the top has already
        ' aborted any live ones, so at most one set started by this method is alive at a time.
        ThrendOPCrw.Start()

        ' These threads are not marked as background threads, so the process keeps running after
        ' Application.Exit until each loop ends. That is why the Chiudi handler clears
        ' ThLoopBitLife and the other flags before exiting.
        ThrendBitlife = New Threading.Thread(AddressOf Bitlife)
        ' Bitlife sets its own flag to True and resets all eight counters on entry. After a
        ' reconnect, the first sample therefore gives a count of 1 for each station and the labels
        ' start at OK.
        ThrendBitlife.Start()

        ThrendProcess = New Threading.Thread(AddressOf Process)
        ' Process is started last. It is the only one of the three threads whose loop flag is not
        ' among the counters or flags reset in this file.
        ThrendProcess.Start()
    End Sub

    ' Funzione che disconnette l'OPC
    Private Sub OPC_Disconnect()
        ' opc_Server is non-Nothing only after a successful Connect, because a failed connect
        ' clears it. This guard therefore also turns a repeated disconnect into a no-op.
        If opc_Server Is Nothing Then Exit Sub
        'FERMO IL THREAD
        ' The threads are Nothing when a tag failed to add before the connect started them.
        If ThrendProcess?.IsAlive = True Then ThrendProcess.Abort()
        ' If Bitlife is aborted while it holds objlockdt inside its SyncLock, the lock is released
        ' as the abort unwinds the block, so threads waiting on objlockdt are not left blocked.
        ' For a thread that was never created, the null-conditional yields Nothing, which is not
        ' True, so Abort is skipped.
        If ThrendBitlife?.IsAlive = True Then ThrendBitlife.Abort()
        ' Abort only requests the stop and does not wait for the thread to finish. The server
        ' group can therefore be removed below while an aborted thread is still unwinding.
        If ThrendOPCrw?.IsAlive = True Then ThrendOPCrw.Abort()
        'ELIMINO IL GRUPPO E LO DISCONNETTO
        opc_Server.OPCGroups.RemoveAll()
        ' RemoveAll drops the single group together with its 119 tags before the server is
        ' disconnected. The opc_Group field still refers to the removed group until the next
        ' connect assigns a new one.
        opc_Server.Disconnect()
        ' Clearing the reference sends any later disconnect out at the guard above and leaves the
        ' next connect to build a new server object.
        opc_Server = Nothing
        ' The label is updated only after both COM calls return. If RemoveAll or Disconnect
        ' throws, opc_Server stays set and the label keeps showing CONNESSO.
        LabelCONN.Text = "DISCONNESSO"
        LabelCONN.BackColor = Color.FromArgb(255, 128, 128)
        ' Disabling the four station panels reverses what OPC_Connect enables, so the operator
        ' cannot use station controls while no server is connected.
        GroupBoxCA1.Enabled = False
        GroupBoxCA2.Enabled = False
        GroupBoxIL1.Enabled = False
        GroupBoxIL2.Enabled = False
    End Sub
#End Region

End Class
