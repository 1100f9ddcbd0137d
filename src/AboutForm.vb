''' <summary>
''' Declares a public class that adds no members in this file.
''' </summary>
Public Class AboutForm
End Class
