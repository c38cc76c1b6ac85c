' Stands in for the PackageIO library, which no registry serves: a small working replacement with
' only the members that bde calls. Big puts an Int32's most significant byte first, Little its least.
Imports System.IO

Public Enum Endian
    Little
    Big
End Enum

''' <summary>What Reader and Writer share: a stream, its byte order and the position in it.</summary>
Public MustInherit Class Channel
    Protected ReadOnly stream As Stream
    Protected ReadOnly order As Endian

    Protected Sub New(ByVal stream As Stream, ByVal order As Endian, ByVal offset As Long)
        Me.stream = stream
        Me.order = order
        stream.Position = offset
    End Sub

    Public Property Position As Long
        Get
            Return stream.Position
        End Get
        Set(ByVal value As Long)
            stream.Position = value
        End Set
    End Property

    ''' <summary>The stream is closed whatever the flag says.</summary>
    Public Sub Close(Optional ByVal flag As Boolean = True)
        stream.Close()
    End Sub
End Class

Public Class Reader
    Inherits Channel

    Public Sub New(ByVal path As String, ByVal order As Endian, ByVal offset As Long, ByVal access As FileAccess, ByVal share As FileShare)
        MyBase.New(New FileStream(path, FileMode.Open, access, share), order, offset)
    End Sub

    Public Sub New(ByVal data As Byte(), ByVal order As Endian)
        MyBase.New(New MemoryStream(data, False), order, 0)
    End Sub

    ''' <summary>Reads count bytes, or throws EndOfStreamException when fewer are left.</summary>
    Public Function ReadBytes(ByVal count As Integer) As Byte()
        Dim data As Byte() = New BinaryReader(stream).ReadBytes(count)
        If data.Length < count Then Throw New EndOfStreamException()
        Return data
    End Function

    Public Function ReadInt32() As Integer
        Dim data As Byte() = ReadBytes(4)
        If order = Endian.Little Then Array.Reverse(data)
        Return CInt(data(0)) << 24 Or CInt(data(1)) << 16 Or CInt(data(2)) << 8 Or data(3)
    End Function
End Class

Public Class Writer
    Inherits Channel

    Public Sub New(ByVal path As String, ByVal order As Endian, ByVal offset As Long, ByVal mode As FileMode, ByVal access As FileAccess, ByVal share As FileShare)
        MyBase.New(New FileStream(path, mode, access, share), order, offset)
    End Sub

    ''' <summary>Writes into the same array it is handed.</summary>
    Public Sub New(ByVal data As Byte(), ByVal order As Endian)
        MyBase.New(New MemoryStream(data, True), order, 0)
    End Sub

    Public Sub WriteBytes(ByVal data As Byte())
        stream.Write(data, 0, data.Length)
    End Sub

    Public Sub WriteByte(ByVal value As Byte)
        stream.WriteByte(value)
    End Sub

    Public Sub WriteInt32(ByVal value As Integer)
        Dim data As Byte() = {CByte(value >> 24 And &HFF), CByte(value >> 16 And &HFF), CByte(value >> 8 And &HFF), CByte(value And &HFF)}
        If order = Endian.Little Then Array.Reverse(data)
        WriteBytes(data)
    End Sub
End Class
