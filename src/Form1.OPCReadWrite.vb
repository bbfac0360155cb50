Option Strict Off
Option Explicit On

Imports OPCAutomation
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Polls the controller until ThLoopOPCrw is cleared elsewhere or the server stops running.
    ''' Setting the flag at the start discards any stop request made before the call. Each pass
    ''' reads the inputs, pauses 100 ms, writes the eight acknowledgement items and pauses 100 ms
    ''' again, so one cycle takes at least 200 ms plus OPC time.
    ''' </summary>
    Public Sub OPC_RW()
        'Thread OPC Read Write
        ThLoopOPCrw = True
        ' A failed read or write is shown once the lock is released, so the other loops go on.
        Dim ErrOPC As String = ""
        ' The server checks run only at the top of each pass, so a server that stops mid-cycle is
        ' only noticed on the next pass.
        Do
            'Check connect server
            If opc_Server Is Nothing Then Exit Do
            'Check Status opc server
            If Not (opc_Server.ServerState = OPCAutomation.OPCServerState.OPCRunning) Then Exit Do

            ' Read Group
            SyncLock objlockdt
                ' OPC Automation arrays start at index 1, so slot 0 is filled but not sent, and
                ' the count passed below is 118, not 119.
                For i = 0 To 118
                    ServerHandles(i) = opc_items(i).ServerHandle
                Next i
                Try
                    ' OPCDevice reads from the controller rather than the server cache. Items 1 to
                    ' 8 are read as well, but their values are overwritten before the write.
                    opc_Group.SyncRead(OPCAutomation.OPCDataSource.OPCDevice, 118, ServerHandles, Values, Errors, Qual, TimeValue)
                Catch ex As Exception
                    ' The dialog, shown after the lock, blocks this thread until it is closed.
                    ' After a failed read, the assignments below still run with whatever Values
                    ' already held.
                    ErrOPC = "OPC Read: " & ex.Message
                End Try

                '-------------
                RS1_CA_FRM_PLC_DATA_RDY = Values(9)               '0  DB10.DBX8.0   CA Check PLC Data Ready
                ' The index comments count from 0 within each block. The Values index is what
                ' selects the item, and it must follow the order opc_items was built in.
                RS1_CA_FRM_PLC_BITLIFE = Values(10)               '1  DB10.DBX8.1   CA Check PLC BitLife
                RS1_CA_FRM_PLC_QR_CODE = Values(11)               '2  DB10.DBW2     CA Check PLC QR Code
                RS1_CA_FRM_PLC_PART_NUMBER = Values(12)           '3  DB10.DBW0     CA Check PLC Part Number
                RS1_CA_FRM_PLC_COIL_LOT_ACT = Values(13)          '4  DB10.DBB6     CA Check PLC Coil Lot Actual
                RS1_CA_FRM_PLC_COIL_LOT_PRV = Values(14)          '5  DB10.DBB10    CA Check PLC Coil Lot Previous
                RS1_CA_FRM_PLC_PIPE_LOT_ACT = Values(15)          '6  DB10.DBB14    CA Check PLC Pipe Lot Actual
                RS1_CA_FRM_PLC_PIPE_LOT_PRV = Values(16)          '7  DB10.DBB18    CA Check PLC Pipe Lot Previous
                '-------------
                RS2_CA_FRM_PLC_DATA_RDY = Values(17)              '0  DB10.DBX8.0   CA Check PLC Data Ready
                ' RS2 CA repeats the RS1 CA order eight slots later, in Values(17) to Values(24).
                RS2_CA_FRM_PLC_BITLIFE = Values(18)               '1  DB10.DBX8.1   CA Check PLC BitLife
                RS2_CA_FRM_PLC_QR_CODE = Values(19)               '2  DB10.DBW2     CA Check PLC QR Code
                RS2_CA_FRM_PLC_PART_NUMBER = Values(20)           '3  DB10.DBW0     CA Check PLC Part Number
                RS2_CA_FRM_PLC_COIL_LOT_ACT = Values(21)          '4  DB10.DBB6     CA Check PLC Coil Lot Actual
                RS2_CA_FRM_PLC_COIL_LOT_PRV = Values(22)          '5  DB10.DBB10    CA Check PLC Coil Lot Previous
                RS2_CA_FRM_PLC_PIPE_LOT_ACT = Values(23)          '6  DB10.DBB14    CA Check PLC Pipe Lot Actual
                RS2_CA_FRM_PLC_PIPE_LOT_PRV = Values(24)          '7  DB10.DBB18    CA Check PLC Pipe Lot Previous
                '------------- IL
                RS1_IL_FRM_PLC_COD_SCRAP = Values(25)             '0  IL Check PLC scrap Code
                ' RS1 IL spans Values(25) to Values(71), which is 47 slots.
                RS1_IL_FRM_PLC_DATA_READY = Values(26)            '1  ; 0 = false   1 = True
                RS1_IL_FRM_PLC_BITLIFE = Values(27)               '2  ; 0 = false   1 = True
                RS1_IL_FRM_PLC_DIM_MEASURE_HEIGHT_SPEC_VALUE = Values(28) '3 ; cho dữ liệu nguyên , có sai số , spec
                RS1_IL_FRM_PLC_DIM_MEASURE_HEIGHT_VALUE = Values(29)      '4
                RS1_IL_FRM_PLC_DIM_MEASURE_MAIN_RESULT = Values(30)       '5 ; 0 = false   1 = True
                RS1_IL_FRM_PLC_DIM_MEASURE_WIDTH_SPEC_VALUE = Values(31)  '6 ; cho dữ liệu nguyên , có sai số , spec
                RS1_IL_FRM_PLC_DIM_MEASURE_WIDTH_VALUE = Values(32)       '7
                RS1_IL_FRM_PLC_HEIGHT_1_RESULT = Values(33)
                RS1_IL_FRM_PLC_HEIGHT_1_VALUE = Values(34)
                RS1_IL_FRM_PLC_HEIGHT_2_RESULT = Values(35)
                RS1_IL_FRM_PLC_HEIGHT_2_VALUE = Values(36)
                RS1_IL_FRM_PLC_HEIGHT_3_RESULT = Values(37)
                RS1_IL_FRM_PLC_HEIGHT_3_VALUE = Values(38)
                RS1_IL_FRM_PLC_HEIGHT_4_RESULT = Values(39)
                RS1_IL_FRM_PLC_HEIGHT_4_VALUE = Values(40)
                RS1_IL_FRM_PLC_HEIGHT_5_RESULT = Values(41)
                RS1_IL_FRM_PLC_HEIGHT_5_VALUE = Values(42)
                RS1_IL_FRM_PLC_HEIGHT_MAIN_RESULT = Values(43)          '9  ; 0 = false   1 = True
                RS1_IL_FRM_PLC_HEIGHT_SPEC_VALUE = Values(44)           '10
                RS1_IL_FRM_PLC_IL_CHECK_HUMIDITY_VALUE = Values(45)     '11
                RS1_IL_FRM_PLC_IL_CHECK_KO_VALUE_1 = Values(46)         '12
                RS1_IL_FRM_PLC_IL_CHECK_KO_VALUE_2 = Values(47)         '13
                RS1_IL_FRM_PLC_IL_CHECK_MAIN_RESULT = Values(48)        '14 ; 1,0
                RS1_IL_FRM_PLC_IL_CHECK_OK_VALUE = Values(49)           '15
                RS1_IL_FRM_PLC_IL_CHECK_SPEC_VALUE = Values(50)         '16
                RS1_IL_FRM_PLC_IL_CHECK_TEMP_VALUE = Values(51)         '17
                RS1_IL_FRM_PLC_IL_CHECK_ATM_VALUE = Values(52)          '18
                RS1_IL_FRM_PLC_PART_NUMBER = Values(53)                 '19
                RS1_IL_FRM_PLC_QR_CODE = Values(54)                     '20
                RS1_IL_FRM_PLC_SERIAL_NO = Values(55)                   '21
                RS1_IL_FRM_PLC_VACUUM_MAIN_RESULT = Values(56)          '22
                RS1_IL_FRM_PLC_VACUUM_SPEC_VALUE = Values(57)           '23
                RS1_IL_FRM_PLC_VACUUM_TIME_VALUE = Values(58)           '24
                RS1_IL_FRM_PLC_VACUUM_VALUE = Values(59)                '25
                RS1_IL_FRM_PLC_WIDTH_1_RESULT = Values(60)              '26
                RS1_IL_FRM_PLC_WIDTH_1_VALUE = Values(61)               '27
                RS1_IL_FRM_PLC_WIDTH_2_RESULT = Values(62)              '28
                RS1_IL_FRM_PLC_WIDTH_2_VALUE = Values(63)               '29
                RS1_IL_FRM_PLC_WIDTH_3_RESULT = Values(64)              '30
                RS1_IL_FRM_PLC_WIDTH_3_VALUE = Values(65)               '31
                RS1_IL_FRM_PLC_WIDTH_4_RESULT = Values(66)              '32
                RS1_IL_FRM_PLC_WIDTH_4_VALUE = Values(67)               '33
                RS1_IL_FRM_PLC_WIDTH_5_RESULT = Values(68)              '34
                RS1_IL_FRM_PLC_WIDTH_5_VALUE = Values(69)               '35
                RS1_IL_FRM_PLC_WIDTH_MAIN_RESULT = Values(70)           '36
                RS1_IL_FRM_PLC_WIDTH_SPEC_VALUE = Values(71)            '37
                '-------------
                RS2_IL_FRM_PLC_COD_SCRAP = Values(72)
                ' RS2 IL repeats the RS1 IL order 47 slots later, ending at Values(118). Adding an
                ' item to any block shifts every later index, as well as the 118 used by the loop
                ' and by the read count.
                RS2_IL_FRM_PLC_DATA_READY = Values(73)
                RS2_IL_FRM_PLC_BITLIFE = Values(74)
                RS2_IL_FRM_PLC_DIM_MEASURE_HEIGHT_SPEC_VALUE = Values(75)    ' cho dữ liệu nguyên , có sai số , spec
                RS2_IL_FRM_PLC_DIM_MEASURE_HEIGHT_VALUE = Values(76)
                RS2_IL_FRM_PLC_DIM_MEASURE_MAIN_RESULT = Values(77)
                RS2_IL_FRM_PLC_DIM_MEASURE_WIDTH_SPEC_VALUE = Values(78)    ' cho dữ liệu nguyên , có sai số , spec
                RS2_IL_FRM_PLC_DIM_MEASURE_WIDTH_VALUE = Values(79)
                RS2_IL_FRM_PLC_HEIGHT_1_RESULT = Values(80)
                RS2_IL_FRM_PLC_HEIGHT_1_VALUE = Values(81)
                RS2_IL_FRM_PLC_HEIGHT_2_RESULT = Values(82)
                RS2_IL_FRM_PLC_HEIGHT_2_VALUE = Values(83)
                RS2_IL_FRM_PLC_HEIGHT_3_RESULT = Values(84)
                RS2_IL_FRM_PLC_HEIGHT_3_VALUE = Values(85)
                RS2_IL_FRM_PLC_HEIGHT_4_RESULT = Values(86)
                RS2_IL_FRM_PLC_HEIGHT_4_VALUE = Values(87)
                RS2_IL_FRM_PLC_HEIGHT_5_RESULT = Values(88)
                RS2_IL_FRM_PLC_HEIGHT_5_VALUE = Values(89)
                RS2_IL_FRM_PLC_HEIGHT_MAIN_RESULT = Values(90)             ' 0 = false   1 = True
                RS2_IL_FRM_PLC_HEIGHT_SPEC_VALUE = Values(91)
                RS2_IL_FRM_PLC_IL_CHECK_HUMIDITY_VALUE = Values(92)
                RS2_IL_FRM_PLC_IL_CHECK_KO_VALUE_1 = Values(93)
                RS2_IL_FRM_PLC_IL_CHECK_KO_VALUE_2 = Values(94)
                RS2_IL_FRM_PLC_IL_CHECK_MAIN_RESULT = Values(95)           ' 1,0
                RS2_IL_FRM_PLC_IL_CHECK_OK_VALUE = Values(96)
                RS2_IL_FRM_PLC_IL_CHECK_SPEC_VALUE = Values(97)
                RS2_IL_FRM_PLC_IL_CHECK_TEMP_VALUE = Values(98)
                RS2_IL_FRM_PLC_IL_CHECK_ATM_VALUE = Values(99)
                RS2_IL_FRM_PLC_PART_NUMBER = Values(100)
                RS2_IL_FRM_PLC_QR_CODE = Values(101)
                RS2_IL_FRM_PLC_SERIAL_NO = Values(102)
                RS2_IL_FRM_PLC_VACUUM_MAIN_RESULT = Values(103)
                RS2_IL_FRM_PLC_VACUUM_SPEC_VALUE = Values(104)
                RS2_IL_FRM_PLC_VACUUM_TIME_VALUE = Values(105)
                RS2_IL_FRM_PLC_VACUUM_VALUE = Values(106)
                RS2_IL_FRM_PLC_WIDTH_1_RESULT = Values(107)
                RS2_IL_FRM_PLC_WIDTH_1_VALUE = Values(108)
                RS2_IL_FRM_PLC_WIDTH_2_RESULT = Values(109)
                RS2_IL_FRM_PLC_WIDTH_2_VALUE = Values(110)
                RS2_IL_FRM_PLC_WIDTH_3_RESULT = Values(111)
                RS2_IL_FRM_PLC_WIDTH_3_VALUE = Values(112)
                RS2_IL_FRM_PLC_WIDTH_4_RESULT = Values(113)
                RS2_IL_FRM_PLC_WIDTH_4_VALUE = Values(114)
                RS2_IL_FRM_PLC_WIDTH_5_RESULT = Values(115)
                RS2_IL_FRM_PLC_WIDTH_5_VALUE = Values(116)
                RS2_IL_FRM_PLC_WIDTH_MAIN_RESULT = Values(117)
                RS2_IL_FRM_PLC_WIDTH_SPEC_VALUE = Values(118)

            End SyncLock
            If ErrOPC <> "" Then MessageBox.Show(ErrOPC)
            ErrOPC = ""
            '---------------------------
            ' Write Group
            System.Threading.Thread.Sleep(100)
            SyncLock objlockdt
                ' Slots 1 to 8 are the write items. These fields are not assigned in this method,
                ' so the values sent are whatever they hold when the lock is taken.
                Values(1) = RS1_CA_TO_PLC_BITLIFE
                Values(2) = RS1_CA_TO_PLC_DATA_RCV
                Values(3) = RS2_CA_TO_PLC_BITLIFE
                Values(4) = RS2_CA_TO_PLC_DATA_RCV
                Values(5) = RS1_IL_TO_PLC_BITLIFE
                Values(6) = RS1_IL_TO_PLC_DATA_RCV
                Values(7) = RS2_IL_TO_PLC_BITLIFE
                Values(8) = RS2_IL_TO_PLC_DATA_RCV

                ' The read loop replaced these handles, so they must be refreshed before the
                ' write. Slot 0 is again filled but not sent.
                For i = 0 To 8
                    ServerHandles(i) = opc_items(i).ServerHandle
                Next i
                Try
                    ' A count of 8 sends slots 1 to 8 only. After a failed write the loop goes on
                    ' to the next pass.
                    opc_Group.SyncWrite(8, ServerHandles, Values, Errors)
                Catch ex As Exception
                    ErrOPC = "OPC Write: " & ex.Message
                End Try

            End SyncLock
            If ErrOPC <> "" Then MessageBox.Show(ErrOPC)
            ErrOPC = ""
            ' Both pauses are taken outside the lock, so other code that locks objlockdt can run
            ' between the read and the write.
            System.Threading.Thread.Sleep(100)
        Loop While ThLoopOPCrw

    End Sub
End Class
