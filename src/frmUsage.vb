''' <summary>
''' Declares an empty public class with no fields, methods or behavior.
''' </summary>
Public Class frmUsage

End Class
