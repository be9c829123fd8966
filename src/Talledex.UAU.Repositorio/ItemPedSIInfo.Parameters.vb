''' <summary>
''' The table's parameters reached from the record (Info.Parameters.X.ColumnName), as the
''' entity class declares them.
''' </summary>
Partial Public Class ItemPedSIInfo
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Inherits _ItemPedSI.Parameters
    End Class
End Class
