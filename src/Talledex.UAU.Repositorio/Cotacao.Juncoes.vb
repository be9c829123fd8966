''' <summary>
''' The tables the business components join Cotacao with (.EnumJoinTables.X), each by its table
''' name, which Joins.Add takes and the join is then found by.
''' </summary>
Partial Public Class Cotacao

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class CotacaoJoinTables
        Public ReadOnly Property ItensCotacao As String
            Get
                Return "ItensCotacao"
            End Get
        End Property

        Public ReadOnly Property CotacaoForn As String
            Get
                Return "CotacaoForn"
            End Get
        End Property

        Public ReadOnly Property Empresas As String
            Get
                Return "Empresas"
            End Get
        End Property
    End Class

    Public ReadOnly Property EnumJoinTables As CotacaoJoinTables
        Get
            If _enumJoinTables Is Nothing Then _enumJoinTables = New CotacaoJoinTables()
            Return _enumJoinTables
        End Get
    End Property

    Private _enumJoinTables As CotacaoJoinTables = Nothing

End Class
