''' <summary>
''' Made by the hidden "Update Dictionaries" menu item, which calls nothing on it.
''' </summary>
Public Class Updater1

End Class
