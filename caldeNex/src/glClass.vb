''' <summary>
''' Holds process-wide shared fields: an IServer reference, a window hashtable, a contact list and a
''' username.
''' </summary>
Public Class glClass
    Friend Shared server As lorneTra.Cloud.ChatLibrary.IServer
    Friend Shared windowList As New Hashtable
    Friend Shared contactList As New ArrayList
    Friend Shared username As String = ""
End Class
