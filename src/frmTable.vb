''' <summary>
''' Declares the frmTable class, which defines no members here.
''' </summary>
Public Class frmTable

End Class
