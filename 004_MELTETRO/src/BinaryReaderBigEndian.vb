''' <summary>
''' Reads big-endian integers and dates from a stream by hiding BinaryReader's little-endian
''' ReadUInt16, ReadInt16, ReadUInt32 and ReadInt32 with same-signature Overloads versions, and adds
''' ReadDate. Each method pulls single bytes through the base ReadByte, most significant first,
''' shifting the running value left eight bits between bytes. Because these methods hide the base
''' ones rather than override them, a call made through a BinaryReader-typed reference still reads
''' little-endian. For example, the bytes 0x12 0x34 give ReadUInt16 = 0x1234 = 4660.
''' </summary>
Public Class BinaryReaderBigEndian
    Inherits System.IO.BinaryReader ' All of the functionality we will need is already in this class, we only override the reading 

    ' Wrap the raw binary data in the subclass
    Public Sub New(input As System.IO.Stream)
        MyBase.New(input)
    End Sub

    Public Sub New(input As System.IO.Stream, encoding As System.Text.Encoding)
        MyBase.New(input, encoding)
    End Sub

    Public Overloads Function ReadUInt16() As UInt16
        Dim val1 As Byte = MyBase.ReadByte
        Dim tmp As UInt16 = CUShort(val1) << 8
        Dim val2 As Byte = MyBase.ReadByte
        tmp += val2

        Return tmp
    End Function

    Public Overloads Function ReadInt16() As Int16
        Dim val1 As Byte = MyBase.ReadByte
        ' Shifting a Short discards the bits pushed past 16, so a high byte of 0x80 or above
        ' yields a negative value, which gives the two's-complement result once the low byte is
        ' added.
        Dim tmp As Int16 = CShort(val1) << 8
        Dim val2 As Byte = MyBase.ReadByte
        tmp += val2

        Return tmp
    End Function

    Public Overloads Function ReadUInt32() As UInt32
        Dim retVal As UInt32 = 0
        Dim b As Byte
        For i As Integer = 0 To 3
            b = MyBase.ReadByte
            retVal += b
            If i < 3 Then
                retVal = retVal << 8
            End If
        Next

        Return retVal
    End Function

    Public Overloads Function ReadInt32() As Int32
        Dim retVal As Int32 = 0
        Dim b As Byte
        For i As Integer = 0 To 3
            b = MyBase.ReadByte
            retVal += b
            If i < 3 Then
                retVal = retVal << 8
            End If
        Next

        Return retVal
    End Function

    ''' <summary>
    ''' Builds a 64-bit value from eight big-endian bytes and hands it to DateTime.FromBinary, which
    ''' reads the top two bits as the DateTimeKind and the rest as ticks.
    ''' </summary>
    Public Overloads Function ReadDate() As DateTime
        Dim retVal As Int64 = 0
        Dim b As Byte
        For i As Integer = 0 To 7
            b = MyBase.ReadByte
            retVal += b
            If i < 7 Then
                retVal = retVal << 8
            End If
        Next

        Return DateTime.FromBinary(retVal)
    End Function

End Class
