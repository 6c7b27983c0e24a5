''' <summary>
''' Declares a memberless class that can be reached only from code in the same assembly.
''' </summary>
Friend Class FormColumnSelector

End Class
