' Declares the FormPart_ws form, which adds no code of its own.
Imports ControlLibrary
Public Class FormPart_ws

End Class
