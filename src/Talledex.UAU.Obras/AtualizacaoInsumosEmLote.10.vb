' Declares the nested EnumTipoModelo, with two values, inside this partial class.
Partial Public Class AtualizacaoInsumosEmLote


    Public Enum EnumTipoModelo
        planilhaIdentificaAcordo
        planilhaInsumos
    End Enum


End Class
