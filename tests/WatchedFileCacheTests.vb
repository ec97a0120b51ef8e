Imports System.IO
Imports System.Threading
Imports FileCache
Imports Xunit

Public Class WatchedFileCacheTests

    <Fact>
    Public Sub RaisesEventsForFilesInTheWatchedFolder()
        ' A fresh GUID-named folder under the temp path keeps each run apart from other runs and
        ' stray files.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim kept As String = Path.Combine(folder, "kept.txt")
        Dim gone As String = Path.Combine(folder, "gone.txt")
        ' A concurrent queue lets handlers add entries from whatever thread raises the events
        ' while the test thread reads them.
        Dim seen As New Concurrent.ConcurrentQueue(Of String)
        Dim cache As New WatchedFileCache(folder)
        AddHandler cache.Created, Sub(p, q) seen.Enqueue("Created " & p & "|" & q)
        AddHandler cache.Changed, Sub(p) seen.Enqueue("Changed " & p)
        AddHandler cache.Updated, Sub(p, q) seen.Enqueue("Updated " & p & "|" & q)
        ' Created entries carry an empty second path; appending to kept should raise Changed, and
        ' deleting gone should raise Updated with an empty second path.
        Dim expected As String() = {"Created " & kept & "|", "Created " & gone & "|", "Changed " & kept, "Updated " & gone & "|"}
        Try
            Assert.False(cache.HasChanges())
            cache.Start()
            File.WriteAllText(kept, "")
            File.WriteAllText(gone, "")
            File.AppendAllText(kept, "more")
            File.Delete(gone)
            Dim deadline As Date = Date.Now.AddSeconds(20)
            ' Polls every 100 ms for up to 20 seconds, leaving early once all four expected
            ' entries have arrived.
            Do Until Date.Now > deadline OrElse expected.All(Function(x) seen.Contains(x))
                Thread.Sleep(100)
            Loop
            cache.Stop()
            ' Filtering expected by what was seen ignores order and extra events, while a failure
            ' still shows which entries never came.
            Assert.Equal(Of String)(expected, expected.Where(Function(x) seen.Contains(x)))
            Assert.True(cache.HasChanges())
            ' Reset must clear the flag that the events set.
            cache.Reset()
            Assert.False(cache.HasChanges())
        Finally
            ' The recursive delete runs even when an assertion fails.
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
