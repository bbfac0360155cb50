' A Windows form for viewing and editing rows of the SLS_MODEL table, each an ID, a part number
' and a name. Loading the form clears the text boxes and fills the grid through ReadModel. The
' insert and delete buttons change the table by ID, then call ReadModel again to refresh the grid.
' All database work shares one connection, which each method opens and closes itself.
Imports System.Configuration
Imports System.Data.SqlClient

Public Class FormGestModel

    Private AppSettings = ConfigurationManager.AppSettings
    ''' <summary>
    ''' Open fails on an already open connection, so each method must close this before another one
    ''' opens it.
    ''' </summary>
    Private ConnEvanet As New SqlConnection(ConfigurationManager.ConnectionStrings("ObjectificationCA_IL.My.MySettings.EVANETConnectionString").ConnectionString)

    Private Sub TextBoxModID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxModID.KeyPress

        Dim vChar As Short = Asc(e.KeyChar)

        ' Only digits (48–57), backspace (8) and code 24 pass; any other key has its character
        ' replaced with Chr(0).
        If vChar < 48 And vChar <> 24 And vChar <> 8 Then
            vChar = 0
        ElseIf vChar > 57 Then
            vChar = 0
        End If

        ' A zero is refused only as the first character: typing 0 into an empty box is replaced,
        ' while 10 can still be typed.
        If e.KeyChar = "0" And TextBoxModID.TextLength = 0 Then
            vChar = 0
        End If

        e.KeyChar = Chr(vChar)

    End Sub

    Private Sub FormGestModel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBoxModID.Text = ""
        TextBoxModPN.Text = ""
        TextBoxModNM.Text = ""
        ReadModel()
    End Sub

    Private Sub FormGestModel_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Mono keeps each closed message box in OwnedForms and takes it off at finalization, when the text boxes' fonts are gone.
        For Each vForm As Form In OwnedForms
            RemoveOwnedForm(vForm)
        Next
    End Sub

    Sub ReadModel()

        Dim dtMOD As DataTable = New DataTable
        Dim cmdreader As SqlDataReader

        ' SELECT * returns columns in table order, and the renames below relabel the first three
        ' by position.
        Using cmdMOD As SqlCommand = New SqlCommand("SELECT * FROM [EVANET].[dbo].[SLS_MODEL] ORDER BY ID ASC", ConnEvanet)
            Try
                ConnEvanet.Open()
                cmdreader = cmdMOD.ExecuteReader
                dtMOD.Load(cmdreader)
            Finally
                ConnEvanet.Close()
            End Try
        End Using

        dtMOD.Columns.Item(0).ColumnName = "ID"
        dtMOD.Columns.Item(1).ColumnName = "Part Number"
        dtMOD.Columns.Item(2).ColumnName = "Nome"

        ' Each call binds a new table, so the grid's contents are replaced rather than merged.
        DataGridViewMod.DataSource = dtMOD

    End Sub

    Private Sub ButtonModIns_Click(sender As Object, e As EventArgs) Handles ButtonModIns.Click

        Dim vID, vPN, vNM

        Try
            ' Empty text, as on a freshly loaded form, fails CInt and ends the click with a
            ' message.
            vID = CInt(TextBoxModID.Text)
        Catch ex As Exception
            MessageBox.Show("ID Non Valido")
            Exit Sub
        End Try

        vPN = TextBoxModPN.Text
        vNM = TextBoxModNM.Text

        ' Apostrophes are removed from part number and name before saving, so A'1 is stored as A1.
        vPN = vPN.ToString.Replace("'", "")
        vNM = vNM.ToString.Replace("'", "")

        If vID > 0 And vPN <> "" And vNM <> "" Then

            Try
                ' Insert replaces by code: any row with this ID is deleted first, then the new one
                ' is added, in one transaction, so a failed insert keeps the old row.
                Dim cmdDel As SqlCommand = New SqlCommand("DELETE FROM [dbo].[SLS_MODEL] WHERE Id = @Id", ConnEvanet)
                cmdDel.Parameters.AddWithValue("@Id", vID)
                ConnEvanet.Open()
                cmdDel.Transaction = ConnEvanet.BeginTransaction()
                cmdDel.ExecuteNonQuery()

                Dim cmdIns As SqlCommand = New SqlCommand("INSERT INTO [dbo].[SLS_MODEL] (Id, Part_Number, Name) values (@Id, @PN, @NM)", ConnEvanet, cmdDel.Transaction)
                cmdIns.Parameters.AddWithValue("@Id", vID)
                cmdIns.Parameters.AddWithValue("@PN", vPN)
                cmdIns.Parameters.AddWithValue("@NM", vNM)
                cmdIns.ExecuteNonQuery()
                ' Commit runs only after both commands succeed; an earlier exception jumps to the
                ' Catch with nothing committed.
                cmdIns.Transaction.Commit()
                ConnEvanet.Close()

                ReadModel()
            Catch ex As Exception
                MessageBox.Show("Errore: " & ex.Message)
            Finally
                ' Closing also rolls back a transaction left open by a failure.
                ConnEvanet.Close()
            End Try
        Else
            ' These messages check the raw text, part number first; an ID of zero or less shows no
            ' message.
            If TextBoxModPN.Text = "" Then
                MessageBox.Show("Immettere Part Number")
            ElseIf TextBoxModNM.Text = "" Then
                MessageBox.Show("Immettere Nome Modello")
            End If
        End If
    End Sub

    Private Sub ButtonModDel_Click(sender As Object, e As EventArgs) Handles ButtonModDel.Click

        Dim vID
        Try
            vID = CInt(TextBoxModID.Text)
        Catch ex As Exception
            MessageBox.Show("ID Non Valido")
            Exit Sub
        End Try

        Try
            ' Deleting an ID with no row raises no error, so the grid simply reloads unchanged.
            Dim cmdDel As SqlCommand = New SqlCommand("DELETE FROM [dbo].[SLS_MODEL] WHERE Id = @Id", ConnEvanet)
            cmdDel.Parameters.AddWithValue("@Id", vID)
            ConnEvanet.Open()
            cmdDel.ExecuteNonQuery()
            ConnEvanet.Close()

            ReadModel()
        Catch ex As Exception
            MessageBox.Show("Errore: " & ex.Message)
        Finally
            ConnEvanet.Close()
        End Try

    End Sub

End Class
