' Searches production records in the SQL Server database by date range, machine and trace status,
' and shows them in the grid. Load fills the two drop-downs with display texts. The search handler
' maps each text to either a fragment of the machine ID or a QR code condition, and splices both
' into one query whose dates go in as parameters. The machine fragment is kept in a field so that,
' after the table is read, it also decides which columns are renamed or dropped. The two date
' pickers keep the start no later than the end.
Imports System.Data.SqlClient
Imports System.Configuration

Public Class FormRic

    Dim AppSettings = System.Configuration.ConfigurationManager.AppSettings
    ''' <summary>
    ''' One connection serves every search; the search handler opens it just before reading and
    ''' closes it in a Finally, so it is closed between searches.
    ''' </summary>
    Dim ConnEvanet As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("ObjectificationCA_IL.My.MySettings.EVANETConnectionString").ConnectionString)
    ''' <summary>
    ''' Set by each search to a piece of ID_Machine text matched with LIKE '%...%', then reused to
    ''' choose the column layout.
    ''' </summary>
    Dim VarMacSel As String
    Dim VarTrac As String

    Private Sub FormRic_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Carico drop-down macchine
        ComboBoxMacchina.Items.Clear()
        ' Each display text here must equal a Case in the search handler; a text with no Case
        ' falls to an empty fragment, which matches every machine.
        ComboBoxMacchina.Items.Add("TUTTE LE MACCHINE")
        ComboBoxMacchina.Items.Add("RS1 CORE ASSY")
        ComboBoxMacchina.Items.Add("RS2 CORE ASSY")
        ComboBoxMacchina.Items.Add("RS1 BANCO ELIO 1")
        ComboBoxMacchina.Items.Add("RS1 BANCO ELIO 2")
        ComboBoxMacchina.Items.Add("RS1 BANCO ELIO 3")
        ComboBoxMacchina.Items.Add("RS2 BANCO ELIO 1")
        ComboBoxMacchina.Items.Add("RS2 BANCO ELIO 2")
        ComboBoxMacchina.Items.Add("RS2 BANCO ELIO 3")
        ComboBoxMacchina.Items.Add("RS1 INNER LEAK")
        ComboBoxMacchina.Items.Add("RS2 INNER LEAK")
        ComboBoxMacchina.Items.Add("RS REWORK ELIO")
        ComboBoxMacchina.Items.Add("RS REWORK INNER LEAK")
        ComboBoxMacchina.Items.Add("RS REWORK FIX")
        ComboBoxMacchina.Items.Add("GRUPPO CORE ASSY")
        ComboBoxMacchina.Items.Add("GRUPPO BANCHI ELIO")
        ComboBoxMacchina.Items.Add("GRUPPO INNER LEAK")
        ComboBoxMacchina.Items.Add("GRUPPO REWORK")
        ComboBoxMacchina.Text = "TUTTE LE MACCHINE"

        ' Carico drop-down tracciabilità
        ComboBoxTrac.Items.Clear()
        ComboBoxTrac.Items.Add("TUTTO")
        ComboBoxTrac.Items.Add("TRACCIATI")
        ComboBoxTrac.Items.Add("NON TRACCIATI")
        ComboBoxTrac.Text = "TUTTO"

    End Sub

    Private Sub DateTimeFrom_ValueChanged(sender As Object, e As EventArgs) Handles DateTimeFrom.ValueChanged

        ' Moving From past To drags To along, so the range never inverts; the assignment raises
        ' To's ValueChanged, whose check is then false, so the two handlers don't loop.
        If DateTimeTo.Value < DateTimeFrom.Value Then
            DateTimeTo.Value = DateTimeFrom.Value
        End If

    End Sub

    Private Sub DateTimeTo_ValueChanged(sender As Object, e As EventArgs) Handles DateTimeTo.ValueChanged

        ' Mirror of the rule above: moving To before From pulls From back with it.
        If DateTimeFrom.Value > DateTimeTo.Value Then
            DateTimeFrom.Value = DateTimeTo.Value
        End If

    End Sub

    Private Sub BottonCerca_Click(sender As Object, e As EventArgs) Handles BottonCerca.Click

        ' Unbinds and empties the grid so the previous search's columns, possibly renamed or
        ' removed, don't mix with the new table.
        DGV.DataSource = Nothing
        DGV.Rows.Clear()
        DGV.Columns.Clear()
        ' Mono's grid throws when it sizes all cells while binding a new table, so sizing waits
        ' until the table is bound, below.
        DGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        Dim MyTable = New DataTable
        Dim SqlString As String

        ' MACCHINA SCELTA
        Select Case ComboBoxMacchina.Text
            Case "TUTTE LE MACCHINE"
                VarMacSel = ""
            Case "RS1 CORE ASSY"
                VarMacSel = "RS1COREASSY"
            Case "RS2 CORE ASSY"
                VarMacSel = "RS2COREASSY"
            Case "RS1 INNER LEAK"
                VarMacSel = "RS1INNERLEAK"
            Case "RS2 INNER LEAK"
                VarMacSel = "RS2INNERLEAK"
            Case "RS1 BANCO ELIO 1"
                VarMacSel = "RS1BANCOELIO1"
            Case "RS1 BANCO ELIO 2"
                VarMacSel = "RS1BANCOELIO2"
            Case "RS1 BANCO ELIO 3"
                VarMacSel = "RS1BANCOELIO3"
            Case "RS2 BANCO ELIO 1"
                VarMacSel = "RS2BANCOELIO1"
            Case "RS2 BANCO ELIO 2"
                VarMacSel = "RS2BANCOELIO2"
            Case "RS2 BANCO ELIO 3"
                VarMacSel = "RS2BANCOELIO3"
            Case "RS REWORK ELIO"
                VarMacSel = "RS12REWORKELIO"
            Case "RS REWORK INNER LEAK"
                VarMacSel = "RS12REWORKINNERLEAK"
            Case "RS REWORK FIX"
                VarMacSel = "RS12REWORKFIX"
            Case "GRUPPO CORE ASSY"
                ' Group values are shorter fragments, so the LIKE matches every machine ID
                ' containing them, e.g. COREASSY matches both RS1COREASSY and RS2COREASSY.
                VarMacSel = "COREASSY"
            Case "GRUPPO BANCHI ELIO"
                VarMacSel = "BANCOELIO"
            Case "GRUPPO INNER LEAK"
                ' Closes the LIKE quote early and adds a second condition, so the query reads
                ' ID_Machine like '%INNERLEAK%' and ID_Machine not like '%RS12%', keeping
                ' RS1INNERLEAK and RS2INNERLEAK while leaving out RS12REWORKINNERLEAK.
                VarMacSel = "INNERLEAK%' and SLS_OBJECTIFICATION.ID_Machine not like '%RS12"
            Case "GRUPPO REWORK"
                ' REWORK matches all three RS12 rework machines; it has no Case in the layout
                ' switch below, so every column stays.
                VarMacSel = "REWORK"
            Case Else
                VarMacSel = ""
        End Select

        ' TRACCIATI
        Select Case ComboBoxTrac.Text
            Case "TUTTO"
                ' A code longer than one character with no F or R counts as traced; a
                ' one-character code, or one containing F or R, counts as not traced. Empty codes
                ' satisfy none of the three conditions, so they never appear.
                VarTrac = "LEN(QR_Code) > 0"
            Case "TRACCIATI"
                VarTrac = "(LEN(QR_Code) > 1 and QR_Code not like '%F%' and QR_Code not like '%R%')"
            Case "NON TRACCIATI"
                VarTrac = "(LEN(QR_Code) = 1 or QR_Code like '%F%' or QR_Code like '%R%')"
            Case Else
                ' Reached only if the text typed into the combo matches none of the three items;
                ' that text is then compared with QR_Code through @QrCode.
                VarTrac = "QR_Code = @QrCode"
        End Select

        ' Scrap_Code NOT LIKE '%,%' drops records whose scrap code holds a comma. Both joins are
        ' outer, so rows without a model or scrap description still appear with nulls; the
        ' description is matched by machine as well as by code. The column order here fixes the
        ' index-based renames below.
        SqlString = "SELECT  SLS_OBJECTIFICATION.QR_Code, SLS_OBJECTIFICATION.ID_Machine, SLS_OBJECTIFICATION.Cod_Mod, SLS_MODEL.Name, SLS_OBJECTIFICATION.Date_Time, 
                         SLS_OBJECTIFICATION.Pallet, SLS_OBJECTIFICATION.Scrap_Code, SLS_OBJECTIFICATION_SCRAP_CODE.Description, SLS_OBJECTIFICATION.Value_1, 
                         SLS_OBJECTIFICATION.Value_2, SLS_OBJECTIFICATION.Value_3, SLS_OBJECTIFICATION.Value_4, SLS_OBJECTIFICATION.Value_5
                 FROM    SLS_OBJECTIFICATION LEFT OUTER JOIN
                         SLS_MODEL ON SLS_OBJECTIFICATION.Cod_Mod = SLS_MODEL.Id LEFT OUTER JOIN
                         SLS_OBJECTIFICATION_SCRAP_CODE ON SLS_OBJECTIFICATION.Scrap_Code = SLS_OBJECTIFICATION_SCRAP_CODE.Id AND 
                         SLS_OBJECTIFICATION.ID_Machine = SLS_OBJECTIFICATION_SCRAP_CODE.ID_Machine
                 WHERE   Scrap_Code NOT LIKE '%,%' and Date_Time >= @DateFrom and 
                         Date_Time <= @DateTo and SLS_OBJECTIFICATION.ID_Machine like '%" & VarMacSel & "%' and " & VarTrac & " order by SLS_OBJECTIFICATION.id asc"

        Using cmd As New SqlClient.SqlCommand(SqlString, ConnEvanet)
            cmd.Parameters.Add("@DateFrom", SqlDbType.DateTime).Value = DateTimeFrom.Value.Date
            ' Covers the whole To day: a range of the 5th to the 5th becomes 5th 00:00:00 to 5th
            ' 23:59:59.
            cmd.Parameters.Add("@DateTo", SqlDbType.DateTime).Value = DateTimeTo.Value.Date.Add(New TimeSpan(23, 59, 59))
            ' Always added, though only the fallback trace condition refers to it.
            cmd.Parameters.AddWithValue("@QrCode", ComboBoxTrac.Text)
            Try
                ConnEvanet.Open()
                Dim reader = cmd.ExecuteReader()
                MyTable.Load(reader)
            Finally
                ' A failed query leaves the connection closed too, for the next search.
                ConnEvanet.Close()
            End Try
        End Using

        ' Indexes 0 to 12 follow the SELECT list; renaming by position here lets the layout switch
        ' below address columns by their display names.
        MyTable.Columns(0).ColumnName = "QR Code"
        MyTable.Columns(1).ColumnName = "Macchina"
        MyTable.Columns(2).ColumnName = "Cod. Modello"
        MyTable.Columns(3).ColumnName = "Nome"
        MyTable.Columns(4).ColumnName = "Data Ora"
        MyTable.Columns(5).ColumnName = "Pallet"
        MyTable.Columns(6).ColumnName = "Cod. Scarto"
        MyTable.Columns(7).ColumnName = "Descrizione"
        MyTable.Columns(8).ColumnName = "Value 1"
        MyTable.Columns(9).ColumnName = "Value 2"
        MyTable.Columns(10).ColumnName = "Value 3"
        MyTable.Columns(11).ColumnName = "Value 4"
        MyTable.Columns(12).ColumnName = "Value 5"

        ' Core assembly renames Value 2 to 5 as coil and tube lots and keeps only those; BANCOELIO
        ' machines keep scrap columns but no values; inner leak drops pallet and values; rework
        ' shows Value 1 as operator. All machines and GRUPPO REWORK fall to Case Else and keep
        ' every column.
        Select Case VarMacSel
            Case "RS1COREASSY", "RS2COREASSY", "COREASSY"
                MyTable.Columns("Value 2").ColumnName = "Lotto Coil Att."
                MyTable.Columns("Value 3").ColumnName = "Lotto Coil Prec."
                MyTable.Columns("Value 4").ColumnName = "Lotto Tubi Att."
                MyTable.Columns("Value 5").ColumnName = "Lotto Tubi Prec."
                MyTable.Columns.Remove("Pallet")
                MyTable.Columns.Remove("Cod. Scarto")
                MyTable.Columns.Remove("Descrizione")
                MyTable.Columns.Remove("Value 1")
            Case "RS1BANCOELIO1", "RS1BANCOELIO2", "RS1BANCOELIO3", "RS2BANCOELIO1", "RS2BANCOELIO2", "RS2BANCOELIO3", "BANCOELIO"
                MyTable.Columns.Remove("Value 1")
                MyTable.Columns.Remove("Value 2")
                MyTable.Columns.Remove("Value 3")
                MyTable.Columns.Remove("Value 4")
                MyTable.Columns.Remove("Value 5")
            ' The group value is matched here in full, including its spliced condition, so the
            ' group gets the same layout as single inner leak machines.
            Case "RS1INNERLEAK", "RS2INNERLEAK", "INNERLEAK%' and SLS_OBJECTIFICATION.ID_Machine not like '%RS12"
                MyTable.Columns.Remove("Pallet")
                MyTable.Columns.Remove("Value 1")
                MyTable.Columns.Remove("Value 2")
                MyTable.Columns.Remove("Value 3")
                MyTable.Columns.Remove("Value 4")
                MyTable.Columns.Remove("Value 5")
            Case "RS12REWORKELIO", "RS12REWORKINNERLEAK", "RS12REWORKFIX"
                MyTable.Columns("Value 1").ColumnName = "Operatore"
                MyTable.Columns.Remove("Pallet")
                MyTable.Columns.Remove("Value 2")
                MyTable.Columns.Remove("Value 3")
                MyTable.Columns.Remove("Value 4")
                MyTable.Columns.Remove("Value 5")
            Case Else
        End Select

        ' Binds first, then sizes once and turns on automatic sizing, in the order the Mono note
        ' above requires.
        DGV.DataSource = MyTable
        DGV.AutoResizeColumns()
        DGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

    End Sub

    Private Sub FormRic_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A reopened dialog makes the grid's handle again, which binds the last table: same fault.
        DGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
    End Sub

End Class
