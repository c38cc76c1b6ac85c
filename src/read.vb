''' <summary>
''' Decodes fields of a big-endian save image held in a byte array. Each function opens its own
''' PackageIO.Reader over SVG, seeks to fixed offsets and closes the reader before returning. Five
''' character records sit 0xCD0 (3280) bytes apart, and the equipped, stats, shadow and enabled
''' readers walk them with skips that add up to that stride. The returned arrays have the shapes
''' that write_master takes back, at the same offsets.
''' </summary>
Public Class read
    Public Function bpr(ByVal SVG As Byte())
        Dim final(255) As Object
        Dim x As Integer
        Dim i As Integer
        Dim drive As PackageIO.Reader = New PackageIO.Reader(SVG, PackageIO.Endian.Big)
        ' 0x50B0 to 0x58B0 spans 2048 bytes; at 8 bytes per pass that is 256 pairs, filling
        ' final(0) to final(255) exactly.
        i = 20656
        x = 0
        While i < 22704
            Dim entry(1) As Integer
            entry(0) = 0
            entry(1) = 0
            drive.Position = i
            ' The discarded read moves the reader 4 bytes past i, so entry(0) comes from i+4,
            ' which is 0x50B4 on the first pass.
            drive.ReadInt32()
            entry(0) = drive.ReadInt32()
            i = i + 4
            drive.Position = i
            ' Likewise entry(1) comes from the old i+8, e.g. 0x50B8 on the first pass; with both i
            ' + 4 steps each pass advances i by 8.
            drive.ReadInt32()
            entry(1) = drive.ReadInt32()
            final(x) = entry
            x = x + 1
            i = i + 4
        End While
        drive.Close()
        Return final
    End Function

    Function equiped_items(ByVal SVG As Byte())
        Dim drive As PackageIO.Reader = New PackageIO.Reader(SVG, PackageIO.Endian.Big)
        Dim x As Integer
        Dim equipedTEMP(4)
        ' Each of the five records yields seven Int32 values (28 bytes) and then skips 3252,
        ' giving the 3280-byte stride; record 1 starts at 0x10BC + 0xCD0 = 0x1D8C.
        drive.Position = &H10BC
        For x = 0 To 4
            Dim equiped(6)
            equiped(0) = drive.ReadInt32() 'Slot
            equiped(1) = drive.ReadInt32() 'Item1
            equiped(2) = drive.ReadInt32() 'Item2
            equiped(3) = drive.ReadInt32() 'Item3
            equiped(4) = drive.ReadInt32() 'Item4
            equiped(5) = drive.ReadInt32() 'Item5
            equiped(6) = drive.ReadInt32() 'Item6

            drive.Position = drive.Position + 3252

            equipedTEMP(x) = (equiped)
        Next
        drive.Close()
        Return (equipedTEMP)
    End Function
    Public Function char_stats(ByVal SVG As Byte())
        Dim drive As PackageIO.Reader = New PackageIO.Reader(SVG, PackageIO.Endian.Big)
        Dim x As Integer
        Dim stats_List(4)
        drive.Position = &H1064
        For x = 0 To 4
            Dim stats(3)
            stats(0) = drive.ReadInt32()
            stats(1) = drive.ReadInt32()
            ' The skip puts stats(2) 64 bytes past the record start, e.g. 0x10A4 for record 0; 8 +
            ' 56 + 8 + 3208 again totals 3280.
            drive.Position = drive.Position + 56
            stats(2) = drive.ReadInt32()
            stats(3) = drive.ReadInt32()
            drive.Position = drive.Position + 3208
            stats_List(x) = stats
        Next
        drive.Close()
        Return stats_List
    End Function
    Function shadow_stats(ByVal SVG As Byte())
        Dim i, c As Integer
        Dim final(4)

        Dim drive As PackageIO.Reader = New PackageIO.Reader(SVG, PackageIO.Endian.Big)
        drive.Position = &H1110

        For i = 0 To 4
            Dim sdws(8)
            ' Nine values sit 0x158 (344) bytes apart; 9 × 344 = 3096, plus the 0xB8 (184) skip
            ' gives 3280, reaching the next record's first value.
            For c = 0 To 8
                sdws(c) = drive.ReadInt32()
                drive.Position = drive.Position + &H154
            Next
            drive.Position = drive.Position + &HB8
            final(i) = sdws
        Next
        drive.Close()
        Return final
    End Function

    Function char_enabled1(ByVal SVG As Byte())
        Dim drive As PackageIO.Reader = New PackageIO.Reader(SVG, PackageIO.Endian.Big)
        Dim x As Integer
        Dim enabled(4) As Integer
        drive.Position = &H10E0
        For x = 0 To 4
            enabled(x) = drive.ReadInt32()
            ' 4 + 0xCCC = 0xCD0, so entry x comes from 0x10E0 + 0xCD0·x.
            drive.Position = drive.Position + &HCCC
        Next
        drive.Close()
        Return enabled
    End Function
    Function char_enabled2(ByVal SVG As Byte())
        Dim drive As PackageIO.Reader = New PackageIO.Reader(SVG, PackageIO.Endian.Big)
        Dim x As Integer
        Dim levels(4) As Integer
        ' Unlike the per-record fields, these five Int32 values are contiguous, from 0x1030 to
        ' 0x1040.
        drive.Position = &H1030
        For x = 0 To 4
            levels(x) = drive.ReadInt32()
        Next
        drive.Close()
        Return levels
    End Function
    Function miscR(ByVal SVG As Byte())
        Dim drive As PackageIO.Reader = New PackageIO.Reader(SVG, PackageIO.Endian.Big)
        Dim cash(2) As String
        ' Three lone Int32 values, returned as decimal strings.
        drive.Position = &H60AC
        cash(0) = drive.ReadInt32().ToString
        drive.Position = &H60B0
        cash(1) = drive.ReadInt32().ToString
        drive.Position = &H85FC
        cash(2) = drive.ReadInt32().ToString

        drive.Close()
        Return cash
    End Function
End Class
