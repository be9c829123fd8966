' Returns a new list of four reference entries, codes "1" to "4", each tagged with the
' AposentadoriaEspecial table type code.
#Region "Imports"
Imports System.Collections.Generic
#End Region

Partial Public Class TabelasDeReferencia

#Region "Novas Tabelas"

        Public Function AposentadoriaEspecial() As IList(Of Talledex.UAU.Comp.DTOTabela)
            Dim retorno As List(Of DTOTabela) = New List(Of Talledex.UAU.Comp.DTOTabela)
            ' Read once so all four entries share the same TipoTabela.
            Dim tipoTabela = (New EnumTabelaReferencia).AposentadoriaEspecial.Codigo
            With retorno
                ' Code "1" is the non-qualifying case, while codes "2" to "4" pair 15, 20 and 25
                ' contribution years with rates of 12%, 9% and 6%.
                .Add(New Talledex.UAU.Comp.DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "1", .Descricao = "Não ensejador de aposentadoria especial"})
                .Add(New Talledex.UAU.Comp.DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "2", .Descricao = "Ensejador de Aposentadoria Especial - FAE15_12% (15 anos de contribuição e alíquota de 12%)"})
                .Add(New Talledex.UAU.Comp.DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "3", .Descricao = "Ensejador de Aposentadoria Especial - FAE20_09% (20 anos de contribuição e alíquota de 9%)"})
                .Add(New Talledex.UAU.Comp.DTOTabela With {.TipoTabela = tipoTabela, .Codigo = "4", .Descricao = "Ensejador de Aposentadoria Especial - FAE25_06% (25 anos de contribuição e alíquota de 6%)"})
            End With

            ' A fresh list is built on every call, so a caller that changes it does not affect
            ' later calls.
            Return retorno
        End Function

#End Region

End Class
