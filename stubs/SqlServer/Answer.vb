' Stand-in for SQL Server: the TDS tokens of one answer (result sets, errors, login tokens).

Class Answer
    Inherits BinaryWriter

    Sub New()
        MyBase.New(New MemoryStream(), Encoding.Unicode)
    End Sub

    Function ToArray() As Byte()
        Flush()
        Return CType(BaseStream, MemoryStream).ToArray()
    End Function

    Sub BVarChar(text As String)
        Write(CByte(text.Length))
        Write(Encoding.Unicode.GetBytes(text))
    End Sub

    Sub EnvChange(type As Byte, value As String)
        Write(CByte(&HE3))
        Write(CShort(3 + value.Length * 2))
        Write(type)
        BVarChar(value)
        Write(CByte(0))
    End Sub

    Sub [Error](number As Integer, message As String)
        Dim server = "127.0.0.1"
        Write(CByte(&HAA))
        Write(CShort(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4))
        Write(number)
        Write({1, 16})
        Write(CShort(message.Length))
        Write(Encoding.Unicode.GetBytes(message))
        BVarChar(server)
        Write(CByte(0))
        Write(1)
    End Sub

    ''' <summary>The TDS type that a PostgreSQL column's values go as: int, bigint or smallint,
    ''' bit, float, datetime, or nvarchar(4000) for anything else.</summary>
    Private Shared Function Kind(type As Type) As Byte
        If type Is GetType(Integer) OrElse type Is GetType(Long) OrElse type Is GetType(Short) Then Return &H26
        If type Is GetType(Boolean) Then Return &H68
        ' Decimal values go as float here, where SQL Server would describe a decimal column as
        ' decimal.
        If type Is GetType(Double) OrElse type Is GetType(Single) OrElse type Is GetType(Decimal) Then Return &H6D
        If type Is GetType(DateTime) Then Return &H6F
        Return &HE7
    End Function

    ''' <summary>COLMETADATA, each column named as the schema spells it.</summary>
    Sub Columns(reader As NpgsqlDataReader)
        Write(CByte(&H81))
        Write(CShort(reader.FieldCount))
        For k = 0 To reader.FieldCount - 1
            Write(0)
            Write(CShort(1))
            Dim type = reader.GetFieldType(k)
            Select Case Kind(type)
                Case &H26 : Write({&H26, CByte(Runtime.InteropServices.Marshal.SizeOf(type))})
                Case &H68 : Write({&H68, 1})
                Case &H6D : Write({&H6D, 8})
                Case &H6F : Write({&H6F, 8})
                ' Columns of any other type go as nvarchar(4000) text, unlike SQL Server, which
                ' describes each column by its own type.
                Case Else : Write({&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34})
            End Select
            Dim name = reader.GetName(k)
            BVarChar(If(NameCase.GetValueOrDefault(name), name))
        Next
    End Sub

    Sub Row(reader As NpgsqlDataReader)
        Write(CByte(&HD1))
        For k = 0 To reader.FieldCount - 1
            Dim kind = Answer.Kind(reader.GetFieldType(k))
            Dim value = reader.GetValue(k)
            If value Is DBNull.Value Then
                If kind = &HE7 Then Write(&HFFFFUS) Else Write(CByte(0))
                Continue For
            End If
            Select Case kind
                Case &H26
                    Dim bytes = If(TypeOf value Is Short, BitConverter.GetBytes(CShort(value)), If(TypeOf value Is Long, BitConverter.GetBytes(CLng(value)), BitConverter.GetBytes(CInt(value))))
                    Write(CByte(bytes.Length))
                    Write(bytes)
                Case &H68 : Write({CByte(1), If(CBool(value), CByte(1), CByte(0))})
                Case &H6D
                    Write(CByte(8))
                    Write(CDbl(value))
                Case &H6F
                    Dim time = CDate(value)
                    Write(CByte(8))
                    Write((time.Date - New DateTime(1900, 1, 1)).Days)
                    Write(CUInt(Math.Round(time.TimeOfDay.TotalMilliseconds * 3 / 10)))
                Case Else
                    Dim bytes = Encoding.Unicode.GetBytes(value.ToString())
                    Write(CUShort(bytes.Length))
                    Write(bytes)
            End Select
        Next
    End Sub
End Class
