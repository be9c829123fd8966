''' <summary>
''' The tables the business components join Terreno with, by the name Joins.Add and the Joins indexer take:
''' each member is the joined table's name (its QuerySource), which is also the join's alias.
''' </summary>
Partial Public MustInherit Class _Terreno

#Region " Tabelas Relacionadas "

    Public ReadOnly Property Logradouro() As String
        Get
            Return "Logradouro"
        End Get
    End Property

    Public ReadOnly Property Bairro() As String
        Get
            Return "Bairro"
        End Get
    End Property

    Public ReadOnly Property Cidades() As String
        Get
            Return "Cidades"
        End Get
    End Property

    Public ReadOnly Property Nacao() As String
        Get
            Return "Nacao"
        End Get
    End Property

    Public ReadOnly Property CadastroUF() As String
        Get
            Return "CadastroUF"
        End Get
    End Property

    Public ReadOnly Property Pessoas() As String
        Get
            Return "Pessoas"
        End Get
    End Property

#End Region

End Class
