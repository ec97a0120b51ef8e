' Wraps a FileSystemWatcher on a root directory and re-raises its notifications as this class's
' own events. Start builds the watcher and attaches the handlers, and Stop detaches and disposes
' it. Start calls Stop first when a watcher already exists. A change notification records the path
' in a synchronized table, with the value last set through SetCount. HasChanges reports whether
' any path is recorded, and Reset clears them all.
Namespace FileCache

Public Partial Class WatchedFileCache

#Region "变量"
    Private rootPath As String
    Private includeSubdirectories As Boolean

    Private watcher As IO.FileSystemWatcher
    Private entryCounts As Hashtable
    Private initialCount As Integer

    Private cachedFiles As Dictionary(Of String, WatchedFileCache.CachedFile)
    Private timestamps As Dictionary(Of String, Date)

    Private policy As CacheEntryPolicy

    Private count As Integer
#End Region

#Region "事件"
    Public Event Updated As CacheUpdatedHandler
    Public Event Created As CacheCreatedHandler
    Public Event Failed As CacheFailedHandler
    Public Event Changed As CacheChangedHandler
    Public Event Expired As CacheExpiredHandler
    Public Event Removed As CacheRemovedHandler
    Public Event Refreshed As CacheRefreshedHandler

    Public Event Faulted As CacheFaultedHandler
#End Region

#Region "属性"
    Public Function GetRootPath() As String
        Return rootPath
    End Function


    ''' <summary>
    ''' True while at least one path marked by MarkChanged remains, meaning Reset or RemoveEntry has
    ''' not removed it.
    ''' </summary>
    Public Function HasChanges() As Boolean
        Return Me.entryCounts.Count > 0
    End Function

    Public Function GetCount() As Integer
        Return initialCount
    End Function

    ''' <summary>
    ''' Affects only paths marked after this call. Entries already stored keep the value they were
    ''' marked with.
    ''' </summary>
    Public Sub SetCount(ByVal value As Integer)
        Me.initialCount = value
    End Sub

    Public Function GetPolicy() As CacheEntryPolicy
        Return policy
    End Function

#End Region

#Region "构造函数"
    Public Sub New(ByVal path As String)
        Me.New(path, True)
    End Sub

    Public Sub New(ByVal path As String, ByVal watchSubdirectories As Boolean)
        Me.rootPath = path
        Me.includeSubdirectories = watchSubdirectories

        ' Synchronized because watcher handlers run on thread-pool threads, possibly at the same
        ' time as callers of Reset or HasChanges.
        Me.entryCounts = Hashtable.Synchronized(New Hashtable)

        Me.cachedFiles = New Dictionary(Of String, WatchedFileCache.CachedFile)
        Me.timestamps = New Dictionary(Of String, Date)
    End Sub
#End Region

#Region "方法"
    Public Sub Start()
        ' Tearing down the previous watcher first keeps handlers from being attached twice.
        If watcher IsNot Nothing Then Me.Stop()
        watcher = New IO.FileSystemWatcher(rootPath)
        watcher.IncludeSubdirectories = Me.includeSubdirectories
        ' LastAccess is included, so reading a file can also produce Changed notifications where
        ' the file system updates access times.
        watcher.NotifyFilter = IO.NotifyFilters.LastWrite Or IO.NotifyFilters.FileName Or IO.NotifyFilters.DirectoryName Or IO.NotifyFilters.LastAccess
        AddHandler watcher.Created, AddressOf OnCreated
        AddHandler watcher.Deleted, AddressOf OnDeleted
        AddHandler watcher.Renamed, AddressOf OnRenamed
        AddHandler watcher.Changed, AddressOf OnChanged

        AddHandler watcher.Error, AddressOf OnError

        ' Set last so that every handler is attached before notifications start.
        watcher.EnableRaisingEvents = True
    End Sub

    ''' <summary>
    ''' Assumes Start has run, since the first line dereferences the watcher.
    ''' </summary>
    Public Sub [Stop]()
        watcher.EnableRaisingEvents = False

        RemoveHandler watcher.Created, AddressOf OnCreated
        RemoveHandler watcher.Deleted, AddressOf OnDeleted
        RemoveHandler watcher.Renamed, AddressOf OnRenamed
        RemoveHandler watcher.Changed, AddressOf OnChanged

        RemoveHandler watcher.Error, AddressOf OnError

        watcher.Dispose()
        ' Clearing the field lets Start tell that no watcher is active.
        watcher = Nothing

    End Sub


    Public Sub Reset()
        Me.entryCounts.Clear()
    End Sub

    Private Sub OnCreated(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        RaiseEvent Created(e.FullPath, "")

    End Sub

    Private Sub OnDeleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        RaiseEvent Updated(e.FullPath, "")

    End Sub


    ''' <summary>
    ''' Marking a path again overwrites its value, so each path appears once. With SetCount(3), two
    ''' changes to a.txt leave one entry: a.txt → 3.
    ''' </summary>
    Private Sub MarkChanged(ByVal fullPath As String)
        Me.entryCounts(fullPath) = Me.initialCount

        RaiseEvent Changed(fullPath)
    End Sub

    Private Sub OnChanged(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        Me.MarkChanged(e.FullPath)
    End Sub

    Private Sub OnRenamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        ' Passes both the old and the new path, so subscribers can rekey their entries.
        RaiseEvent Updated(e.OldFullPath, e.FullPath)
    End Sub

    Private Sub RemoveEntry(ByVal fullPath As String)
        ' Hashtable.Remove ignores keys that are absent.
        Me.entryCounts.Remove(fullPath)

        RaiseEvent Failed(fullPath)
    End Sub

    ''' <summary>
    ''' The watcher's error details are not forwarded. Subscribers receive only an empty string.
    ''' </summary>
    Private Sub OnError()
        RaiseEvent Faulted("")
    End Sub


    Friend Shared Function IsCacheEnabled() As Boolean
        Return True
    End Function

    Friend Shared Function IsReady() As Boolean
        Return True
    End Function
#End Region

    Friend Partial Class CachedFile
        Private path As String
        Private modifiedAt As Date
        Private version As Integer

        Public Event Changed As CachedFileChangedHandler
    End Class

End Class

End Namespace
