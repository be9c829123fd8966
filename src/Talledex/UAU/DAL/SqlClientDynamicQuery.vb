Namespace UAU.DAL
    ''' <summary>
    ''' The query of SqlClientEntity: SQL Server's dialect (bracketed names, TOP) is the one
    ''' DynamicQuery writes.
    ''' </summary>
    Public Class SqlClientDynamicQuery
        Inherits DynamicQuery

        Public Sub New(ByVal entity As BusinessEntity)
            MyBase.New(entity)
        End Sub
    End Class
End Namespace
