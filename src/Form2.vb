''' <summary>
''' Declares Form2 as a public class with no members or behaviour of its own.
''' </summary>
Public Class Form2

End Class
