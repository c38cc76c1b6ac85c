''' <summary>
''' Stores edited values back into a save image at the same fixed offsets that read uses, and fix_up
''' then places an image into a file. write_master takes arrays shaped as read returns them: 256
''' backpack pairs, five records each of items, stats, shadow values and enabled flags, five levels
''' and three strings. One PackageIO.Writer moves through the sections in a set order, and the 0xFF
''' fill of the level block has to come before the level writes. fix_up reverses the byte array and
''' writes it either at 0xC000 or without moving the position.
''' </summary>
Public Class write
    Public Function write_master(ByVal SVG As Byte(), ByVal backpack As Object, ByVal character_items As Object, ByVal character_stats As Object, ByVal shadow_stats As Object, ByVal enabled_yes As Object, ByVal character_L As Object, ByVal misc As String())
        Dim i As Integer
        Dim z As Integer
        Dim x As Integer
        Dim drive As PackageIO.Writer = New PackageIO.Writer(SVG, PackageIO.Endian.Big)

        'Backpack
        i = &H50B0 + 4
        z = 0
        ' Pairs 0 to 255 are written, pair z at 0x50B4 + 8z, where read takes them from.
        While i < &H58B4
            Dim entry(1) As Integer
            ' backpack(z) must hold a two-element Integer array as bpr returns; the loop ends when
            ' i reaches 0x58B4, after 256 pairs, so indices 0 to 255 are needed.
            entry = backpack(z)
            drive.Position = i
            drive.WriteInt32(entry(0))
            i = i + 4
            drive.Position = i
            drive.WriteInt32(entry(1))
            i = i + 4
            z = z + 1
        End While

        'Equiped Items
        drive.Position = &H10BC
        ' Seven Int32 values per record, then a 3252-byte skip, so record z starts at 0x10BC +
        ' 3280·z, matching equiped_items.
        For z = 0 To 4
            Dim equiped As Object
            equiped = character_items(z)
            drive.WriteInt32(equiped(0))
            drive.WriteInt32(equiped(1))
            drive.WriteInt32(equiped(2))
            drive.WriteInt32(equiped(3))
            drive.WriteInt32(equiped(4))
            drive.WriteInt32(equiped(5))
            drive.WriteInt32(equiped(6))
            drive.Position = drive.Position + 3252
        Next

        'Stats
        drive.Position = &H1064
        For z = 0 To 4

            Dim stats As Object
            stats = character_stats(z)
            drive.WriteInt32(stats(0))
            drive.WriteInt32(stats(1))
            ' The 56 bytes between stats(1) and stats(2) are skipped, not written.
            drive.Position = drive.Position + 56
            drive.WriteInt32(stats(2))
            drive.WriteInt32(stats(3))
            drive.Position = drive.Position + 3208
        Next

        'Shadow Stats
        drive.Position = &H1110
        For z = 0 To 4
            Dim sdws As Object
            sdws = shadow_stats(z)
            ' Each value is followed by a 0x154 skip, so the nine values land 344 bytes apart; the
            ' 0xB8 skip after the inner loop completes the 3280-byte record.
            For x = 0 To 8
                drive.WriteInt32(sdws(x))
                drive.Position = drive.Position + &H154
            Next
            drive.Position = drive.Position + &HB8
        Next

        'Enable Characters and locks off
        drive.Position = &H10E0
        For z = 0 To 4
            ' enabled_yes(z) goes to 0x10E0 + 0xCD0·z, since 4 written bytes plus 0xCCC is the
            ' record stride.
            drive.WriteInt32(enabled_yes(z))
            drive.Position = drive.Position + &HCCC
        Next

        'Fixing the fear of stupid game and lock issues
        drive.Position = &H1043
        drive.WriteByte("255")
        drive.Position = &H1042
        drive.WriteByte("255")
        drive.Position = &H1041
        drive.WriteByte("255")
        drive.Position = &H1040
        drive.WriteByte("255")

        drive.Position = &H103F
        drive.WriteByte("255")
        drive.Position = &H103E
        drive.WriteByte("255")
        drive.Position = &H103D
        drive.WriteByte("255")
        drive.Position = &H103C
        drive.WriteByte("255")

        drive.Position = &H103B
        drive.WriteByte("255")
        drive.Position = &H103A
        drive.WriteByte("255")
        drive.Position = &H1039
        drive.WriteByte("255")
        drive.Position = &H1038
        drive.WriteByte("255")

        drive.Position = &H1037
        drive.WriteByte("255")
        drive.Position = &H1036
        drive.WriteByte("255")
        drive.Position = &H1035
        drive.WriteByte("255")
        drive.Position = &H1034
        drive.WriteByte("255")

        drive.Position = &H1033
        drive.WriteByte("255")
        drive.Position = &H1032
        drive.WriteByte("255")
        drive.Position = &H1031
        drive.WriteByte("255")
        drive.Position = &H1030
        drive.WriteByte("255")

        'Char Levels
        For z = 0 To 4
            drive.Position = &H1030 + 4 * z
            ' A level of -1 is skipped, leaving that slot at 0xFFFFFFFF from the fill, which is
            ' the same -1; any other value, e.g. 7 at z = 2, goes to 0x1038.
            If character_L(z) <> -1 Then
                drive.WriteInt32(character_L(z))
            End If
        Next

        'Cash
        drive.Position = &H60AC
        ' misc holds the three strings miscR returns; each is converted to Int32 as it is written
        ' back to the offset it was read from.
        drive.WriteInt32(misc(0))
        drive.Position = &H60B0
        drive.WriteInt32(misc(1))
        drive.Position = &H85FC
        drive.WriteInt32(misc(2))

        drive.Close()
        Return SVG
    End Function
    Public Sub fix_up(ByVal file_name As String, ByVal SVG As Byte(), ByVal type As Boolean)
        If type Then
            Dim drive As PackageIO.Writer = New PackageIO.Writer(file_name, PackageIO.Endian.Big, 0, IO.FileMode.Open, IO.FileAccess.Write, IO.FileShare.ReadWrite)
            ' True places the image from byte 49152 (0xC000) of the file; FileMode.Open requires
            ' that the file already exists.
            drive.Position = 49152
            ' Array.Reverse changes the caller's array in place, so the bytes go out last to
            ' first, and a second call with the same array writes them in their first order.
            Array.Reverse(SVG)
            drive.WriteBytes(SVG)
            drive.Close()
        End If

        If Not type Then
            Dim drive As PackageIO.Writer = New PackageIO.Writer(file_name, PackageIO.Endian.Big, 0, IO.FileMode.Open, IO.FileAccess.Write, IO.FileShare.ReadWrite)
            ' False leaves Position as the writer starts it, so the reversed image is written from
            ' there.
            Array.Reverse(SVG)
            drive.WriteBytes(SVG)
            drive.Close()
        End If

    End Sub

    Public Sub old()
    End Sub
End Class
