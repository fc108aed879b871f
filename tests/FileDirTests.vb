''' <summary>
''' Tests folder creation, file size reading and display, and version lookup inside a uniquely named
''' temp folder. xUnit builds a new class instance per test, so each test gets its own folder name.
''' </summary>
Public Class FileDirTests
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "zalneVia-" & Guid.NewGuid().ToString("N"))

    <Fact>
    Public Sub FolderIsCreatedAndFileSizeRead()
        Dim nested As String = Path.Combine(Folder, "a", "b")
        FileDir.CreateDirectory(nested)
        ' The second call checks that creating an existing folder is not an error.
        FileDir.CreateDirectory(nested)
        Assert.True(Directory.Exists(nested))

        Dim file As String = Path.Combine(nested, "data.bin")
        ' New Byte(1233) {} holds 1234 bytes, since the bound is the last index.
        System.IO.File.WriteAllBytes(file, New Byte(1233) {})
        Assert.Equal(1234L, FileDir.GetFileSize(file))
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub MissingFileSizeShowsErrorAndGivesMinusOne()
        Dim size As Long
        ' A missing file shows a dialog captioned GetFileSize Error and yields -1.
        Assert.Equal("GetFileSize Error", Answer(DialogResult.OK, Sub() size = FileDir.GetFileSize(Path.Combine(Folder, "none.bin"))))
        Assert.Equal(-1L, size)
    End Sub

    <Fact>
    Public Sub SizeIsShownInKBMBGB()
        ' 1536 / 1024 = 1.5 KB and 2415919104 / 1024³ = 2.25 GB, while anything under 1024 stays
        ' in bytes.
        Assert.Equal("1023 Bytes", FileDir.GetFileSizeHuman(1023))
        Assert.Equal("1.5 KB", FileDir.GetFileSizeHuman(1536))
        Assert.Equal("1 MB", FileDir.GetFileSizeHuman(1048576))
        Assert.Equal("2.25 GB", FileDir.GetFileSizeHuman(2415919104L))
    End Sub

    <Fact>
    Public Sub FileVersionIsRead()
        Assert.Equal("1.0.0.0", FileDir.GetFileVersion(GetType(FileDir).Assembly.Location))
        ' A missing file gives an empty string rather than an error.
        Assert.Equal("", FileDir.GetFileVersion(Path.Combine(Folder, "none.dll")))
    End Sub

End Class
