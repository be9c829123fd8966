' Holds one fiscal document's data as plain auto-properties, with no logic or validation, so that
' code written against IDocFiscalGIssOnlineDTO can read and write it. Because every member except
' QtdVinculosObra implements IDocFiscalDTO while the class lists only IDocFiscalGIssOnlineDTO,
' that interface must inherit IDocFiscalDTO, and an instance can be passed wherever either
' interface is expected.
Imports Talledex.UAU.NotasFiscais.Interfaces

Namespace Classes
    Public Class DocFiscalGIssOnlineInfo
        Implements IDocFiscalGIssOnlineDTO


#Region "Documento Fiscal - Item Documento Fiscal"

        ''' <summary>
        ''' An unset property keeps its type default: Nothing for the strings, zero for the Integer
        ''' and Decimal values and Date.MinValue for DataEmissao, so readers cannot tell a missing
        ''' value from a real zero.
        ''' </summary>
        Public Property Especie As String Implements IDocFiscalDTO.Especie
        Public Property NumNF As Integer Implements IDocFiscalDTO.NumNF
        Public Property ValorNF As Decimal Implements IDocFiscalDTO.ValorNF
        Public Property DataEmissao() As Date Implements IDocFiscalDTO.DataEmissao
        Public Property TipoNF() As Integer Implements IDocFiscalDTO.TipoNF
        Public Property Serie As String Implements IDocFiscalDTO.Serie
        Public Property CodPes As Integer Implements IDocFiscalDTO.CodPes
        Public Property Nome As String Implements IDocFiscalDTO.Nome
        Public Property Status() As Integer Implements IDocFiscalDTO.Status
        Public Property TipoDes As String Implements IDocFiscalDTO.TipoDes
        Public Property SerieDes As String Implements IDocFiscalDTO.SerieDes
        Public Property Situacao As String Implements IDocFiscalDTO.Situacao
        Public Property NumServicoDES As String Implements IDocFiscalDTO.NumServicoDES
        Public Property CpfCnpj As String Implements IDocFiscalDTO.CpfCnpj
        Public Property ISSRetido As Decimal Implements IDocFiscalDTO.ISSRetido
        Public Property AliquotaIss As Decimal Implements IDocFiscalDTO.AliquotaIss
        Public Property Municipio As String Implements IDocFiscalDTO.Municipio
        Public Property Observacoes() As String Implements IDocFiscalDTO.Observacoes
        Public Property Cont() As String Implements IDocFiscalDTO.Cont
        Public Property TipoPessoa As String Implements IDocFiscalDTO.TipoPessoa
        Public Property NumeroFinal As String Implements IDocFiscalDTO.NumeroFinal
        Public Property NumeroPaginaLivro57 As String Implements IDocFiscalDTO.NumeroPaginaLivro57
        Public Property ObjetoIsencao As String Implements IDocFiscalDTO.ObjetoIsencao
        Public Property UF As String Implements IDocFiscalDTO.UF
        Public Property NumCont() As String Implements IDocFiscalDTO.NumCont
        Public Property Empresa() As String Implements IDocFiscalDTO.Empresa
        ''' <summary>
        ''' The one member bound directly to IDocFiscalGIssOnlineDTO rather than to the base
        ''' interface; it defaults to zero.
        ''' </summary>
        Public Property QtdVinculosObra() As Integer Implements IDocFiscalGIssOnlineDTO.QtdVinculosObra

#End Region

        ''' <summary>
        ''' Sets nothing, so the object is filled property by property after it is created.
        ''' </summary>
        Public Sub New()

        End Sub

    End Class
End Namespace
