''' <summary>
''' Event kinds read by GerProventoDesconto.GetEventosFixos, numbered as its
''' EnProventoDesconto.ENUM_TIPOEVENTO: a kind with no list there gets the code list "0".
''' </summary>
Public Class LerParametroBancoInterior

    Public Enum enmTipoEvento As Byte
        ''' <summary>The pension codes (ENUM_TIPOEVENTO.PensaoDirfII).</summary>
        RubricaPensionista = EnProventoDesconto.ENUM_TIPOEVENTO.PensaoDirfII
        ''' <summary>Fixed codes the simplified IRRF deduction leaves out. No list yet.</summary>
        RubFixaNaoConsiderarCalcIrrfSimpl = 80
        ''' <summary>Fixed codes of vacation paid in advance. No list yet.</summary>
        RubFixaFeriasAdiantadas = 81
    End Enum

End Class
