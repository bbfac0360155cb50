Imports System.Reflection
Imports ObjectificationCA_IL

''' <summary>Setting > Gestione Modelli: SLS_MODEL listed, replaced and deleted by ID.</summary>
Public Class ModelTests
    Implements IDisposable

    ''' <summary>
    ''' The window under test, created and shown fresh for each test, since xUnit builds a new
    ''' instance of the class per test and disposes it afterwards.
    ''' </summary>
    Private ReadOnly Models As FormGestModel

    Public Sub New()
        ' IDs 12 and 13 are the only ones these tests write. Clearing them before and after each
        ' test keeps a leftover row from an interrupted run from turning an insert into a replace,
        ' or from giving a delete something to find.
        Query("EVANET", "DELETE FROM SLS_MODEL WHERE Id IN (12, 13)")
        Models = New FormGestModel()
        Models.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Models.Dispose()
        Query("EVANET", "DELETE FROM SLS_MODEL WHERE Id IN (12, 13)")
    End Sub

    ''' <summary>
    ''' Reads from the table rather than from the grid, so the assertions see what was committed.
    ''' </summary>
    Private Function Stored(id As Integer) As DataRow()
        Return Query("EVANET", "SELECT Id, Part_Number, Name FROM SLS_MODEL WHERE Id = @p0", id).Select()
    End Function

    Private Function Insert(id As String, partNumber As String, name As String) As String
        Models.TextBoxModID.Text = id
        Models.TextBoxModPN.Text = partNumber
        Models.TextBoxModNM.Text = name
        ' Returns the text of the first message box the click raises, or Nothing when none shows,
        ' which the tests take as success.
        Return Answer(Sub() Models.ButtonModIns.PerformClick())
    End Function

    ''' <summary>Types a character into the ID box as the keyboard does.</summary>
    Private Sub Type(character As Char)
        ' The character code goes in wParam and lParam is zero. Calling the protected WndProc by
        ' reflection sends the message through the box's own key handling, which setting Text
        ' would skip.
        Dim arguments = New Object() {Message.Create(Models.TextBoxModID.Handle, &H102, New IntPtr(AscW(character)), IntPtr.Zero)}
        GetType(TextBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Models.TextBoxModID, arguments)
    End Sub

    <Fact>
    Public Sub Models_AreListedReplacedAndDeletedByID()
        Assert.Null(Insert("12", "PN-0012", "Coil 12"))
        Dim listed = CType(Models.DataGridViewMod.DataSource, DataTable)
        ' Only the first three headers are compared, so extra grid columns do not matter.
        Assert.Equal({"ID", "Part Number", "Nome"}, listed.Columns.Cast(Of DataColumn)().Take(3).Select(Function(c) c.ColumnName))
        Assert.Contains(listed.Select(), Function(row) CInt(row(0)) = 12 AndAlso CStr(row(1)) = "PN-0012" AndAlso CStr(row(2)) = "Coil 12")
        Dim ids = listed.Select().Select(Function(row) CInt(row(0))).ToList()
        ' The listed IDs must already be in ascending order.
        Assert.Equal(ids.OrderBy(Function(id) id), ids)

        ' Inserting an existing ID replaces its row: Stored must still return a single row, now
        ' holding the new name.
        Insert("12", "PN-0012", "Coil 12b")
        Assert.Equal("Coil 12b", CStr(Assert.Single(Stored(12))("Name")))
        Insert("12", "PN-0012", "O'Neil")
        ' The apostrophe is dropped on the way in, so O'Neil is stored as ONeil.
        Assert.Equal("ONeil", CStr(Assert.Single(Stored(12))("Name")))

        Models.TextBoxModID.Text = "12"
        Assert.Null(Answer(Sub() Models.ButtonModDel.PerformClick()))
        Assert.Empty(Stored(12))
        Assert.DoesNotContain(CType(Models.DataGridViewMod.DataSource, DataTable).Select(), Function(row) CInt(row(0)) = 12)
        Models.TextBoxModID.Text = "13"
        ' Deleting ID 13, which the constructor removed, must still pass without a message box.
        Assert.Null(Answer(Sub() Models.ButtonModDel.PerformClick()))
    End Sub

    <Fact>
    Public Sub Replace_ThatTheTableRefuses_KeepsTheOldModelAndTheFormWorking()
        Insert("12", "PN-0012", "Coil 12")
        ' Name holds 20 characters.
        Assert.StartsWith("Errore: ", Insert("12", "PN-0012", "Coil 12 of a new name"))
        ' The refused 21-character name leaves the earlier row unchanged.
        Assert.Equal("Coil 12", CStr(Assert.Single(Stored(12))("Name")))
        ' A refused statement must not leave the form stuck: the next insert succeeds.
        Assert.Null(Insert("13", "PN-0013", "Coil 13"))
        Assert.Single(Stored(13))
    End Sub

    <Fact>
    Public Sub MissingFields_AreNamedAndNothingIsStored()
        ' Each validation message appears while the other fields are valid, and none of these
        ' attempts may write ID 13.
        Assert.Equal("ID Non Valido", Insert("", "PN-0013", "Coil 13"))
        Models.TextBoxModID.Text = ""
        Assert.Equal("ID Non Valido", Answer(Sub() Models.ButtonModDel.PerformClick()))
        Assert.Equal("Immettere Part Number", Insert("13", "", "Coil 13"))
        Assert.Equal("Immettere Nome Modello", Insert("13", "PN-0013", ""))
        Assert.Empty(Stored(13))
    End Sub

    <Fact>
    Public Sub IDBox_TakesDigitsOnlyWithNoLeadingZero()
        Models.TextBoxModID.Text = ""
        ' Trace: the leading 0 is refused while the box is empty, and a, x and - are refused. Then
        ' 1 is kept, the next 0 is kept because it no longer leads, and 5 is kept, giving 105.
        For Each character In "0a1x0-5"
            Type(character)
        Next
        Assert.Equal("105", Models.TextBoxModID.Text)
    End Sub

    <Fact>
    Public Sub Insert_WithTheDatabaseUnreachable_ShowsTheError()
        ' The form's own connection object is pointed at a closed local port, and the short
        ' timeout keeps the failure quick.
        CType(Field(Models, "ConnEvanet"), SqlConnection).ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=EVANET;User ID=postgres;Password=postgres;Encrypt=False;Connect Timeout=3"
        Dim shown = Insert("13", "PN-0013", "Coil 13")
        Assert.StartsWith("Errore: ", shown)
        ' The message must carry some detail after the prefix, not the prefix alone.
        Assert.True(shown.Length > "Errore: ".Length)
    End Sub

End Class
