' Declares the shared state of a designer-generated partial Windows Forms class: an OPCAutomation
' OPCGroups reference, four Thread fields, and four Boolean loop flags that pair with the threads
' by name (OPCrw, Bitlife/BitLife, Process, AcqNAI). The rest is per-station data in parallel sets
' keyed by the prefixes CA1, CA2, IL1 and IL2. These sets are Object-typed collection fields,
' Integer counters, and typed RS1/RS2 fields whose names split into a TO_PLC direction and a
' FRM_PLC direction. Every field starts at its type default until assigned: False for Boolean, 0
' for Integer, Nothing for String and Object.
Imports OPCAutomation
Imports System.Data.SqlClient
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Variables and Constant"

    'OPC DECLARATION GLOBAL VARIBALE

    Dim opc_Groups As OPCGroups

    'THREAD DECLARATION VARIABLES

    Dim ThrendOPCrw, ThrendBitlife, ThrendProcess, ThrendAcqNAI As Thread

    'LOOP THREAD VARIABLES
    Dim ThLoopOPCrw, ThLoopBitLife, ThLoopProcess, ThLoopAcqNAI As Boolean

    'VARIABLES FOR  PARTICULAR COLLECTIONS AND DATATABLE ELIORDB

    Private ca1idmachine As Object
    ''' <summary>
    ''' Together with ca1idmachine just above, these seven fields form the CA1 set. They are typed
    ''' Object, so they accept any value, and they stay Nothing until assigned.
    ''' </summary>
    Private ca1qrcode As Object
    Private ca1codmod As Object
    Private ca1lotcoilact As Object
    Private ca1lotcoilprv As Object
    Private ca1lotpipeact As Object
    Private ca1lotpipeprv As Object

    ''' <summary>
    ''' The CA2 set repeats the CA1 set name for name with the ca2 prefix. A field added to or
    ''' removed from one set needs the same change in the other to keep the two stations parallel.
    ''' </summary>
    Private ca2idmachine As Object
    Private ca2qrcode As Object
    Private ca2codmod As Object
    Private ca2lotcoilact As Object
    Private ca2lotcoilprv As Object
    Private ca2lotpipeact As Object
    Private ca2lotpipeprv As Object

    ''' <summary>
    ''' The IL1 set has 46 Object fields. As with the CA sets, idmachine, qrcode and codmod come
    ''' first. The il-prefixed measurement fields follow in pairs of value (val) and result (res),
    ''' plus spec and main-result fields for each check. Object typing means an unassigned field
    ''' reads as Nothing rather than 0.
    ''' </summary>
    Private il1idmachine As Object
    Private il1qrcode As Object
    Private il1codmod As Object
    Private il1ilserialno As Object
    Private il1ilcodscrap As Object
    Private il1ildimmshgtspecval As Object
    Private il1ildimmshgtval As Object
    Private il1ildimmsmainres As Object
    Private il1ildimmswdtspecval As Object
    Private il1ildimmswdtval As Object
    Private il1ilhgt1res As Object
    Private il1ilhgt1val As Object
    Private il1ilhgt2res As Object
    Private il1ilhgt2val As Object
    Private il1ilhgt3res As Object
    Private il1ilhgt3val As Object
    Private il1ilhgt4res As Object
    Private il1ilhgt4val As Object
    Private il1ilhgt5res As Object
    Private il1ilhgt5val As Object
    Private il1ilhgtmainres As Object
    Private il1ilhgtspecval As Object
    Private il1ilwdt1res As Object
    Private il1ilwdt1val As Object
    Private il1ilwdt2res As Object
    Private il1ilwdt2val As Object
    Private il1ilwdt3res As Object
    Private il1ilwdt3val As Object
    Private il1ilwdt4res As Object
    Private il1ilwdt4val As Object
    Private il1ilwdt5res As Object
    Private il1ilwdt5val As Object
    Private il1ilwdtmainres As Object
    Private il1ilwdtspecval As Object
    Private il1ililcheckhumidityval As Object
    Private il1ililcheckkoval1 As Object
    Private il1ililcheckkoval2 As Object
    Private il1ililcheckmainres As Object
    Private il1ililcheckokval As Object
    Private il1ililcheckspecval As Object
    Private il1ililchecktempval As Object
    Private il1ililcheckatmval As Object
    Private il1ilvacuummainres As Object
    Private il1ilvacuumspecval As Object
    Private il1ilvacuumtimeval As Object
    Private il1ilvacuumval As Object

    ''' <summary>
    ''' The IL2 set mirrors the IL1 set one for one: the same 46 names in the same order with the
    ''' il2 prefix, so code written for one station can be copied by swapping the prefix.
    ''' </summary>
    Private il2idmachine As Object
    Private il2qrcode As Object
    Private il2codmod As Object
    Private il2ilserialno As Object
    Private il2ilcodscrap As Object
    Private il2ildimmshgtspecval As Object
    Private il2ildimmshgtval As Object
    Private il2ildimmsmainres As Object
    Private il2ildimmswdtspecval As Object
    Private il2ildimmswdtval As Object
    Private il2ilhgt1res As Object
    Private il2ilhgt1val As Object
    Private il2ilhgt2res As Object
    Private il2ilhgt2val As Object
    Private il2ilhgt3res As Object
    Private il2ilhgt3val As Object
    Private il2ilhgt4res As Object
    Private il2ilhgt4val As Object
    Private il2ilhgt5res As Object
    Private il2ilhgt5val As Object
    Private il2ilhgtmainres As Object
    Private il2ilhgtspecval As Object
    Private il2ilwdt1res As Object
    Private il2ilwdt1val As Object
    Private il2ilwdt2res As Object
    Private il2ilwdt2val As Object
    Private il2ilwdt3res As Object
    Private il2ilwdt3val As Object
    Private il2ilwdt4res As Object
    Private il2ilwdt4val As Object
    Private il2ilwdt5res As Object
    Private il2ilwdt5val As Object
    Private il2ilwdtmainres As Object
    Private il2ilwdtspecval As Object
    Private il2ililcheckhumidityval As Object
    Private il2ililcheckkoval1 As Object
    Private il2ililcheckkoval2 As Object
    Private il2ililcheckmainres As Object
    Private il2ililcheckokval As Object
    Private il2ililcheckspecval As Object
    Private il2ililchecktempval As Object
    Private il2ililcheckatmval As Object
    Private il2ilvacuummainres As Object
    Private il2ilvacuumspecval As Object
    Private il2ilvacuumtimeval As Object
    Private il2ilvacuumval As Object

    ''' <summary>
    ''' There is one L counter and one U counter for each of CA1, CA2, IL1 and IL2, eight in all,
    ''' and each starts at 0. With VB's default overflow checking, incrementing past
    ''' Integer.MaxValue (2,147,483,647) raises an OverflowException instead of wrapping.
    ''' </summary>
    Private CntCA1L As Integer
    Private CntCA1U As Integer
    Private CntCA2L As Integer
    Private CntCA2U As Integer
    Private CntIL1L As Integer
    Private CntIL1U As Integer
    Private CntIL2L As Integer
    Private CntIL2U As Integer

    'Variable splitting for Datatable

    Private i As Integer

    ''' <summary>
    ''' The RS1 CA block has four Boolean handshake flags: TO_PLC BITLIFE and DATA_RCV, and FRM_PLC
    ''' BITLIFE and DATA_RDY. It also has six FRM_PLC payload fields. The QR code and the four lot
    ''' fields are Strings, so they read as Nothing until set. The part number is an Integer and
    ''' reads as 0.
    ''' </summary>
    Private RS1_CA_TO_PLC_BITLIFE As Boolean
    Private RS1_CA_TO_PLC_DATA_RCV As Boolean
    Private RS1_CA_FRM_PLC_BITLIFE As Boolean
    Private RS1_CA_FRM_PLC_DATA_RDY As Boolean
    Private RS1_CA_FRM_PLC_QR_CODE As String
    Private RS1_CA_FRM_PLC_PART_NUMBER As Integer
    Private RS1_CA_FRM_PLC_COIL_LOT_ACT As String
    Private RS1_CA_FRM_PLC_COIL_LOT_PRV As String
    Private RS1_CA_FRM_PLC_PIPE_LOT_ACT As String
    Private RS1_CA_FRM_PLC_PIPE_LOT_PRV As String
    ''' <summary>
    ''' The RS2 CA block matches the RS1 CA block field for field, with the RS2 prefix, so the two
    ''' stations can be handled by the same steps.
    ''' </summary>
    Private RS2_CA_TO_PLC_BITLIFE As Boolean
    Private RS2_CA_TO_PLC_DATA_RCV As Boolean
    Private RS2_CA_FRM_PLC_BITLIFE As Boolean
    Private RS2_CA_FRM_PLC_DATA_RDY As Boolean
    Private RS2_CA_FRM_PLC_QR_CODE As String
    Private RS2_CA_FRM_PLC_PART_NUMBER As Integer
    Private RS2_CA_FRM_PLC_COIL_LOT_ACT As String
    Private RS2_CA_FRM_PLC_COIL_LOT_PRV As String
    Private RS2_CA_FRM_PLC_PIPE_LOT_ACT As String
    Private RS2_CA_FRM_PLC_PIPE_LOT_PRV As String

    ''' <summary>
    ''' In the RS1 IL block, the ready flag is spelled DATA_READY, while the CA blocks use DATA_RDY.
    ''' A search for one spelling misses the other. FRM_PLC_QR_CODE is the only String in this
    ''' block. Apart from the three Booleans, every other field is an Integer defaulting to 0.
    ''' </summary>
    Private RS1_IL_TO_PLC_BITLIFE As Boolean
    Private RS1_IL_TO_PLC_DATA_RCV As Boolean
    Private RS1_IL_FRM_PLC_BITLIFE As Boolean
    Private RS1_IL_FRM_PLC_COD_SCRAP As Integer
    Private RS1_IL_FRM_PLC_DATA_READY As Boolean
    Private RS1_IL_FRM_PLC_DIM_MEASURE_HEIGHT_SPEC_VALUE As Integer
    Private RS1_IL_FRM_PLC_DIM_MEASURE_HEIGHT_VALUE As Integer
    Private RS1_IL_FRM_PLC_DIM_MEASURE_MAIN_RESULT As Integer
    Private RS1_IL_FRM_PLC_DIM_MEASURE_WIDTH_SPEC_VALUE As Integer
    Private RS1_IL_FRM_PLC_DIM_MEASURE_WIDTH_VALUE As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_1_RESULT As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_1_VALUE As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_2_RESULT As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_2_VALUE As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_3_RESULT As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_3_VALUE As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_4_RESULT As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_4_VALUE As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_5_RESULT As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_5_VALUE As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_MAIN_RESULT As Integer
    Private RS1_IL_FRM_PLC_HEIGHT_SPEC_VALUE As Integer
    Private RS1_IL_FRM_PLC_IL_CHECK_HUMIDITY_VALUE As Integer
    Private RS1_IL_FRM_PLC_IL_CHECK_KO_VALUE_1 As Integer
    Private RS1_IL_FRM_PLC_IL_CHECK_KO_VALUE_2 As Integer
    Private RS1_IL_FRM_PLC_IL_CHECK_MAIN_RESULT As Integer
    Private RS1_IL_FRM_PLC_IL_CHECK_OK_VALUE As Integer
    Private RS1_IL_FRM_PLC_IL_CHECK_SPEC_VALUE As Integer
    Private RS1_IL_FRM_PLC_IL_CHECK_TEMP_VALUE As Integer
    Private RS1_IL_FRM_PLC_IL_CHECK_ATM_VALUE As Integer
    Private RS1_IL_FRM_PLC_PART_NUMBER As Integer
    Private RS1_IL_FRM_PLC_QR_CODE As String
    Private RS1_IL_FRM_PLC_SERIAL_NO As Integer
    Private RS1_IL_FRM_PLC_VACUUM_MAIN_RESULT As Integer
    Private RS1_IL_FRM_PLC_VACUUM_SPEC_VALUE As Integer
    Private RS1_IL_FRM_PLC_VACUUM_TIME_VALUE As Integer
    Private RS1_IL_FRM_PLC_VACUUM_VALUE As Integer
    Private RS1_IL_FRM_PLC_WIDTH_1_RESULT As Integer
    Private RS1_IL_FRM_PLC_WIDTH_1_VALUE As Integer
    Private RS1_IL_FRM_PLC_WIDTH_2_RESULT As Integer
    Private RS1_IL_FRM_PLC_WIDTH_2_VALUE As Integer
    Private RS1_IL_FRM_PLC_WIDTH_3_RESULT As Integer
    Private RS1_IL_FRM_PLC_WIDTH_3_VALUE As Integer
    Private RS1_IL_FRM_PLC_WIDTH_4_RESULT As Integer
    Private RS1_IL_FRM_PLC_WIDTH_4_VALUE As Integer
    Private RS1_IL_FRM_PLC_WIDTH_5_RESULT As Integer
    Private RS1_IL_FRM_PLC_WIDTH_5_VALUE As Integer
    Private RS1_IL_FRM_PLC_WIDTH_MAIN_RESULT As Integer
    Private RS1_IL_FRM_PLC_WIDTH_SPEC_VALUE As Integer

    ''' <summary>
    ''' The RS2 IL block begins here and continues after the ONS flags below. Its 49 fields match
    ''' the 49 RS1 IL fields name for name. Declaration order has no effect on how a field is read
    ''' or written by name, so the split changes nothing at run time.
    ''' </summary>
    Private RS2_IL_TO_PLC_BITLIFE As Boolean
    Private RS2_IL_TO_PLC_DATA_RCV As Boolean
    Private RS2_IL_FRM_PLC_BITLIFE As Boolean
    Private RS2_IL_FRM_PLC_COD_SCRAP As Integer
    Private RS2_IL_FRM_PLC_DATA_READY As Boolean
    Private RS2_IL_FRM_PLC_DIM_MEASURE_HEIGHT_SPEC_VALUE As Integer
    Private RS2_IL_FRM_PLC_DIM_MEASURE_HEIGHT_VALUE As Integer
    Private RS2_IL_FRM_PLC_DIM_MEASURE_MAIN_RESULT As Integer
    Private RS2_IL_FRM_PLC_DIM_MEASURE_WIDTH_SPEC_VALUE As Integer
    Private RS2_IL_FRM_PLC_DIM_MEASURE_WIDTH_VALUE As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_1_RESULT As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_1_VALUE As Integer

    ''' <summary>
    ''' There is one Boolean per pairing of RS1/RS2 with CA/IL, four in all. Each lines up by prefix
    ''' with the DATA_RDY or DATA_READY flag of the same block, and each starts False.
    ''' </summary>
    Private RS1_CA_ONS_DATAREADY As Boolean
    Private RS1_IL_ONS_DATAREADY As Boolean
    Private RS2_CA_ONS_DATAREADY As Boolean
    Private RS2_IL_ONS_DATAREADY As Boolean

    ''' <summary>
    ''' These are the remaining RS2 IL fields, from HEIGHT_2 onward. They follow the RS1 IL order
    ''' for the same names, ending with the width fields and WIDTH_SPEC_VALUE.
    ''' </summary>
    Private RS2_IL_FRM_PLC_HEIGHT_2_RESULT As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_2_VALUE As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_3_RESULT As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_3_VALUE As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_4_RESULT As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_4_VALUE As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_5_RESULT As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_5_VALUE As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_MAIN_RESULT As Integer
    Private RS2_IL_FRM_PLC_HEIGHT_SPEC_VALUE As Integer
    Private RS2_IL_FRM_PLC_IL_CHECK_HUMIDITY_VALUE As Integer
    Private RS2_IL_FRM_PLC_IL_CHECK_KO_VALUE_1 As Integer
    Private RS2_IL_FRM_PLC_IL_CHECK_KO_VALUE_2 As Integer
    Private RS2_IL_FRM_PLC_IL_CHECK_MAIN_RESULT As Integer
    Private RS2_IL_FRM_PLC_IL_CHECK_OK_VALUE As Integer
    Private RS2_IL_FRM_PLC_IL_CHECK_SPEC_VALUE As Integer
    Private RS2_IL_FRM_PLC_IL_CHECK_TEMP_VALUE As Integer
    Private RS2_IL_FRM_PLC_IL_CHECK_ATM_VALUE As Integer
    Private RS2_IL_FRM_PLC_PART_NUMBER As Integer
    Private RS2_IL_FRM_PLC_QR_CODE As String
    Private RS2_IL_FRM_PLC_SERIAL_NO As Integer
    Private RS2_IL_FRM_PLC_VACUUM_MAIN_RESULT As Integer
    Private RS2_IL_FRM_PLC_VACUUM_SPEC_VALUE As Integer
    Private RS2_IL_FRM_PLC_VACUUM_TIME_VALUE As Integer
    Private RS2_IL_FRM_PLC_VACUUM_VALUE As Integer
    Private RS2_IL_FRM_PLC_WIDTH_1_RESULT As Integer
    Private RS2_IL_FRM_PLC_WIDTH_1_VALUE As Integer
    Private RS2_IL_FRM_PLC_WIDTH_2_RESULT As Integer
    Private RS2_IL_FRM_PLC_WIDTH_2_VALUE As Integer
    Private RS2_IL_FRM_PLC_WIDTH_3_RESULT As Integer
    Private RS2_IL_FRM_PLC_WIDTH_3_VALUE As Integer
    Private RS2_IL_FRM_PLC_WIDTH_4_RESULT As Integer
    Private RS2_IL_FRM_PLC_WIDTH_4_VALUE As Integer
    Private RS2_IL_FRM_PLC_WIDTH_5_RESULT As Integer
    Private RS2_IL_FRM_PLC_WIDTH_5_VALUE As Integer
    Private RS2_IL_FRM_PLC_WIDTH_MAIN_RESULT As Integer
    Private RS2_IL_FRM_PLC_WIDTH_SPEC_VALUE As Integer

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
