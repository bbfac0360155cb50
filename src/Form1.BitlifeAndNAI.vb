' Runs two background loops for the form: a heartbeat exchange with the PLC, and a copy of
' production records from one SQL Server database to another. Bitlife flips four outgoing life
' bits every 500 ms and judges four incoming ones while holding objlockdt, showing OK or KO for
' each link. NAIStartThread runs AcqNAI on a new thread, and NAIStopThread clears ThLoopAcqNAI so
' that thread ends after its current pause. AcqNAI claims new rows in workings, copies them into
' SLS_OBJECTIFICATION with a translated machine code, marks them done and reports progress in
' LabelDTUPD.
Imports System.Data.SqlClient
Imports System.Threading
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Funzioni"
    ''' <summary>
    ''' Loops until ThLoopBitLife is cleared. Each pass toggles the bits sent to the PLC and counts
    ''' how many passes in a row each bit received from the PLC has stayed in one state.
    ''' </summary>
    Sub Bitlife()
        ThLoopBitLife = True
        ' The counters start from zero on every call, so a restarted loop does not inherit a stale
        ' KO.
        CntCA1L = 0
        CntCA1U = 0
        CntCA2L = 0
        CntCA2U = 0
        CntIL1L = 0
        CntIL1U = 0
        CntIL2L = 0
        CntIL2U = 0
        Do
            ' The lock is held over the whole pass, so any other code locking objlockdt sees the
            ' outgoing and incoming bits of one pass together.
            SyncLock objlockdt
                'Scrittura PLC
                If RS1_CA_TO_PLC_BITLIFE = False Then
                    RS1_CA_TO_PLC_BITLIFE = True
                Else
                    RS1_CA_TO_PLC_BITLIFE = False
                End If
                If RS2_CA_TO_PLC_BITLIFE = False Then
                    RS2_CA_TO_PLC_BITLIFE = True
                Else
                    RS2_CA_TO_PLC_BITLIFE = False
                End If
                If RS1_IL_TO_PLC_BITLIFE = False Then
                    RS1_IL_TO_PLC_BITLIFE = True
                Else
                    RS1_IL_TO_PLC_BITLIFE = False
                End If
                If RS2_IL_TO_PLC_BITLIFE = False Then
                    RS2_IL_TO_PLC_BITLIFE = True
                Else
                    RS2_IL_TO_PLC_BITLIFE = False
                End If


                ' A healthy PLC bit alternates, so one counter is 1 and the other is 0. If the bit
                ' sticks at True, CntCA1U climbs 1, 2, ... 10 in about 5 s, and the link shows KO.
                If RS1_CA_FRM_PLC_BITLIFE = True Then
                    CntCA1U += 1
                    CntCA1L = 0
                Else
                    CntCA1L += 1
                    CntCA1U = 0
                End If
                ' The cap keeps the counter at 10 while the bit stays stuck, so the test below can
                ' use equality. The link returns to OK on the first pass where the bit changes,
                ' because that pass resets the counter to 0 or 1.
                If CntCA1U > 10 Then
                    CntCA1U = 10
                End If
                If CntCA1L > 10 Then
                    CntCA1L = 10
                End If
                ' KO means ten passes in a row with no change, whether the bit is stuck high (U)
                ' or low (L).
                If CntCA1U = 10 Or CntCA1L = 10 Then
                    LabelCMCA1.Text = "KO"
                    LabelCMCA1.BackColor = Color.FromArgb(255, 128, 128)
                Else
                    LabelCMCA1.Text = "OK"
                    LabelCMCA1.BackColor = Color.FromArgb(128, 255, 128)
                End If

                'Comunicazione
                If RS2_CA_FRM_PLC_BITLIFE = True Then
                    CntCA2U += 1
                    CntCA2L = 0
                Else
                    CntCA2L += 1
                    CntCA2U = 0
                End If
                If CntCA2U > 10 Then
                    CntCA2U = 10
                End If
                If CntCA2L > 10 Then
                    CntCA2L = 10
                End If
                If CntCA2U = 10 Or CntCA2L = 10 Then
                    LabelCMCA2.Text = "KO"
                    LabelCMCA2.BackColor = Color.FromArgb(255, 128, 128)
                Else
                    LabelCMCA2.Text = "OK"
                    LabelCMCA2.BackColor = Color.FromArgb(128, 255, 128)
                End If

                If RS1_IL_FRM_PLC_BITLIFE = True Then
                    CntIL1U += 1
                    CntIL1L = 0
                Else
                    CntIL1L += 1
                    CntIL1U = 0
                End If
                If CntIL1U > 10 Then
                    CntIL1U = 10
                End If
                If CntIL1L > 10 Then
                    CntIL1L = 10
                End If
                If CntIL1U = 10 Or CntIL1L = 10 Then
                    LabelCMIL1.Text = "KO"
                    LabelCMIL1.BackColor = Color.FromArgb(255, 128, 128)
                Else
                    LabelCMIL1.Text = "OK"
                    LabelCMIL1.BackColor = Color.FromArgb(128, 255, 128)
                End If

                'Comunicazione
                If RS2_IL_FRM_PLC_BITLIFE = True Then
                    CntIL2U += 1
                    CntIL2L = 0
                Else
                    CntIL2L += 1
                    CntIL2U = 0
                End If
                If CntIL2U > 10 Then
                    CntIL2U = 10
                End If
                If CntIL2L > 10 Then
                    CntIL2L = 10
                End If
                If CntIL2U = 10 Or CntIL2L = 10 Then
                    LabelCMIL2.Text = "KO"
                    LabelCMIL2.BackColor = Color.FromArgb(255, 128, 128)
                Else
                    LabelCMIL2.Text = "OK"
                    LabelCMIL2.BackColor = Color.FromArgb(128, 255, 128)
                End If
            End SyncLock
            ' The pass period sets both the outgoing toggle rate and the time scale of the
            ' ten-pass KO threshold.
            Thread.Sleep(500)
        Loop While ThLoopBitLife = True
    End Sub

    Sub NAIStartThread()
        ' The field is set to the new thread. AcqNAI compares against this field, so any earlier
        ' worker still running leaves its loop at its next check.
        ThrendAcqNAI = New Thread(AddressOf AcqNAI)
        ThrendAcqNAI.Start()
        LabelDTUPD.Text = "Acquisizione ON"
        LabelDTUPD.BackColor = Color.Yellow
        AbilitaAcquisizioneToolStripMenuItem.Enabled = False
        DisabilitaAcquisizioneToolStripMenuItem.Enabled = True
    End Sub

    Sub NAIStopThread()
        ' This only clears the flag. The worker finishes its current database pass and pause
        ' before its loop condition ends it, so it can run for up to about 10 s, or longer after
        ' an error.
        ThLoopAcqNAI = False
        LabelDTUPD.Text = "Acquisizione OFF"
        LabelDTUPD.BackColor = Color.Yellow
        DisabilitaAcquisizioneToolStripMenuItem.Enabled = False
        AbilitaAcquisizioneToolStripMenuItem.Enabled = True
    End Sub

    Sub AcqNAI()
        ' The flag is set here so the loop keeps running until NAIStopThread clears it.
        ThLoopAcqNAI = True
        Do
            Try
                Dim CodM As String
                Dim sqlup As String
                Dim sqlcmdup As SqlCommand
                Dim sqlins As String
                Dim sqlcmdins As SqlCommand

                ' Rows still at 0 are moved to 2 first. This freezes the batch, so rows added
                ' during the copy stay at 0 and are taken on the next pass, and the final update
                ' to 1 touches only this batch.
                ConnEliorw.Open()
                sqlup = "UPDATE workings SET acquired_valderia = 2 WHERE acquired_valderia = 0"
                sqlcmdup = New SqlCommand(sqlup, ConnEliorw)
                sqlcmdup.ExecuteNonQuery()
                ConnEliorw.Close()

                ConnEliorw.Open()
                ' All rows at 2 are read, including rows left at 2 by a pass that failed before
                ' its final update, so those are copied again.
                Dim sqlsel As String = "SELECT * FROM workings WHERE acquired_valderia = '2' ORDER BY id ASC"
                Dim sqlcmdsel As New SqlCommand(sqlsel, ConnEliorw)
                Dim readersel As SqlDataReader = sqlcmdsel.ExecuteReader()
                ' ConnEvanet is opened only when there is something to insert. Its Close below is
                ' also reached when it was never opened, which is harmless for a closed
                ' SqlConnection.
                If readersel.HasRows Then
                    ConnEvanet.Open()
                    Do While readersel.Read()
                        ' Column 2 holds the machine name. HELIUM1 to HELIUM3 map to the RS1
                        ' benches 1 to 3, HELIUM4 to HELIUM6 map to the RS2 benches 1 to 3, and
                        ' any other name is copied unchanged.
                        If readersel.GetValue(2) = "CORE1" Then
                            CodM = "RS1COREASSY"
                        ElseIf readersel.GetValue(2) = "CORE2" Then
                            CodM = "RS2COREASSY"

                        ElseIf readersel.GetValue(2) = "HELIUM1" Then
                            CodM = "RS1BANCOELIO1"
                        ElseIf readersel.GetValue(2) = "HELIUM2" Then
                            CodM = "RS1BANCOELIO2"
                        ElseIf readersel.GetValue(2) = "HELIUM3" Then
                            CodM = "RS1BANCOELIO3"
                        ElseIf readersel.GetValue(2) = "HELIUM4" Then
                            CodM = "RS2BANCOELIO1"
                        ElseIf readersel.GetValue(2) = "HELIUM5" Then
                            CodM = "RS2BANCOELIO2"
                        ElseIf readersel.GetValue(2) = "HELIUM6" Then
                            CodM = "RS2BANCOELIO3"

                        ElseIf readersel.GetValue(2) = "RW-HELIUM" Then
                            CodM = "RS12REWORKELIO"
                        ElseIf readersel.GetValue(2) = "RW-INNER" Then
                            CodM = "RS12REWORKINNERLEAK"

                        ElseIf readersel.GetValue(2) = "INNER1" Then
                            CodM = "RS1INNERLEAK"
                        ElseIf readersel.GetValue(2) = "INNER2" Then
                            CodM = "RS2INNERLEAK"

                        Else
                            CodM = readersel.GetValue(2)
                        End If

                        ' Every new row is written with Transferred set to '0'. Columns 1 and 3 to
                        ' 11 of workings fill the target columns in order, and the translated code
                        ' replaces column 2.
                        sqlins = "INSERT INTO SLS_OBJECTIFICATION (QR_Code, ID_Machine, Cod_Mod, Date_Time, Pallet, Scrap_Code, Value_1, Value_2, Value_3, Value_4, Value_5, Transferred)" _
                        & " VALUES (@p1, @codm, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, '0')"
                        sqlcmdins = New SqlCommand(sqlins, ConnEvanet)
                        ' Each value is concatenated with an empty string, so every parameter is
                        ' sent as a string, whatever its source column type.
                        sqlcmdins.Parameters.AddWithValue("@p1", readersel.GetValue(1) & "")
                        sqlcmdins.Parameters.AddWithValue("@codm", CodM & "")
                        sqlcmdins.Parameters.AddWithValue("@p3", readersel.GetValue(3) & "")
                        sqlcmdins.Parameters.AddWithValue("@p4", readersel.GetValue(4) & "")
                        sqlcmdins.Parameters.AddWithValue("@p5", readersel.GetValue(5) & "")
                        sqlcmdins.Parameters.AddWithValue("@p6", readersel.GetValue(6) & "")
                        sqlcmdins.Parameters.AddWithValue("@p7", readersel.GetValue(7) & "")
                        sqlcmdins.Parameters.AddWithValue("@p8", readersel.GetValue(8) & "")
                        sqlcmdins.Parameters.AddWithValue("@p9", readersel.GetValue(9) & "")
                        sqlcmdins.Parameters.AddWithValue("@p10", readersel.GetValue(10) & "")
                        sqlcmdins.Parameters.AddWithValue("@p11", readersel.GetValue(11) & "")
                        sqlcmdins.ExecuteNonQuery()
                    Loop
                    ' Closing the connection also ends the open reader, so the connection can be
                    ' reopened for the final update.
                    ConnEliorw.Close()

                    ConnEliorw.Open()
                    ' The batch is marked done only after every insert has succeeded. If an insert
                    ' fails, the exception skips this step and the rows stay at 2.
                    sqlup = "UPDATE workings SET acquired_valderia = 1 WHERE acquired_valderia = 2"
                    sqlcmdup = New SqlCommand(sqlup, ConnEliorw)
                    sqlcmdup.ExecuteNonQuery()

                    ' On success the label shows the time of the last completed copy.
                    LabelDTUPD.Text = DateTime.Now
                    LabelDTUPD.BackColor = Color.FromArgb(128, 255, 128)
                Else
                    LabelDTUPD.Text = "Attesa Nuovi Dati"
                    LabelDTUPD.BackColor = Color.Yellow
                End If
                ConnEvanet.Close()
                ConnEliorw.Close()
            Catch ex As Exception
                ' Any failure in either database ends up here. Both connections are closed so the
                ' next pass can open them again.
                LabelDTUPD.Text = "Err. Connessione"
                LabelDTUPD.BackColor = Color.FromArgb(255, 128, 128)
                ConnEliorw.Close()
                ConnEvanet.Close()
                ' After an error the worker waits 110 s, plus the usual 10 s pause, before it
                ' tries again.
                Thread.Sleep(110000)
            End Try
            ' New records are polled every 10 s. A worker that Abilita has since replaced stops
            ' here, although the new worker has set the flag again.
            Thread.Sleep(10000)
        Loop While ThLoopAcqNAI = True And ThrendAcqNAI Is Thread.CurrentThread
    End Sub
#End Region

    'Form sovrascrive il metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose runs in Finally, so it still runs if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
