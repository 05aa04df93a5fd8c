' Stands in for Microsoft SQL Server: reading and writing the little-endian pieces of TDS messages.
Public Class TdsBuffer
    Public ReadOnly Data As New MemoryStream()

    Public Sub [Byte](b As Integer)
        Data.WriteByte(CByte(b And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        [Byte](v) : [Byte](v >> 8)
    End Sub
    Public Sub I32(v As Integer)
        Data.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub U32(v As UInteger)
        Data.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub I64(v As Long)
        Data.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Public Sub Bytes(b As Byte())
        Data.Write(b, 0, b.Length)
    End Sub
    Public Sub BVarChar(s As String)
        s = If(s, "")
        ' The character count is cut to its low byte by [Byte], so a string over 255 characters
        ' gets a wrapped count followed by all of its bytes, whereas a TDS B_VARCHAR holds at most
        ' 255 characters.
        [Byte](s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        s = If(s, "")
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public ReadOnly Property Length As Long
        Get
            Return Data.Length
        End Get
    End Property
End Class

Public Class TdsReader
    Private ReadOnly buf As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte(), Optional start As Integer = 0)
        buf = data : Pos = start
    End Sub
    Public ReadOnly Property Remaining As Integer
        Get
            Return buf.Length - Pos
        End Get
    End Property
    Public Function [Byte]() As Integer
        Pos += 1 : Return buf(Pos - 1)
    End Function
    Public Function U16() As Integer
        Dim v = CInt(BitConverter.ToUInt16(buf, Pos)) : Pos += 2 : Return v
    End Function
    Public Function I32() As Integer
        Dim v = BitConverter.ToInt32(buf, Pos) : Pos += 4 : Return v
    End Function
    Public Function U32() As UInteger
        Dim v = BitConverter.ToUInt32(buf, Pos) : Pos += 4 : Return v
    End Function
    Public Function I64() As Long
        Dim v = BitConverter.ToInt64(buf, Pos) : Pos += 8 : Return v
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte : Array.Copy(buf, Pos, b, 0, n) : Pos += n : Return b
    End Function
    Public Function Unicode(chars As Integer) As String
        Dim s = Encoding.Unicode.GetString(buf, Pos, chars * 2) : Pos += chars * 2 : Return s
    End Function
    Public Function BVarChar() As String
        Return Unicode([Byte]())
    End Function
    Public Function UsVarChar() As String
        Return Unicode(U16())
    End Function
    ''' <summary>Reads a PLP value (partially length-prefixed); Nothing for NULL.</summary>
    Public Function Plp() As Byte()
        Dim total = I64()
        If total = -1 Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n = CInt(U32())
            If n = 0 Then Exit Do
            ms.Write(buf, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function
End Class
