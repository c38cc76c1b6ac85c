Public Class extract
    Function extractOBJ(ByVal x As String, ByVal type As Boolean)
        Dim c As New PackageIO.Reader(x, PackageIO.Endian.Little, 0L, IO.FileAccess.Read, IO.FileShare.ReadWrite)
        If type = True Then
            c.Position = &HC000
        End If
        Dim outByte As Byte() = c.ReadBytes(&HB270)
        c.Close(False)
        ' Callers get the block last byte first, not in file order.
        Array.Reverse(outByte)
        Return outByte
    End Function
End Class
