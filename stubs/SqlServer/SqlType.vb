' Stands in for Microsoft SQL Server: its data types, their TDS encoding and their PostgreSQL counterparts.
Imports System.Numerics
Imports NpgsqlTypes

''' <summary>
''' Models SQL Server column types for a bridge that runs T-SQL work on PostgreSQL. A SqlType comes
''' from a T-SQL type name (Parse), a PostgreSQL result column (FromPg) or an RPC TYPE_INFO
''' (ReadTypeInfo). Values flow to PostgreSQL through PgType, NpgsqlType and ToPg, and back to the
''' client as TDS through WriteTypeInfo followed by WriteValue or WriteCell for each row. ReadValue
''' needs the tdsType and maxLen that ReadTypeInfo filled in for the same parameter.
''' </summary>
Public Enum SqlKind
    Int
    SmallInt
    TinyInt
    BigInt
    Bit
    [Decimal]
    Money
    SmallMoney
    Float
    Real
    DateTime
    SmallDateTime
    DateTime2
    [Date]
    Time
    Guid
    NVarChar
    VarChar
    NChar
    [Char]
    Text
    NText
    Xml
    VarBinary
    Binary
    Image
    Timestamp
End Enum

Public Class SqlType
    Public Kind As SqlKind
    ''' <summary>Characters for strings, bytes for binaries; -1 = MAX.</summary>
    Public Length As Integer = -1
    Public Precision As Integer = 18
    Public Scale As Integer = 0
    ''' <summary>A PostgreSQL numeric without modifier: the scale comes from the values (Session.SendResult).</summary>
    Public ScaleUnknown As Boolean

    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly Base1900 As New DateTime(1900, 1, 1)
    Private Shared ReadOnly Latin As Encoding = Encoding.Latin1

    Public Sub New(k As SqlKind, Optional len As Integer = -1, Optional prec As Integer = 18, Optional sc As Integer = 0)
        Kind = k : Length = len : Precision = prec : Scale = sc
    End Sub

    ''' <summary>Reads a T-SQL type name such as "nvarchar(50)", "decimal(18, 2)", "varchar(max)", "int".</summary>
    Public Shared Function Parse(text As String) As SqlType
        Dim t = text.ToLowerInvariant().Replace("[", "").Replace("]", "").Replace(" ", "")
        If t.StartsWith("sys.") Then t = t.Substring(4)
        If t.StartsWith("dbo.") Then t = t.Substring(4)
        Dim name = t, args As String() = {}
        Dim p = t.IndexOf("("c)
        If p >= 0 Then
            name = t.Substring(0, p)
            args = t.Substring(p + 1).TrimEnd(")"c).Split(","c)
        End If
        Dim n1 = If(args.Length > 0, If(args(0) = "max", -1, CInt(Val(args(0)))), -2)
        Dim n2 = If(args.Length > 1, CInt(Val(args(1))), 0)
        Select Case name
            Case "int", "integer" : Return New SqlType(SqlKind.Int)
            Case "smallint" : Return New SqlType(SqlKind.SmallInt)
            Case "tinyint" : Return New SqlType(SqlKind.TinyInt)
            Case "bigint" : Return New SqlType(SqlKind.BigInt)
            Case "bit" : Return New SqlType(SqlKind.Bit)
            ' Precision above 38 is kept as given, unlike SQL Server, which rejects decimal
            ' precision over 38.
            Case "decimal", "numeric", "dec" : Return New SqlType(SqlKind.Decimal, -1, If(n1 > 0, n1, 18), n2)
            Case "money" : Return New SqlType(SqlKind.Money, -1, 19, 4)
            Case "smallmoney" : Return New SqlType(SqlKind.SmallMoney, -1, 10, 4)
            Case "float" : Return New SqlType(If(n1 > 0 AndAlso n1 <= 24, SqlKind.Real, SqlKind.Float))
            Case "real" : Return New SqlType(SqlKind.Real)
            Case "datetime" : Return New SqlType(SqlKind.DateTime)
            Case "smalldatetime" : Return New SqlType(SqlKind.SmallDateTime)
            ' Here datetimeoffset becomes datetime2 and loses its offset, and an argument such as
            ' datetime2(3) is ignored in favour of scale 7; SQL Server keeps both the offset and
            ' the declared fractional-second precision.
            Case "datetime2", "datetimeoffset" : Return New SqlType(SqlKind.DateTime2, -1, 27, 7)
            Case "date" : Return New SqlType(SqlKind.Date)
            ' time(n) likewise always gets scale 7 here, whatever n is given, unlike SQL Server.
            Case "time" : Return New SqlType(SqlKind.Time, -1, 16, 7)
            Case "uniqueidentifier" : Return New SqlType(SqlKind.Guid)
            ' sql_variant is treated as nvarchar(max) here, unlike SQL Server, where it is a
            ' distinct type holding values of several base types. A bare nvarchar gets length 4000
            ' here, whereas SQL Server gives 1 in a declaration and 30 in CAST or CONVERT.
            Case "nvarchar", "sysname", "sql_variant", "national" : Return New SqlType(SqlKind.NVarChar, If(name = "sysname", 128, If(n1 = -2, If(name = "nvarchar", 4000, -1), n1)))
            ' A bare varchar gets 8000 here, whereas SQL Server gives 1 in a declaration and 30 in
            ' CAST or CONVERT.
            Case "varchar" : Return New SqlType(SqlKind.VarChar, If(n1 = -2, 8000, n1))
            Case "nchar" : Return New SqlType(SqlKind.NChar, If(n1 = -2, 1, n1))
            Case "char" : Return New SqlType(SqlKind.Char, If(n1 = -2, 1, n1))
            Case "text" : Return New SqlType(SqlKind.Text)
            Case "ntext" : Return New SqlType(SqlKind.NText)
            Case "xml" : Return New SqlType(SqlKind.Xml)
            ' A bare varbinary gets 8000 here, whereas SQL Server gives 1 in a declaration and 30
            ' in CAST or CONVERT.
            Case "varbinary" : Return New SqlType(SqlKind.VarBinary, If(n1 = -2, 8000, n1))
            Case "binary" : Return New SqlType(SqlKind.Binary, If(n1 = -2, 1, n1))
            Case "image" : Return New SqlType(SqlKind.Image)
            Case "timestamp", "rowversion" : Return New SqlType(SqlKind.Timestamp, 8)
        End Select
        Return Nothing
    End Function

    Public Overrides Function ToString() As String
        Dim n = Kind.ToString().ToLowerInvariant()
        Select Case Kind
            Case SqlKind.Decimal : Return $"decimal({Precision},{Scale})"
            Case SqlKind.Guid : Return "uniqueidentifier"
            Case SqlKind.NVarChar, SqlKind.VarChar, SqlKind.VarBinary, SqlKind.NChar, SqlKind.Char, SqlKind.Binary
                Return n & "(" & If(Length < 0, "max", Length.ToString()) & ")"
        End Select
        Return n
    End Function

    ''' <summary>The PostgreSQL type a column or cast of this type becomes.</summary>
    Public Function PgType() As String
        Select Case Kind
            Case SqlKind.Int : Return "integer"
            Case SqlKind.SmallInt, SqlKind.TinyInt : Return "smallint"
            Case SqlKind.BigInt : Return "bigint"
            Case SqlKind.Bit : Return "boolean"
            Case SqlKind.Decimal : Return $"numeric({Precision},{Scale})"
            Case SqlKind.Money : Return "numeric(19,4)"
            Case SqlKind.SmallMoney : Return "numeric(10,4)"
            Case SqlKind.Float : Return "double precision"
            Case SqlKind.Real : Return "real"
            Case SqlKind.DateTime : Return "timestamp(3)"
            Case SqlKind.SmallDateTime : Return "timestamp(0)"
            Case SqlKind.DateTime2 : Return "timestamp"
            Case SqlKind.Date : Return "date"
            Case SqlKind.Time : Return "time"
            Case SqlKind.Guid : Return "uuid"
            Case SqlKind.NVarChar, SqlKind.VarChar : Return If(Length < 0, "text", $"varchar({Length})")
            Case SqlKind.NChar, SqlKind.Char : Return $"char({Length})"
            Case SqlKind.Text, SqlKind.NText, SqlKind.Xml : Return "text"
            Case Else : Return "bytea"
        End Select
    End Function

    Public Function NpgsqlType() As NpgsqlDbType
        Select Case Kind
            Case SqlKind.Int : Return NpgsqlDbType.Integer
            Case SqlKind.SmallInt, SqlKind.TinyInt : Return NpgsqlDbType.Smallint
            Case SqlKind.BigInt : Return NpgsqlDbType.Bigint
            Case SqlKind.Bit : Return NpgsqlDbType.Boolean
            Case SqlKind.Decimal, SqlKind.Money, SqlKind.SmallMoney : Return NpgsqlDbType.Numeric
            Case SqlKind.Float : Return NpgsqlDbType.Double
            Case SqlKind.Real : Return NpgsqlDbType.Real
            Case SqlKind.DateTime, SqlKind.SmallDateTime, SqlKind.DateTime2 : Return NpgsqlDbType.Timestamp
            Case SqlKind.Date : Return NpgsqlDbType.Date
            Case SqlKind.Time : Return NpgsqlDbType.Time
            Case SqlKind.Guid : Return NpgsqlDbType.Uuid
            Case SqlKind.NVarChar, SqlKind.VarChar, SqlKind.NChar, SqlKind.Char, SqlKind.Text, SqlKind.NText, SqlKind.Xml : Return NpgsqlDbType.Text
            Case Else : Return NpgsqlDbType.Bytea
        End Select
    End Function

    ''' <summary>Turns a value into the .NET type Npgsql expects for this SQL type.</summary>
    Public Function ToPg(v As Object) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Select Case Kind
            Case SqlKind.Int : Return Convert.ToInt32(v)
            Case SqlKind.SmallInt, SqlKind.TinyInt : Return Convert.ToInt16(v)
            Case SqlKind.BigInt : Return Convert.ToInt64(v)
            Case SqlKind.Bit
                If TypeOf v Is String Then Return CStr(v) = "1" OrElse CStr(v).Equals("true", StringComparison.OrdinalIgnoreCase)
                Return Convert.ToBoolean(v)
            Case SqlKind.Decimal, SqlKind.Money, SqlKind.SmallMoney : Return Convert.ToDecimal(v)
            Case SqlKind.Float : Return Convert.ToDouble(v)
            Case SqlKind.Real : Return Convert.ToSingle(v)
            Case SqlKind.DateTime, SqlKind.SmallDateTime, SqlKind.DateTime2, SqlKind.Date
                If TypeOf v Is String Then v = DateTime.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture)
                If TypeOf v Is DateTimeOffset Then v = CType(v, DateTimeOffset).DateTime
                Return DateTime.SpecifyKind(CDate(v), DateTimeKind.Unspecified)
            Case SqlKind.Time
                If TypeOf v Is DateTime Then Return CDate(v).TimeOfDay
                If TypeOf v Is String Then Return TimeSpan.Parse(CStr(v))
                Return v
            Case SqlKind.Guid
                If TypeOf v Is String Then Return System.Guid.Parse(CStr(v))
                Return v
            Case SqlKind.NVarChar, SqlKind.VarChar, SqlKind.NChar, SqlKind.Char, SqlKind.Text, SqlKind.NText, SqlKind.Xml
                If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
                If TypeOf v Is DateTime Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff")
                Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
            Case Else
                If TypeOf v Is Long Then
                    Dim b = BitConverter.GetBytes(CLng(v)) : Array.Reverse(b) : Return b
                End If
                Return v
        End Select
    End Function

    ''' <summary>The SQL Server type a PostgreSQL result column of this type OID and modifier comes back as.</summary>
    Public Shared Function FromPg(oid As UInteger, typmod As Integer) As SqlType
        Select Case oid
            Case 16 : Return New SqlType(SqlKind.Bit)
            Case 20 : Return New SqlType(SqlKind.BigInt)
            Case 21 : Return New SqlType(SqlKind.SmallInt)
            Case 23, 26, 28 : Return New SqlType(SqlKind.Int)
            Case 700 : Return New SqlType(SqlKind.Real)
            Case 701 : Return New SqlType(SqlKind.Float)
            Case 1700
                If typmod >= 4 Then Return New SqlType(SqlKind.Decimal, -1, Math.Min(38, ((typmod - 4) >> 16) And &HFFFF), (typmod - 4) And &HFFFF)
                Return New SqlType(SqlKind.Decimal, -1, 38, 6) With {.ScaleUnknown = True}
            Case 1043 : Return New SqlType(SqlKind.NVarChar, If(typmod >= 4 AndAlso typmod - 4 <= 4000, typmod - 4, -1))
            Case 1042 : Return New SqlType(SqlKind.NChar, If(typmod >= 4 AndAlso typmod - 4 <= 4000, typmod - 4, 1))
            Case 19 : Return New SqlType(SqlKind.NVarChar, 128)
            Case 1082 : Return New SqlType(SqlKind.Date)
            Case 1083 : Return New SqlType(SqlKind.Time, -1, 16, 7)
            Case 1114, 1184 : Return New SqlType(SqlKind.DateTime)
            Case 2950 : Return New SqlType(SqlKind.Guid)
            Case 17 : Return New SqlType(SqlKind.VarBinary, -1)
            Case 142 : Return New SqlType(SqlKind.Xml)
        End Select
        Return New SqlType(SqlKind.NVarChar, -1)
    End Function

    Private ReadOnly Property IsMax As Boolean
        Get
            Select Case Kind
                Case SqlKind.NVarChar, SqlKind.NChar : Return Length < 0 OrElse Length > 4000
                Case SqlKind.VarChar, SqlKind.Char, SqlKind.VarBinary, SqlKind.Binary : Return Length < 0 OrElse Length > 8000
                Case SqlKind.Xml : Return True
            End Select
            Return False
        End Get
    End Property

    Private Function DecimalBytes() As Integer
        If Precision <= 9 Then Return 5
        If Precision <= 19 Then Return 9
        If Precision <= 28 Then Return 13
        Return 17
    End Function

    Public ReadOnly Property UserType As Integer
        Get
            Return If(Kind = SqlKind.Timestamp, 80, 0)
        End Get
    End Property

    ''' <summary>TYPE_INFO of COLMETADATA / RETURNVALUE.</summary>
    Public Sub WriteTypeInfo(w As TdsBuffer)
        Select Case Kind
            Case SqlKind.Int : w.Byte(&H26) : w.Byte(4)
            Case SqlKind.SmallInt : w.Byte(&H26) : w.Byte(2)
            Case SqlKind.TinyInt : w.Byte(&H26) : w.Byte(1)
            Case SqlKind.BigInt : w.Byte(&H26) : w.Byte(8)
            Case SqlKind.Bit : w.Byte(&H68) : w.Byte(1)
            Case SqlKind.Decimal : w.Byte(&H6A) : w.Byte(DecimalBytes()) : w.Byte(Precision) : w.Byte(Scale)
            Case SqlKind.Money : w.Byte(&H6E) : w.Byte(8)
            Case SqlKind.SmallMoney : w.Byte(&H6E) : w.Byte(4)
            Case SqlKind.Float : w.Byte(&H6D) : w.Byte(8)
            Case SqlKind.Real : w.Byte(&H6D) : w.Byte(4)
            Case SqlKind.DateTime : w.Byte(&H6F) : w.Byte(8)
            Case SqlKind.SmallDateTime : w.Byte(&H6F) : w.Byte(4)
            Case SqlKind.DateTime2 : w.Byte(&H2A) : w.Byte(7)
            Case SqlKind.Date : w.Byte(&H28)
            Case SqlKind.Time : w.Byte(&H29) : w.Byte(7)
            Case SqlKind.Guid : w.Byte(&H24) : w.Byte(16)
            Case SqlKind.NVarChar, SqlKind.NChar
                w.Byte(If(Kind = SqlKind.NChar AndAlso Not IsMax, &HEF, &HE7)) : w.U16(If(IsMax, &HFFFF, Length * 2)) : w.Bytes(Collation)
            Case SqlKind.VarChar, SqlKind.Char
                w.Byte(If(Kind = SqlKind.Char AndAlso Not IsMax, &HAF, &HA7)) : w.U16(If(IsMax, &HFFFF, Length)) : w.Bytes(Collation)
            Case SqlKind.Text, SqlKind.NText
                w.Byte(If(Kind = SqlKind.Text, &H23, &H63)) : w.I32(&H7FFFFFFF) : w.Bytes(Collation)
            Case SqlKind.Image : w.Byte(&H22) : w.I32(&H7FFFFFFF)
            Case SqlKind.Xml : w.Byte(&HF1) : w.Byte(0)
            Case SqlKind.VarBinary, SqlKind.Binary
                w.Byte(If(Kind = SqlKind.Binary AndAlso Not IsMax, &HAD, &HA5)) : w.U16(If(IsMax, &HFFFF, Length))
            Case SqlKind.Timestamp : w.Byte(&HAD) : w.U16(8)
        End Select
    End Sub

    ''' <summary>COLMETADATA needs a table name after TYPE_INFO for text, ntext and image.</summary>
    Public ReadOnly Property HasTableName As Boolean
        Get
            Return Kind = SqlKind.Text OrElse Kind = SqlKind.NText OrElse Kind = SqlKind.Image
        End Get
    End Property

    Private Shared Sub WritePlp(w As TdsBuffer, b As Byte())
        If b Is Nothing Then w.I64(-1) : Return
        w.I64(b.Length)
        If b.Length > 0 Then w.I32(b.Length) : w.Bytes(b)
        w.I32(0)
    End Sub

    Private Shared Function DecimalMantissa(d As Decimal, scale As Integer) As BigInteger
        Dim bits = Decimal.GetBits(d)
        Dim m = (New BigInteger(CLng(bits(2)) And &HFFFFFFFFL) << 64) Or (New BigInteger(CLng(bits(1)) And &HFFFFFFFFL) << 32) Or New BigInteger(CLng(bits(0)) And &HFFFFFFFFL)
        Dim s = (bits(3) >> 16) And &HFF
        If s < scale Then
            m *= BigInteger.Pow(10, scale - s)
        ElseIf s > scale Then
            Dim div = BigInteger.Pow(10, s - scale)
            Dim r As BigInteger
            m = BigInteger.DivRem(m, div, r)
            If r * 2 >= div Then m += 1
        End If
        Return m
    End Function

    ''' <summary>Writes one value in the form this type's TYPE_INFO announced; Nothing/DBNull is NULL.</summary>
    Public Sub WriteValue(w As TdsBuffer, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case Kind
            Case SqlKind.Int, SqlKind.SmallInt, SqlKind.TinyInt, SqlKind.BigInt
                If isNull Then w.Byte(0) : Return
                If TypeOf v Is Boolean Then v = If(CBool(v), 1, 0)
                Select Case Kind
                    Case SqlKind.Int : w.Byte(4) : w.I32(Convert.ToInt32(v))
                    Case SqlKind.SmallInt : w.Byte(2) : w.U16(Convert.ToInt16(v))
                    Case SqlKind.TinyInt : w.Byte(1) : w.Byte(Convert.ToByte(v))
                    Case Else : w.Byte(8) : w.I64(Convert.ToInt64(v))
                End Select
            Case SqlKind.Bit
                If isNull Then w.Byte(0) : Return
                w.Byte(1) : w.Byte(If(Convert.ToBoolean(v), 1, 0))
            Case SqlKind.Decimal
                If isNull Then w.Byte(0) : Return
                Dim d = Convert.ToDecimal(v)
                Dim m = DecimalMantissa(Math.Abs(d), Scale)
                Dim n = DecimalBytes()
                w.Byte(n) : w.Byte(If(d < 0, 0, 1))
                Dim raw = m.ToByteArray(isUnsigned:=True, isBigEndian:=False)
                Dim outb(n - 2) As Byte
                Array.Copy(raw, outb, Math.Min(raw.Length, outb.Length))
                w.Bytes(outb)
            Case SqlKind.Money, SqlKind.SmallMoney
                If isNull Then w.Byte(0) : Return
                Dim m = CLng(DecimalMantissa(Convert.ToDecimal(v), 4))
                If Kind = SqlKind.SmallMoney Then
                    w.Byte(4) : w.I32(CInt(m))
                Else
                    w.Byte(8) : w.I32(CInt(m >> 32)) : w.U32(CUInt(m And &HFFFFFFFFL))
                End If
            Case SqlKind.Float
                If isNull Then w.Byte(0) : Return
                w.Byte(8) : w.I64(BitConverter.DoubleToInt64Bits(Convert.ToDouble(v)))
            Case SqlKind.Real
                If isNull Then w.Byte(0) : Return
                w.Byte(4) : w.I32(BitConverter.SingleToInt32Bits(Convert.ToSingle(v)))
            Case SqlKind.DateTime, SqlKind.SmallDateTime
                If isNull Then w.Byte(0) : Return
                Dim dt = AsDate(v)
                If Kind = SqlKind.SmallDateTime Then
                    ' Unlike the datetime branch below, a minute count that rounds up to 1440 is
                    ' not carried into the next day. SQL Server rounds a smalldatetime from
                    ' 23:59:30 onward to midnight of the following day.
                    Dim mins = CInt(Math.Round(dt.TimeOfDay.TotalMinutes))
                    w.Byte(4) : w.U16((dt.Date - Base1900).Days) : w.U16(mins)
                Else
                    Dim days = (dt.Date - Base1900).Days
                    Dim ticks = CInt(Math.Truncate(dt.TimeOfDay.Ticks / TimeSpan.TicksPerMillisecond * 0.3 + 0.5))
                    If ticks >= 25920000 Then days += 1 : ticks = 0
                    w.Byte(8) : w.I32(days) : w.I32(ticks)
                End If
            Case SqlKind.DateTime2
                If isNull Then w.Byte(0) : Return
                Dim dt = AsDate(v)
                w.Byte(8) : WriteTime(w, dt.TimeOfDay) : WriteDate(w, dt)
            Case SqlKind.Date
                If isNull Then w.Byte(0) : Return
                w.Byte(3) : WriteDate(w, AsDate(v))
            Case SqlKind.Time
                If isNull Then w.Byte(0) : Return
                Dim ts = If(TypeOf v Is TimeSpan, CType(v, TimeSpan), If(TypeOf v Is TimeOnly, CType(v, TimeOnly).ToTimeSpan(), AsDate(v).TimeOfDay))
                w.Byte(5) : WriteTime(w, ts)
            Case SqlKind.Guid
                If isNull Then w.Byte(0) : Return
                Dim g = If(TypeOf v Is System.Guid, CType(v, System.Guid), System.Guid.Parse(v.ToString()))
                w.Byte(16) : w.Bytes(g.ToByteArray())
            Case SqlKind.NVarChar, SqlKind.NChar, SqlKind.VarChar, SqlKind.Char, SqlKind.Xml
                Dim unicode = Kind <> SqlKind.VarChar AndAlso Kind <> SqlKind.Char
                Dim b As Byte() = Nothing
                If Not isNull Then
                    Dim s = AsString(v)
                    ' Values longer than Length are neither cut nor refused here, for char and
                    ' nchar as well as varchar and nvarchar. SQL Server truncates them on
                    ' conversion and raises a truncation error on insert.
                    If Kind = SqlKind.NChar OrElse Kind = SqlKind.Char Then If Length > 0 AndAlso s.Length < Length Then s = s.PadRight(Length)
                    b = If(unicode, Encoding.Unicode.GetBytes(s), Latin.GetBytes(s))
                End If
                If IsMax Then
                    WritePlp(w, b)
                ElseIf b Is Nothing Then
                    w.U16(&HFFFF)
                Else
                    w.U16(b.Length) : w.Bytes(b)
                End If
            Case SqlKind.Text, SqlKind.NText, SqlKind.Image
                If isNull Then w.Byte(0) : Return
                Dim b = If(Kind = SqlKind.Image, AsBytes(v), If(Kind = SqlKind.Text, Latin.GetBytes(AsString(v)), Encoding.Unicode.GetBytes(AsString(v))))
                w.Byte(16) : w.Bytes(Enumerable.Repeat(CByte(&HFF), 16).ToArray()) : w.I64(0) : w.I32(b.Length) : w.Bytes(b)
            Case SqlKind.VarBinary, SqlKind.Binary, SqlKind.Timestamp
                ' binary(n) values shorter than Length are sent as they are, unlike SQL Server,
                ' which right-pads binary(n) values with zero bytes.
                Dim b = If(isNull, Nothing, AsBytes(v))
                If IsMax Then
                    WritePlp(w, b)
                ElseIf b Is Nothing Then
                    w.U16(&HFFFF)
                Else
                    w.U16(b.Length) : w.Bytes(b)
                End If
        End Select
    End Sub

    ''' <summary>Writes a value; one that cannot be encoded becomes NULL rather than breaking the row.</summary>
    Public Sub WriteCell(w As TdsBuffer, v As Object)
        ' A value that cannot be encoded is logged and sent as NULL here. SQL Server would instead
        ' fail the statement with a conversion or arithmetic overflow error.
        Dim cell As New TdsBuffer()
        Try
            WriteValue(cell, v)
        Catch ex As Exception When TypeOf ex Is OverflowException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentException
            Console.Error.WriteLine($"value {v} does not fit {Me}: {ex.Message}")
            cell = New TdsBuffer()
            WriteValue(cell, DBNull.Value)
        End Try
        w.Bytes(cell.Data.ToArray())
    End Sub

    Private Shared Sub WriteDate(w As TdsBuffer, dt As DateTime)
        Dim days = CInt((dt.Date - DateTime.MinValue).TotalDays)
        w.Byte(days) : w.Byte(days >> 8) : w.Byte(days >> 16)
    End Sub
    Private Shared Sub WriteTime(w As TdsBuffer, ts As TimeSpan)
        Dim t = ts.Ticks Mod TimeSpan.TicksPerDay
        For i = 0 To 4
            w.Byte(CInt(t And &HFF)) : t >>= 8
        Next
    End Sub

    Private Shared Function AsDate(v As Object) As DateTime
        If TypeOf v Is DateTime Then Return CDate(v)
        If TypeOf v Is DateOnly Then Return CType(v, DateOnly).ToDateTime(TimeOnly.MinValue)
        If TypeOf v Is DateTimeOffset Then Return CType(v, DateTimeOffset).DateTime
        Return DateTime.Parse(v.ToString(), Globalization.CultureInfo.InvariantCulture)
    End Function
    Private Shared Function AsString(v As Object) As String
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        If TypeOf v Is DateTime Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff")
        If TypeOf v Is Byte() Then Return "0x" & Convert.ToHexString(CType(v, Byte()))
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function
    Private Shared Function AsBytes(v As Object) As Byte()
        If TypeOf v Is Byte() Then Return CType(v, Byte())
        If TypeOf v Is Long Then
            Dim b = BitConverter.GetBytes(CLng(v)) : Array.Reverse(b) : Return b
        End If
        If TypeOf v Is System.Guid Then Return CType(v, System.Guid).ToByteArray()
        Return Encoding.Unicode.GetBytes(v.ToString())
    End Function

    ''' <summary>Reads a TYPE_INFO (RPC parameters); returns the type plus the raw TDS type byte.</summary>
    Public Shared Function ReadTypeInfo(r As TdsReader, ByRef tdsType As Integer, ByRef maxLen As Integer) As SqlType
        tdsType = r.Byte()
        maxLen = 0
        Select Case tdsType
            Case &H30 : Return New SqlType(SqlKind.TinyInt)
            Case &H32 : Return New SqlType(SqlKind.Bit)
            Case &H34 : Return New SqlType(SqlKind.SmallInt)
            Case &H38 : Return New SqlType(SqlKind.Int)
            Case &H7F : Return New SqlType(SqlKind.BigInt)
            Case &H3B : Return New SqlType(SqlKind.Real)
            Case &H3E : Return New SqlType(SqlKind.Float)
            Case &H3C : Return New SqlType(SqlKind.Money)
            Case &H7A : Return New SqlType(SqlKind.SmallMoney)
            Case &H3D : Return New SqlType(SqlKind.DateTime)
            Case &H3A : Return New SqlType(SqlKind.SmallDateTime)
            Case &H26
                maxLen = r.Byte()
                Return New SqlType(If(maxLen = 1, SqlKind.TinyInt, If(maxLen = 2, SqlKind.SmallInt, If(maxLen = 8, SqlKind.BigInt, SqlKind.Int))))
            Case &H68 : maxLen = r.Byte() : Return New SqlType(SqlKind.Bit)
            Case &H6D : maxLen = r.Byte() : Return New SqlType(If(maxLen = 4, SqlKind.Real, SqlKind.Float))
            Case &H6E : maxLen = r.Byte() : Return New SqlType(If(maxLen = 4, SqlKind.SmallMoney, SqlKind.Money))
            Case &H6F : maxLen = r.Byte() : Return New SqlType(If(maxLen = 4, SqlKind.SmallDateTime, SqlKind.DateTime))
            Case &H6A, &H6C, &H37, &H3F
                maxLen = r.Byte() : Dim p = r.Byte(), s = r.Byte()
                Return New SqlType(SqlKind.Decimal, -1, p, s)
            Case &H24 : maxLen = r.Byte() : Return New SqlType(SqlKind.Guid)
            Case &H28 : Return New SqlType(SqlKind.Date)
            Case &H29 : r.Byte() : Return New SqlType(SqlKind.Time)
            Case &H2A : r.Byte() : Return New SqlType(SqlKind.DateTime2)
            ' A datetimeoffset parameter is read back as a datetime2 type, so the offset is not
            ' kept with the type the way it is in SQL Server.
            Case &H2B : r.Byte() : Return New SqlType(SqlKind.DateTime2)
            Case &HE7, &HEF
                maxLen = r.U16() : r.Bytes(5)
                Return New SqlType(If(tdsType = &HEF, SqlKind.NChar, SqlKind.NVarChar), If(maxLen = &HFFFF, -1, maxLen \ 2))
            Case &HA7, &HAF
                maxLen = r.U16() : r.Bytes(5)
                Return New SqlType(If(tdsType = &HAF, SqlKind.Char, SqlKind.VarChar), If(maxLen = &HFFFF, -1, maxLen))
            Case &HA5, &HAD
                maxLen = r.U16()
                Return New SqlType(If(tdsType = &HAD, SqlKind.Binary, SqlKind.VarBinary), If(maxLen = &HFFFF, -1, maxLen))
            Case &H23, &H63
                maxLen = r.I32() : r.Bytes(5)
                Return New SqlType(If(tdsType = &H23, SqlKind.Text, SqlKind.NText))
            Case &H22 : maxLen = r.I32() : Return New SqlType(SqlKind.Image)
            Case &HF1
                If r.Byte() <> 0 Then r.BVarChar() : r.BVarChar() : r.UsVarChar()
                Return New SqlType(SqlKind.Xml)
        End Select
        Throw New NotSupportedException("TDS type 0x" & tdsType.ToString("X2"))
    End Function

    ''' <summary>Reads a parameter value announced by ReadTypeInfo.</summary>
    Public Function ReadValue(r As TdsReader, tdsType As Integer, maxLen As Integer) As Object
        Select Case tdsType
            Case &H30 : Return CByte(r.Byte())
            Case &H32 : Return r.Byte() <> 0
            Case &H34 : Return CShort(r.U16())
            Case &H38 : Return r.I32()
            Case &H7F : Return r.I64()
            Case &H3B : Return BitConverter.Int32BitsToSingle(r.I32())
            Case &H3E : Return BitConverter.Int64BitsToDouble(r.I64())
            Case &H3C, &H7A, &H3D, &H3A
                Return ReadFixed(r, tdsType)
        End Select
        If tdsType = &HE7 OrElse tdsType = &HEF OrElse tdsType = &HA7 OrElse tdsType = &HAF OrElse tdsType = &HA5 OrElse tdsType = &HAD OrElse tdsType = &HF1 Then
            Dim b As Byte()
            If maxLen = &HFFFF OrElse tdsType = &HF1 Then
                b = r.Plp()
            Else
                Dim n = r.U16()
                b = If(n = &HFFFF, Nothing, r.Bytes(n))
            End If
            If b Is Nothing Then Return DBNull.Value
            Select Case tdsType
                Case &HE7, &HEF, &HF1 : Return Encoding.Unicode.GetString(b).TrimStart(ChrW(&HFEFF))
                Case &HA7, &HAF : Return Latin.GetString(b)
                Case Else : Return b
            End Select
        End If
        If tdsType = &H23 OrElse tdsType = &H63 OrElse tdsType = &H22 Then
            Dim n = r.I32()
            If n = -1 Then Return DBNull.Value
            Dim b = r.Bytes(n)
            If tdsType = &H22 Then Return b
            Return If(tdsType = &H63, Encoding.Unicode.GetString(b), Latin.GetString(b))
        End If
        Dim len = r.Byte()
        If len = 0 Then Return DBNull.Value
        Select Case tdsType
            Case &H26
                Select Case len
                    Case 1 : Return CByte(r.Byte())
                    Case 2 : Return CShort(r.U16())
                    Case 4 : Return r.I32()
                    Case Else : Return r.I64()
                End Select
            Case &H68 : Return r.Byte() <> 0
            Case &H6D : Return If(len = 4, CDbl(BitConverter.Int32BitsToSingle(r.I32())), BitConverter.Int64BitsToDouble(r.I64()))
            Case &H6E : Return ReadFixed(r, If(len = 4, &H7A, &H3C))
            Case &H6F : Return ReadFixed(r, If(len = 4, &H3A, &H3D))
            Case &H6A, &H6C, &H37, &H3F
                Dim sign = r.Byte()
                Dim m = New BigInteger(r.Bytes(len - 1), isUnsigned:=True)
                Dim d = CDec(m.ToString()) / CDec(BigInteger.Pow(10, Scale).ToString())
                Return If(sign = 0, -d, d)
            Case &H24 : Return New System.Guid(r.Bytes(16))
            Case &H28 : Return ReadDate(r)
            Case &H29 : Return ReadTime(r, len)
            Case &H2A
                Dim t = ReadTime(r, len - 3)
                Return ReadDate(r).Add(t)
            Case &H2B
                Dim t = ReadTime(r, len - 5)
                Dim d = ReadDate(r).Add(t)
                ' TDS carries datetimeoffset as a UTC date and time plus an offset in minutes.
                ' Adding the offset gives the local clock time, after which the offset is dropped,
                ' whereas SQL Server keeps it as part of the value.
                Dim offs = CShort(r.U16())
                Return d.AddMinutes(offs)
        End Select
        r.Bytes(len)
        Return DBNull.Value
    End Function

    Private Shared Function ReadFixed(r As TdsReader, t As Integer) As Object
        Select Case t
            Case &H3C
                Dim hi = CLng(r.I32()), lo = CLng(r.U32())
                Return CDec((hi << 32) Or lo) / 10000D
            Case &H7A : Return CDec(r.I32()) / 10000D
            Case &H3D
                Dim days = r.I32(), ticks = r.I32()
                Return Base1900.AddDays(days).AddTicks(CLng(Math.Truncate(ticks / 0.3 + 0.5)) * TimeSpan.TicksPerMillisecond)
            Case Else
                Dim days = r.U16(), mins = r.U16()
                Return Base1900.AddDays(days).AddMinutes(mins)
        End Select
    End Function
    Private Shared Function ReadDate(r As TdsReader) As DateTime
        Dim d = r.Byte() Or (r.Byte() << 8) Or (r.Byte() << 16)
        Return DateTime.MinValue.AddDays(d)
    End Function
    Private Shared Function ReadTime(r As TdsReader, n As Integer) As TimeSpan
        Dim t As Long = 0
        For i = 0 To n - 1
            t = t Or (CLng(r.Byte()) << (8 * i))
        Next
        Return TimeSpan.FromTicks(t)
    End Function
End Class
