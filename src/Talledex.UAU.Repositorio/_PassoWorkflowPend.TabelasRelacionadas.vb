''' <summary>
''' The tables the business components join PassoWorkflowPend with, by the name Joins.Add and the Joins indexer take:
''' each member is the joined table's name (its QuerySource), which is also the join's alias.
''' </summary>
Partial Public MustInherit Class _PassoWorkflowPend

#Region " Tabelas Relacionadas "

    Public ReadOnly Property Pendencia() As String
        Get
            Return "Pendencia"
        End Get
    End Property

#End Region

End Class
