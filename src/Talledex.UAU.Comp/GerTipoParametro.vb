' Turns each Enumeradores.OrigemDados value into the matching IEscolhaTipoParametro object and
' builds a list of descriptions for every value. FactoryEscolhaTipoParametro is the single point
' that maps an origin to its class. RetornarOrigemDosDados calls it once per enum value and reads
' each object's Descricao, so the two must stay in step. Dispose holds no resources and only
' records that it ran.
Imports Talledex.UAU.Comp.ConsultasGerais

''' <summary>
''' ComClass exposes this class and its public members to COM clients through a generated class
''' interface.
''' </summary>
<ComClass()>
Public Class GerTipoParametro
    Implements IDisposable

    ''' <summary>
    ''' Builds a fresh object on every call, and no instances are cached. A new origin added to the
    ''' enum needs its own Case here, or it falls through to Nothing.
    ''' </summary>
    Public Function FactoryEscolhaTipoParametro(ByVal tipoParametro As Enumeradores.OrigemDados) As IEscolhaTipoParametro

        Dim result As IEscolhaTipoParametro

        Select Case tipoParametro
            ' Free typing has no selection object, so callers must expect Nothing for this origin.
            Case Enumeradores.OrigemDados.DigitacaoLivre
                result = Nothing
            Case Enumeradores.OrigemDados.EmpresaObra
                result = New EscolhaTipoParametroEmpresaObra()
            Case Enumeradores.OrigemDados.EmpresaNumero
                result = New EscolhaTipoParametroEmpresaNumero()
            Case Enumeradores.OrigemDados.ObraCod
                result = New EscolhaTipoParametroObraCodigo()
            Case Enumeradores.OrigemDados.BancoNum
                result = New EscolhaTipoParametroBancoNumero()
            Case Enumeradores.OrigemDados.ContaBanco
                result = New EscolhaTipoParametroContaBanco()
            Case Enumeradores.OrigemDados.BancoContaBanco
                result = New EscolhaTipoParametroBancoContaBanco()
            Case Enumeradores.OrigemDados.EmpresaBancoContaBanco
                result = New EscolhaTipoParametroEmpresaBancoContaBanco()
            Case Enumeradores.OrigemDados.Cap
                result = New EscolhaTipoParametroCap()
            Case Enumeradores.OrigemDados.DataMMDDAAAA
                result = New EscolhaTipoParametroDataMMDDAAAA()
            Case Enumeradores.OrigemDados.DataMMAAAA
                result = New EscolhaTipoParametroDataMMAAAA()
            Case Enumeradores.OrigemDados.DataMM
                result = New EscolhaTipoParametroDataMM()
            Case Enumeradores.OrigemDados.DataAAAA
                result = New EscolhaTipoParametroDataAAAA()
            Case Enumeradores.OrigemDados.Estado
                result = New EscolhaTipoParametroEstado()
            Case Enumeradores.OrigemDados.ServicoCod
                result = New EscolhaTipoParametroServicoCodigo()
            Case Enumeradores.OrigemDados.InsumoCod
                result = New EscolhaTipoParametroInsumoCodigo()
            Case Enumeradores.OrigemDados.OrcamentoNum
                result = New EscolhaTipoParametroOrcamentoNumero()
            Case Enumeradores.OrigemDados.OrcamentoDescr
                result = New EscolhaTipoParametroOrcamentoDescricao()
            Case Enumeradores.OrigemDados.PessoasCod
                result = New EscolhaTipoParametroPessoasCodigo()
            Case Enumeradores.OrigemDados.PessoasNome
                result = New EscolhaTipoParametroPessoasNome()
            Case Enumeradores.OrigemDados.ProdutoCod
                result = New EscolhaTipoParametroProdutoCodigo()
            Case Enumeradores.OrigemDados.ProdutoNum
                result = New EscolhaTipoParametroProdutoNumero()
            Case Enumeradores.OrigemDados.Questionario
                result = New EscolhaTipoParametroQuestionario()
            Case Enumeradores.OrigemDados.PerguntasDescr
                result = New EscolhaTipoParametroPerguntasDescricao()
            Case Enumeradores.OrigemDados.RespostasDescr
                result = New EscolhaTipoParametroRespostasDescricao()
            Case Enumeradores.OrigemDados.TipoRelacionameno
                result = New EscolhaTipoParametroTipoRelacionamento()
            Case Enumeradores.OrigemDados.UsuarioCod
                result = New EscolhaTipoParametroUsuarioCodigo()
            Case Enumeradores.OrigemDados.VeiculoDivulgacaoCod
                result = New EscolhaTipoParametroVeiculoDivulgacaoCodigo()
            Case Enumeradores.OrigemDados.VendaNum
                result = New EscolhaTipoParametroVendaNumero()
            Case Enumeradores.OrigemDados.QuestionarioCod
                result = New EscolhaTipoParametroQuestionarioCodigo
            Case Enumeradores.OrigemDados.PerguntasCod
                result = New EscolhaTipoParametroPerguntasCodigo
            Case Enumeradores.OrigemDados.ValoresRespostaCod
                result = New EscolhaTipoParametroValoresRespostaCodigo
            Case Enumeradores.OrigemDados.CategoriaInsumo
                result = New EscolhaTipoParametroCategoriasDeInsumos
            Case Enumeradores.OrigemDados.CategoriasDeTipoDeMovimentacao
                result = New EscolhaTipoParametroCategoriasDeTipoDeMovimentacao
            Case Enumeradores.OrigemDados.ProdutoEmpObraCodigo
                result = New EscolhaTipoParametroProdutoEmpObraCodigo
            Case Enumeradores.OrigemDados.FuncionarioNumCapRH
                result = New EscolhaTipoParametroFuncionarioNumCapRH
            Case Enumeradores.OrigemDados.ContratoMaterialServico
                result = New EscolhaTipoParametroContratoMaterialServico()
            ' Unmapped values also give Nothing rather than an exception, so a missing Case only
            ' shows up when the result is used.
            Case Else
                result = Nothing
        End Select

        Return result

    End Function

    ''' <summary>
    ''' Returns an array indexed by the enum's numeric value, so result(n) describes origin n.
    ''' </summary>
    Public Function RetornarOrigemDosDados() As String()
        Dim escolha As IEscolhaTipoParametro
        ' Starts with one slot so index 0 exists even before the loop runs.
        Dim result As String() = New String(0) {}
        Dim item As Integer

        ' GetValues returns the values in ascending numeric order, and each boxed value is
        ' converted to Integer for indexing.
        For Each item In [Enum].GetValues(GetType(Enumeradores.OrigemDados))

            ' Grows the upper bound to the current value while keeping earlier entries. For
            ' example, values 0, 1 and 2 leave an array of length 3. If the values skip a number,
            ' such as 0, 1 and 5, indices 2 to 4 stay Nothing.
            ReDim Preserve result(item)

            ' Value 0 is free typing, which the factory maps to Nothing, so it cannot be asked for
            ' a description.
            If item > 0 Then
                escolha = FactoryEscolhaTipoParametro(CType(item, Enumeradores.OrigemDados))
                ' Descricao is read without a Nothing check, so every positive enum value needs a
                ' Case in the factory before this runs.
                result(item) = escolha.Descricao
            Else
                ' Fixed text for the free-typing origin, which has no object to supply a
                ' Descricao.
                result(0) = "0 - Digitação Livre"
            End If

        Next

        Return result
    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Only marks that disposal has happened, since this class holds nothing to release.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        ' Set on every call, so later calls to Dispose do nothing further.
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado pelo Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        ' Tells the garbage collector that finalization is not needed for this instance after
        ' explicit disposal.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
