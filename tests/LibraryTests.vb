Imports DeDuper

''' <summary>
''' The library's run pipeline, driven on the UI thread as both programs drive it.
''' </summary>
Public Class LibraryTests

    <Fact>
    Public Sub FilesOfAUniqueSizeAreNotHashed()
        Dim sRoot As String = MakeTree()
        OnUiThread(Sub()
                       ' Each test takes its instance from GetInstance on the UI thread.
                       Dim d As Dedupe = Dedupe.GetInstance
                       d.DeDupingAction = 6
                       RunDedupe(d, sRoot)
                       ' u.txt is the only 12-byte file; every other file shares its size with
                       ' another, so 11 are hashed.
                       Assert.Equal(1, d.FileCountUniqueSize)
                       Assert.Equal(11, d.FileCountHashCalced)
                       Assert.Equal(6, d.FileCountDuplicates)
                       Dim oUnique As FileItem = d.ProcessingList.Single(Function(f) f.Name = "u.txt")
                       Assert.False(oUnique.CalcMD5)
                       ' The unique-size file is never marked for hashing and keeps no digest.
                       Assert.True(String.IsNullOrEmpty(oUnique.MD5))
                   End Sub)
    End Sub

    <Fact>
    Public Sub EmptyFolderIsANormalRunWithNothingFound()
        Dim sRoot As String = Path.Combine(Path.GetTempPath(), "dedupe-empty-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sRoot)
        OnUiThread(Sub()
                       Dim d As Dedupe = Dedupe.GetInstance
                       RunDedupe(d, sRoot)
                       Assert.Equal(0, d.ErrorNumber)
                       Assert.Equal(0, d.FileCountDuplicates)
                       ' Even with no files, the run still sets strLSize.
                       Assert.NotEqual("", d.strLSize)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MissingFolderEndsTheCallAndTheNextRunStarts()
        Dim sRoot As String = MakeTree()
        OnUiThread(Sub()
                       Dim d As Dedupe = Dedupe.GetInstance
                       ' A missing folder returns at once with -2 and no run in progress, so the
                       ' same instance can start again.
                       d.DedupeFilesInFolder(sRoot & "-missing")
                       Assert.Equal(-2, d.ErrorNumber)
                       Assert.False(d.isRunning)
                       d.DeDupingAction = 6
                       RunDedupe(d, sRoot)
                       Assert.Equal(6, d.FileCountDuplicates)
                   End Sub)
    End Sub

    <Fact>
    Public Sub MoveToCentralFolderWithoutOneUsesDedupedUnderTheRoot()
        Dim sRoot As String = MakeTree()
        OnUiThread(Sub()
                       Dim d As Dedupe = Dedupe.GetInstance
                       d.DeDupingAction = 5
                       ' An empty central folder makes action 5 use "[Deduped]" under the root.
                       d.CentralDupeBackupFolder = ""
                       RunDedupe(d, sRoot)
                       Assert.Equal(0, d.ErrorNumber)
                   End Sub)
        Assert.Equal(Sorted(Kept, Dupes.Select(Function(f) Path.Combine("[Deduped]", f)).ToArray()), FilesIn(sRoot))
    End Sub

    <Fact>
    Public Sub Crc32HashesPartOfABufferAndAFileAnotherReaderHasOpen()
        Dim sFile As String = Path.GetTempFileName()
        File.WriteAllText(sFile, "123456789")
        ' Hashes the 9 bytes at offset 2; CBF43926 is the standard CRC-32 check value for
        ' "123456789".
        Assert.Equal({&HCB, &HF4, &H39, &H26}, New Crc32().ComputeHash(Text.Encoding.ASCII.GetBytes("xx123456789yy"), 2, 9).Select(Function(b) CInt(b)))
        Using oReader As New FileStream(sFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            ' Another stream holds the file open with read sharing, and the hash is returned in
            ' lowercase hex.
            Assert.Equal("cbf43926", New Crc32().CRC32File(sFile))
        End Using
    End Sub

    <Fact>
    Public Sub FileItemRowHasAFieldForEachHeaderName()
        Dim oItem As New FileItem
        ' Names and ToString are both pipe-separated and must have the same number of fields.
        Assert.Equal(oItem.Names.Split("|"c).Length, oItem.ToString.Split("|"c).Length)
    End Sub

    <Fact>
    Public Sub CancelledRunEndsWithNothingMovedAndNoResultFile()
        Dim sRoot As String = MakeTree()
        ' 2000 more "hello" files keep the run going long enough for the cancel to land during it.
        For i As Integer = 1 To 2000
            File.WriteAllText(Path.Combine(sRoot, "sub", "f" & i & ".txt"), "hello" & vbLf)
        Next
        Dim before As String() = FilesIn(sRoot)
        OnUiThread(Sub()
                       Dim d As Dedupe = Dedupe.GetInstance
                       d.DeDupingAction = 3
                       d.ResultTextFileOutputPath = Path.Combine(sRoot, "!dedupelog.txt")
                       d.DedupeFilesInFolder(sRoot, True)
                       ' Cancels right after the start.
                       d.CancelProcessing()
                       Dim tEnd As Date = Date.Now.AddSeconds(60)
                       ' Pumps messages so the run's end can be delivered on this thread, giving
                       ' up after 60 seconds.
                       Do While d.isRunning And Date.Now < tEnd
                           Application.DoEvents()
                       Loop
                       Assert.False(d.isRunning)
                   End Sub)
        ' The cancelled run must leave every file in place and write no result file.
        Assert.Equal(before, FilesIn(sRoot))
        Assert.False(File.Exists(Path.Combine(sRoot, "!dedupelog.txt")))
    End Sub

End Class
