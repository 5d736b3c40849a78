''' <summary>
''' Adds no members of its own to the application class.
''' </summary>
Class Application

End Class
