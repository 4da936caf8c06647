''' <summary>
''' Holds a folder's name, entry id and store id as plain settable values.
''' </summary>
Public Class CFolder
    Public Property Name As String
    Public Property EntryId As String
    Public Property StoreId As String
End Class
