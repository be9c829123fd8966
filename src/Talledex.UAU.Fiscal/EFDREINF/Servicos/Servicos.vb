' Plain property-bag classes with no behaviour of their own: each instance holds one row of values
' that other code fills and reads. None of the classes validates, computes or links its values, so
' any relation between a base amount and its tax amount holds only if the calling code sets them
' consistently. EventoCadsAuditoria inherits every member of EventoPendente but replaces the
' company property with a text one.
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores

Namespace EFDREINF.Servicos

    ''' <summary>
    ''' Each base and value pair here is two independent Decimal properties; nothing checks that one
    ''' matches the other, and all of them read 0 until assigned.
    ''' </summary>
    Public Class NotasFiscais
        Public Property Empresa As Integer
        Public Property Numero As String
        Public Property NumEvento As Long
        Public Property Status As String
        Public Property Tipo As String
        Public Property Especie As String
        Public Property Eletronica As String
        ''' <summary>
        ''' An unassigned Date property holds Date.MinValue, so code reading these values can only
        ''' spot a missing date by comparing against that value.
        ''' </summary>
        Public Property DtEmissao As Date
        Public Property DtSaida As Date
        Public Property ValorNota As Decimal
        Public Property valorBaseInss As Decimal
        Public Property valorInss As Decimal
        Public Property TipoNota As EnTipoNota
        Public Property CodPessoa As Integer
        Public Property NomePessoa As String
        Public Property CNPJPessoa As String
        ''' <summary>
        ''' TipoDado is a Byte, so only values from 0 to 255 can be stored.
        ''' </summary>
        Public Property TipoDado As Byte

        Public Property valorBaseIR As Decimal
        Public Property valorIR As Decimal
        Public Property valorBasePIS As Decimal
        Public Property valorPIS As Decimal
        Public Property valorBaseCOFINS As Decimal
        Public Property valorCOFINS As Decimal
        Public Property valorBaseCSLL As Decimal
        Public Property valorCSLL As Decimal
        Public Property valorBaseAgregado As Decimal
        Public Property valorAgregado As Decimal
    End Class

    ''' <summary>
    ''' TransferenciasBcos repeats part of the NotasFiscais fields and adds debit and credit bank
    ''' and account pairs. The two classes share no base type, so code handling both must map each
    ''' field separately.
    ''' </summary>
    Public Class TransferenciasBcos
        Public Property Empresa As Integer
        Public Property Numero As String
        Public Property NumEvento As Long
        Public Property DtEmissao As Date
        Public Property ValorNota As Decimal
        Public Property TipoNota As EnTipoNota
        Public Property CodPessoa As Integer
        Public Property NomePessoa As String
        Public Property CNPJPessoa As String
        Public Property TipoDado As Byte
        Public Property BancoDeb As Integer
        Public Property ContaDeb As String
        Public Property BancoCred As Integer
        Public Property ContaCred As String
        Public Property valorBaseInss As Decimal
        Public Property valorInss As Decimal
    End Class

    Public Class EventoPendenteDetalhado
        ''' <summary>
        ''' Empresa and EmpresaMatriz are Short here, while NotasFiscais uses Integer, so a company
        ''' code above 32767 cannot be copied into this class.
        ''' </summary>
        Public Property Empresa As Short
        Public Property EmpresaMatriz As Short
        Public Property NumEvento As Long
        Public Property Lote As Long
        Public Property Situacao As String
        Public Property CodEvento As String
        Public Property GrupoEvento As String
        Public Property Recibo As String
        Public Property DtCadastro As Date
        Public Property ValorTotalEvento As Decimal
        Public Property valorInss As Decimal
        Public Property valorBaseInss As Decimal
        Public Property CodPessoa As Integer
        Public Property NomePessoa As String
        Public Property CNPJPessoa As String
        Public Property XML As String
        Public Property valorAdicoes As Decimal
        Public Property valorExclusoes As Decimal
        Public Property valorBaseCPRB As Decimal
        Public Property valorCPRB As Decimal
        Public Property Usuario As String
        Public Property NumEventoAltrado As Long

        Public Property valorBaseIR As Decimal
        Public Property valorIR As Decimal
        Public Property valorBasePIS As Decimal
        Public Property valorPIS As Decimal
        Public Property valorBaseCOFINS As Decimal
        Public Property valorCOFINS As Decimal
        Public Property valorBaseCSLL As Decimal
        Public Property valorCSLL As Decimal
        Public Property valorBaseAgregado As Decimal
        Public Property valorAgregado As Decimal

        Public Property valorRetencao As Decimal

    End Class

    Public Class EventoPendente
        Public Overridable Property Empresa As Short
        Public Property EmpresaMatriz As Short
        Public Property CodEvento As String
        Public Property DtCadastro As Date
        Public Property Usuario As String
        Public Property ValorNotasEntrada As Decimal
        Public Property ValorNotasSaida As Decimal
        Public Property QtdeNotasEntrada As Integer
        Public Property QtdeNotasSaida As Integer
    End Class

    Public Class EventoCadsAuditoria
        Inherits EventoPendente
        ''' <summary>
        ''' Shadows hides the base Short property by name rather than overriding it. Through an
        ''' EventoCadsAuditoria reference, Empresa is this String; through an EventoPendente
        ''' reference, the base Short is used instead. The two properties keep separate values that
        ''' are never synchronised.
        ''' </summary>
        Public Shadows Property Empresa As String
    End Class

End Namespace
