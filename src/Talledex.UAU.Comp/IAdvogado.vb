''' <summary>
''' Base of the lawyer identification (ideAdvogado) classes of the fiscal event layouts, which
''' inherit it and declare their own fields.
''' </summary>
Public Class IAdvogado

End Class
