''' <summary>
''' Reads a fixed 0xB270-byte block from a file, starting at offset 0xC000 when type is True, and
''' returns those bytes reversed.
''' </summary>
Public Class extract
    Function extractOBJ(ByVal file_name As String, ByVal type As Boolean)
        Dim drive As New PackageIO.Reader(file_name, PackageIO.Endian.Little, 0L, IO.FileAccess.Read, IO.FileShare.ReadWrite)
        If type = True Then
            drive.Position = &HC000
        End If
        Dim outByte As Byte() = drive.ReadBytes(&HB270)
        drive.Close(False)
        ' The last byte read becomes index 0.
        Array.Reverse(outByte)
        Return outByte
    End Function
End Class
