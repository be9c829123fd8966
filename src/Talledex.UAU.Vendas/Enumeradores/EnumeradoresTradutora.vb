' Groups plain Integer enumerations whose member names read as DataSet table names and as the
' column names of a boleto header table and a boleto installments table. No member sets an
' explicit value, so each value is its zero-based position in declaration order.
Namespace Enumeradores

    Public Class EnumeradoresTradutora

        ''' <summary>
        ''' Values run from Cabecalho = 0 to VendasVinculadas = 14; inserting or reordering a member
        ''' shifts every later value.
        ''' </summary>
        Public Enum TabelasDataSet As Integer
            Cabecalho
            Clientes
            Itens
            Parcelas
            AluguelShopping
            Comentarios
            Comissoes
            DescontosCondicionais
            DescontosCustas
            DescontosImpostos
            Impostos
            PlanosIndexadores
            Recebimentos
            Seguros
            VendasVinculadas
        End Enum

        ''' <summary>
        ''' Separate from TabelasDataSet, so Parcelas is 1 here but 3 there; the two enums are not
        ''' interchangeable.
        ''' </summary>
        Public Enum TabelasDataSetBoleto As Integer
            Cabecalho
            Parcelas
        End Enum

        ''' <summary>
        ''' Has 48 members, from Banco_Bol = 0 through RegistroOnLine_Bol = 47; for example,
        ''' NossoNum_Bol is 12.
        ''' </summary>
        Public Enum TabelaCabecalhoBoleto As Integer
            Banco_Bol
            SeuNum_Bol
            DataEmis_Bol
            DataGera_Bol
            NumArq_Bol
            LocalPgto_Bol
            NumDoc_Bol
            Aceite_Bol
            Especie_Bol
            Carteira_Bol
            EspecieDoc_Bol
            AgCodCed_Bol
            NossoNum_Bol
            ValDesconto_Bol
            ValDeducao_Bol
            ValAcrescimo_Bol
            ValCobrado_Bol
            ValDoc_Bol
            Instrucao_Bol
            InstrucaoImp_Bol
            CampoLivre_Bol
            DataCorrecao_Bol
            UsoBanco_Bol
            ClienteVen_Bol
            CpfCnpjCliente_Bol
            DataVenc_Bol
            ValDiaAtraso_Bol
            ValMoraMulta_Bol
            ValMultaAtraso_Bol
            Empresa_Bol
            ContaBanco_Bol
            BoletoParcial_Bol
            LinhaDigitavel_Bol
            DataAlt_Bol
            CedenteRemessa_Bol
            EnviaPorEmail_Bol
            DataEnvioPorEmail_Bol
            DataReenvioPorEmail_Bol
            Agrupado_Bol
            StatusDaCarteira_Bol
            Origem_Bol
            NumPcb_bol
            Agencia_Bol
            Convenio_Bol
            TipoInsc_Bol
            CGC_Bol
            TipoCobranca_bol
            RegistroOnLine_Bol
        End Enum

        ''' <summary>
        ''' Has 20 members, from Banco_Rea = 0 through DataLimiteDescCond_Rea = 19; for example,
        ''' ValorPar_Rea is 8.
        ''' </summary>
        Public Enum TabelaParcelasBoleto As Integer
            Banco_Rea
            SeuNum_Rea
            Empresa_Rea
            ObraPrc_Rea
            NumVendPrc_Rea
            NumParcPrc_Rea
            NumParcGerPrc_Rea
            TipoPrc_Rea
            ValorPar_Rea
            ComRes_Rea
            ValRes_Rea
            Antecipado_Rea
            ValDesc_Rea
            ValRecebido_Rea
            ValDescontoCondicional_Rea
            UsrCad_Rea
            UsrAlt_Rea
            Agrupado_Rea
            StatusCarteira_Rea
            DataLimiteDescCond_Rea
        End Enum

    End Class

End Namespace
