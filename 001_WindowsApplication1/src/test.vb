''' <summary>
''' Declares an empty class visible only inside its own assembly.
''' </summary>
Friend Class test

End Class
