''' <summary>
''' The table's parameters reached from the record (Info.Parameters.X.ColumnName), as the
''' entity class declares them.
''' </summary>
Partial Public Class ItensCot_tempInfo
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Inherits _ItensCot_temp.Parameters
    End Class
End Class
