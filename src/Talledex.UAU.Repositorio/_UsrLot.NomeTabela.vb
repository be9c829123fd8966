''' <summary>The table name the business components join UsrLot by.</summary>
Partial Public MustInherit Class _UsrLot

    Public Const DefaultTableNameSql As String = "UsrLot"

    Partial Public Class Parameters
        Public Const TABLE_NAME As String = "UsrLot"
    End Class

End Class
