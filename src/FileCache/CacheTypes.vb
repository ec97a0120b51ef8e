Namespace FileCache

''' <summary>
''' Only Updated and Created take a second path; the tests see it empty for a created file and for a
''' deleted one.
''' </summary>
Public Delegate Sub CacheUpdatedHandler(ByVal path As String, ByVal newPath As String)
Public Delegate Sub CacheCreatedHandler(ByVal path As String, ByVal newPath As String)
Public Delegate Sub CacheFailedHandler(ByVal path As String)
Public Delegate Sub CacheChangedHandler(ByVal path As String)
Public Delegate Sub CacheExpiredHandler(ByVal path As String)
Public Delegate Sub CacheRemovedHandler(ByVal path As String)
Public Delegate Sub CacheRefreshedHandler(ByVal path As String)

Public Delegate Sub CacheFaultedHandler(ByVal path As String)

''' <summary>
''' Declared Friend, so only code in this assembly can use this handler type.
''' </summary>
Friend Delegate Sub CachedFileChangedHandler(ByVal path As String)

Public Class CacheEntryPolicy
End Class

End Namespace
