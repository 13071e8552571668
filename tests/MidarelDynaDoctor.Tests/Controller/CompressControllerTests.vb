Imports C1.C1Zip
Imports Midarel.DynaDoctor.Controller
Imports Xunit

Namespace Controller
    Public Class CompressControllerTests

        <Fact>
        Public Sub CompressedFiles_UnzipToTheSameBytes()
            Dim first = TempPath("dump.dat")
            Dim second = IO.Path.Combine(IO.Path.GetDirectoryName(first), "cycle.ddw")
            IO.File.WriteAllBytes(first, New Byte() {1, 2, 3})
            ' 5000 bytes that repeat 0 to 6, so the entry compresses and the round trip also
            ' checks decompression.
            IO.File.WriteAllBytes(second, Enumerable.Range(0, 5000).Select(Function(i) CByte(i Mod 7)).ToArray())
            Dim zipPath = first & ".zip"

            ' As the EEPROM zip is written: no split, then read back by entry name.
            Dim z As New CompressController(zipPath, False, 0)
            z.SetSourceFile(New String() {first, second})
            z.Execute()

            Dim extracted = first & ".out"
            ' The entry is taken by its bare file name, so sources are stored without their
            ' directory.
            Call (New C1ZipFile(zipPath)).Entries.Extract("cycle.ddw", extracted)
            Assert.Equal(IO.File.ReadAllBytes(second), IO.File.ReadAllBytes(extracted))
        End Sub

        <Fact>
        Public Sub SplitArchive_JoinsBackIntoTheZip()
            Dim source = TempPath("cycle.ddw")
            ' A fixed seed gives the same 10000 random bytes on every run; random data hardly
            ' compresses, so at 4096 bytes per part at least three parts are expected.
            Dim random As New Random(1)
            Dim content(9999) As Byte
            random.NextBytes(content)
            IO.File.WriteAllBytes(source, content)
            Dim zipPath = source & ".zip"

            Dim z As New CompressController(zipPath, True, 4096)
            z.SetSourceFile(New String() {source})
            z.Execute()

            ' After a split only the numbered parts remain, not the whole zip.
            Assert.False(IO.File.Exists(zipPath))
            ' Parts are joined in name order, so their suffixes have to sort in sequence.
            Dim parts = IO.Directory.GetFiles(IO.Path.GetDirectoryName(source), "cycle.ddw.zip.*").OrderBy(Function(p) p).ToArray()
            Assert.True(parts.Length >= 3)
            Assert.All(parts, Sub(p) Assert.True(New IO.FileInfo(p).Length <= 4096))
            ' Joining the parts byte for byte must rebuild a zip that opens normally.
            IO.File.WriteAllBytes(zipPath, parts.SelectMany(Function(p) IO.File.ReadAllBytes(p)).ToArray())
            Call (New C1ZipFile(zipPath)).Entries.Extract("cycle.ddw", source & ".out")
            Assert.Equal(content, IO.File.ReadAllBytes(source & ".out"))
        End Sub

    End Class
End Namespace
