''' <summary>The save-file jobs through home, the way its buttons run them.</summary>
Public Class SaveFileTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own random folder under the temp path, which Dispose deletes
    ''' with its contents.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    ''' <summary>A block in read's order: random bytes, with known values at read's offsets.</summary>
    Private Shared Function MakeBlock() As Byte()
        ' 0xB270 bytes, the block length the inject test expects; seed 7 makes the filler
        ' repeatable.
        Dim block(&HB26F) As Byte
        Call New Random(7).NextBytes(block)
        ' Backpack entry 2 holds slot 321 ("Worthless Junk", as 107 and 108 are) nine times; Shu's
        ' first item is slot 107; the levels are 10, 20, -1, 40; the first misc value is 12345.
        For Each value In {(&H50C4, 321), (&H50C8, 9), (&H10C0, 107), (&H1030, 10), (&H1034, 20), (&H1038, -1), (&H103C, 40), (&H60AC, 12345)}
            ' BitConverter gives machine byte order, little-endian on usual hardware; reversing
            ' puts the most significant byte first, so -1 becomes four 0xFF bytes.
            Dim bytes As Byte() = BitConverter.GetBytes(value.Item2)
            Array.Reverse(bytes)
            bytes.CopyTo(block, value.Item1)
        Next
        Return block
    End Function

    ''' <summary>Writes a block into a file the way the game stores it: reversed, at 0xC000 in a CON package.</summary>
    Private Function MakeSave(ByVal name As String, ByVal block As Byte(), ByVal con As Boolean) As String
        Dim data As Byte() = block.Reverse().ToArray()
        Dim file As String = Path.Combine(folder, name)
        ' The CON variant puts 0xC000 zero bytes before the reversed block.
        IO.File.WriteAllBytes(file, If(con, New Byte(&HBFFF) {}.Concat(data).ToArray(), data))
        Return file
    End Function

    <Fact>
    Sub StartShowsThePictures()
        Using window As New home()
            ' Construction alone must set both pictures.
            Assert.NotNull(window.LogoPicture.Image)
            Assert.NotNull(window.CharacterPicture.Image)
        End Using
    End Sub

    <Fact>
    Sub OpenConPackageShowsItsValuesWithItemNames()
        Using window As New home()
            window.OpenSave(MakeSave("con", MakeBlock(), True))
            ' One row per backpack entry, 256 in all.
            Assert.Equal(256, window.BackpackGrid.Rows.Count)
            Assert.Equal(321, window.BackpackGrid(0, 2).Value)
            ' FormattedValue runs through Grid_CellFormatting, turning 321 into its name.
            Assert.Equal("Worthless Junk", window.BackpackGrid(0, 2).FormattedValue)
            Assert.Equal(9, window.BackpackGrid(1, 2).Value)
            ' Column 8 is Item 1 and row 0 is Shu, whose first item was set to 107 at 0x10C0.
            Assert.Equal("Worthless Junk", window.CharacterGrid(8, 0).FormattedValue)
            ' Column 2 is Level; Kluke's is the third level, -1 at 0x1038.
            Assert.Equal(-1, window.CharacterGrid(2, 2).Value)
            Assert.Equal("12345", window.MiscBox1.Text)
        End Using
    End Sub

    <Fact>
    Sub OpenExtractedSave()
        Using window As New home()
            ' Unchecked, OpenSave reads the file as a bare block with no package before it.
            window.ConCheck.Checked = False
            window.OpenSave(MakeSave("extracted", MakeBlock(), False))
            Assert.Equal(321, window.BackpackGrid(0, 2).Value)
            Assert.Equal("12345", window.MiscBox1.Text)
        End Using
    End Sub

    <Fact>
    Sub SavingUnchangedValuesTwiceLeavesTheFileByteForByte()
        Dim file As String = MakeSave("con", MakeBlock(), True)
        Dim before As Byte() = IO.File.ReadAllBytes(file)
        Using window As New home()
            window.OpenSave(file)
            window.SaveTo(file)
            ' The second save starts again from the block as opened, because SaveTo clones it.
            window.SaveTo(file)
        End Using
        ' The random bytes outside the known offsets must come back unchanged as well.
        Assert.Equal(before, IO.File.ReadAllBytes(file))
    End Sub

    <Fact>
    Sub SavedEditsAreReadBack()
        Dim file As String = MakeSave("con", MakeBlock(), True)
        Using window As New home()
            window.OpenSave(file)
            window.BackpackGrid(0, 2).Value = 322
            ' Text, as a user would type it; SaveTo converts it and it reads back as 42.
            window.BackpackGrid(1, 255).Value = "42"
            window.CharacterGrid(2, 0).Value = "99"
            window.MiscBox1.Text = "555"
            window.SaveTo(file)
        End Using
        Using window As New home()
            window.OpenSave(file)
            Assert.Equal(322, window.BackpackGrid(0, 2).Value)
            Assert.Equal(42, window.BackpackGrid(1, 255).Value)
            ' Only Shu's level changed; Jiro, Kluke and Marumaro keep 20, -1 and 40.
            Assert.Equal({99, 20, -1, 40}, Enumerable.Range(0, 4).Select(Function(c) CInt(window.CharacterGrid(2, c).Value)))
            Assert.Equal("555", window.MiscBox1.Text)
        End Using
    End Sub

    <Fact>
    Sub InjectPutsTheExtractedSaveAtC000()
        Dim source As String = MakeSave("extracted", MakeBlock(), False)
        ' Room for 0xC000 bytes, the block and 64 more, so both ends of the package can be
        ' checked.
        Dim package(&HC000 + &HB270 + 63) As Byte
        Call New Random(3).NextBytes(package)
        Dim target As String = Path.Combine(folder, "target")
        IO.File.WriteAllBytes(target, package)
        Call New inject().injectOBJ(source, target)
        Dim result As Byte() = IO.File.ReadAllBytes(target)
        ' The injected region equals the source file, and the bytes before and after it are as
        ' generated.
        Assert.Equal(IO.File.ReadAllBytes(source), result.Skip(&HC000).Take(&HB270))
        Assert.Equal(package.Take(&HC000), result.Take(&HC000))
        Assert.Equal(package.Skip(&HC000 + &HB270), result.Skip(&HC000 + &HB270))
    End Sub

    <Fact>
    Sub SaveWithAValueThatIsNotANumberWritesNothing()
        Dim file As String = MakeSave("con", MakeBlock(), True)
        Dim before As Byte() = IO.File.ReadAllBytes(file)
        Using window As New home()
            window.OpenSave(file)
            ' Empty misc text makes SaveTo throw InvalidCastException before the file is written.
            window.MiscBox1.Text = ""
            Assert.Throws(Of InvalidCastException)(Sub() window.SaveTo(file))
            window.MiscBox1.Text = "12345"
            ' Column 3 is Stat 1.
            window.CharacterGrid(3, 0).Value = "many"
            Assert.Throws(Of InvalidCastException)(Sub() window.SaveTo(file))
        End Using
        ' Neither failed save changed the file.
        Assert.Equal(before, IO.File.ReadAllBytes(file))
    End Sub

    <Fact>
    Sub AFileTooShortForTheBlockIsRefused()
        ' 100 bytes, shorter than the block MakeBlock builds.
        Dim tooShort As String = MakeSave("short", New Byte(99) {}, False)
        Dim target As String = MakeSave("target", MakeBlock(), True)
        Dim before As Byte() = IO.File.ReadAllBytes(target)
        Using window As New home()
            window.OpenSave(target)
            Assert.Throws(Of EndOfStreamException)(Sub() window.OpenSave(tooShort))
            ' The failed open left the values of the earlier save.
            Assert.Equal("12345", window.MiscBox1.Text)
        End Using
        ' Injecting refuses the short file too and leaves the target as it was.
        Assert.Throws(Of EndOfStreamException)(Sub() Call New inject().injectOBJ(tooShort, target))
        Assert.Equal(before, IO.File.ReadAllBytes(target))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub
End Class
