''' <summary>
''' Declares a class with no members, state or behavior of its own.
''' </summary>
Class FormFilter

End Class
