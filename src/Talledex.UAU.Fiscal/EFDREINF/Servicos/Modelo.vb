' Property-only classes hold the data of the EFD-REINF services, with no methods, validation or
' shared state, so each value is whatever the caller assigns. They describe a chosen company,
' configuration and certificate, a sent batch, occurrences tied to an event or to a batch, and an
' R1000 audit record of paired values.
Imports System.Data.SqlClient

Namespace EFDREINF.Servicos
    ''' <summary>
    ''' TipoAmbiente is text here, unlike the UInteger ambient fields of EventoAuditoriaR1000, so
    ''' values moved between them need converting.
    ''' </summary>
    Public Class SelecaoEmpresa
        Public Property Codigo As Long
        Public Property Descricao As String
        Public Property CGC As String
        Public Property Tipo As String
        Public Property TipoAmbiente As String

    End Class

    ''' <summary>
    ''' Empresa is a Short, narrower than the Long Codigo of SelecaoEmpresa.
    ''' </summary>
    Public Class SelecaoConfiguracao
        Public Property Codigo As Long
        Public Property Descricao As String
        Public Property Empresa As Short
        Public Property Tributacao As String
    End Class

    Public Class SelecaoCertificado
        Public Property Certificado As String
    End Class

    ''' <summary>
    ''' DtCadastro and DataEnvio are Date values, so they hold Date.MinValue when never set.
    ''' </summary>
    Public Class LoteEnviado
        Public Property Empresa As Short
        Public Property EmpresaMatriz As Short
        Public Property NumLote As Long
        Public Property GrupoEvento As String
        Public Property StatusEnvio As String
        Public Property Usuario As String
        Public Property Protocolo As String
        Public Property DtCadastro As Date
        Public Property DataEnvio As Date
    End Class

    Public Class EventoOcorrencia
        Public Property Numero As Long
        Public Property Codigo As String 'Codigo da Ocorrencia  (Campo Codigo da Tabela TabelaOcorrencias)
        Public Property numeroEvento As Long
        Public Property Descricao As String
        Public Property Tipo As Byte
        Public Property Localizacao As String
        Public Property DataCadastro As Date
        Public Property Usuario As String
    End Class

    ''' <summary>
    ''' Same shape as EventoOcorrencia except that numeroLote replaces numeroEvento, tying the
    ''' occurrence to a batch instead of a single event.
    ''' </summary>
    Public Class EventoOcorrenciaLote
        Public Property Numero As Long
        Public Property Codigo As String 'Codigo da Ocorrencia  (Campo Codigo da Tabela TabelaOcorrencias)
        Public Property numeroLote As Long
        Public Property Descricao As String
        Public Property Tipo As Byte
        Public Property Localizacao As String
        Public Property DataCadastro As Date
        Public Property Usuario As String
    End Class

    ''' <summary>
    ''' Each audited datum is a pair, one property suffixed REINF and one suffixed Empresa, so both
    ''' values sit side by side; unset UInteger and Byte pairs read zero, String pairs Nothing.
    ''' </summary>
    Public Class EventoAuditoriaR1000
        Public Property NumEvento As Long
        Public Property Empresa As Short
        Public Property NumLote As Long
        Public Property Situacao As Short
        Public Property Recibo As String

        Public Property TipoAmbienteREINF As UInteger
        Public Property TipoAmbienteEmpresa As UInteger

        Public Property InicioValidadeREINF As String
        Public Property InicioValidadeEmpresa As String

        Public Property ClassificaoTribREINF As String
        Public Property ClassificaoTribEmpresa As String

        Public Property IndEscrituracaoREINF As Byte
        Public Property IndEscrituracaoEmpresa As Byte

        Public Property IndDesoneracaoREINF As String
        Public Property IndDesoneracaoEmpresa As String

        Public Property IndAcordoIsencaoREINF As String
        Public Property IndAcordoIsencaoEmpresa As String

        Public Property IndSituacaoPJREINF As String
        Public Property IndSituacaoPJEmpresa As String

        Public Property NomeContatoREINF As String
        Public Property NomeContatoEmpresa As String

        Public Property CPFContatoREINF As String
        Public Property CPFContatoEmpresa As String

        Public Property FoneContatoREINF As String
        Public Property FoneContatoEmpresa As String

        Public Property CelularContatoREINF As String
        Public Property CelularContatoEmpresa As String

        ''' <summary>
        ''' Unlike LoteEnviado.DataEnvio, this is a String, not a Date.
        ''' </summary>
        Public Property DataEnvio As String
    End Class
End Namespace
