''' <summary>
''' Declares another memberless class whose Friend access keeps it inside its own assembly.
''' </summary>
Friend Class FormColumnSelectorPartsStock

End Class
