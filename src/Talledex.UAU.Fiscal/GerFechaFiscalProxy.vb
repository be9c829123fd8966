' Adapter that implements IGerFechaFiscalProxy by forwarding to GerFechamFiscal and
' GerContratoEspecial, creating a new instance of the target for each call and keeping no state
' between calls. Where the target returns a result object, its Sucesso becomes the Boolean return
' value and its Mensagem is written to the ByRef mensagem argument. GravarContratoSocial converts
' the caller's interface entities into Info records before handing them over, turning each empty
' nullable field into an explicit SetColumnNull on the matching column.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.ContratoSocial.Proxy

Friend Class GerFechaFiscalProxy
    Implements IGerFechaFiscalProxy

    Public Function FechouCaixaContabil(data As Date?, tipo As Byte, codigoEmpresa As Integer?, dataAnterior As Date?, tipoFechamento As Byte, ByRef mensagem As String) As Boolean Implements IGerFechaFiscalProxy.FechouCaixaContabil
        ' Unwraps data, codigoEmpresa and dataAnterior with .Value, so each must have a value; a
        ' Nothing in any of them throws InvalidOperationException before GerFechamFiscal is
        ' called.
        Dim result = New GerFechamFiscal().FechouCaixaContabil(data.Value, tipo, codigoEmpresa.Value, dataAnterior.Value, tipoFechamento)
        ' The message is copied whether or not the check succeeded, so the caller gets the
        ' explanation in both cases.
        mensagem = result.Mensagem
        Return result.Sucesso
    End Function

    ''' <summary>
    ''' The ByRef arguments are passed straight on, and the Object from GerContratoEspecial is
    ''' returned unchanged with no cast.
    ''' </summary>
    Public Function ConsultarContratoSocial(ByRef empresa As String, ByRef numHistorico As Integer, ByRef mostraAlteracao As Boolean, ByRef mostraHistorico As Boolean, ByRef mostrarContratoEmpresasSocias As Boolean, ByRef usuarioLogado As String) As Object Implements IGerFechaFiscalProxy.ConsultarContratoSocial
        Dim Contrato As New GerContratoEspecial
        Return Contrato.ConsultarContratoSocial(empresa, numHistorico, mostraAlteracao, mostraHistorico, mostrarContratoEmpresasSocias, usuarioLogado)
    End Function

    Public Sub ExcluirContratoSocial(empresa As Integer, ByRef numHist As Integer, numAlteracaoContratual As Integer?) Implements IGerFechaFiscalProxy.ExcluirContratoSocial
        Dim Contrato As New GerContratoEspecial
        Contrato.ExcluirContratoSocial(empresa, numHist, numAlteracaoContratual)
    End Sub

    ''' <summary>
    ''' Same unpacking as FechouCaixaContabil: Sucesso is returned and Mensagem goes to the ByRef
    ''' argument.
    ''' </summary>
    Public Function ValidarSePodeExcluirContratoSocial(empresa As Integer, ByRef numHist As Integer, ByRef numAlteracaoContratual As Integer?, ByRef mensagem As String) As Boolean Implements IGerFechaFiscalProxy.ValidarSePodeExcluirContratoSocial
        Dim Contrato As New GerContratoEspecial
        Dim result = Contrato.ValidarSePodeExcluirContratoSocial(empresa, numHist, numAlteracaoContratual)
        mensagem = result.Mensagem
        Return result.Sucesso
    End Function

    ''' <summary>
    ''' Unlike FechouCaixaContabil, the nullable arguments are passed on still nullable, so Nothing
    ''' values reach the validator rather than failing here.
    ''' </summary>
    Public Function ValidarPreenchimentoContratoSocial(ByRef empresa As Integer?, ByRef numhistorico As Integer?, ByRef valortotalcotas As Decimal?, ByRef descricao As String, ByRef qtdesocios As Integer?, ByRef dblPorc As Decimal, ByRef dblValor As Decimal, ByRef dblPorcVot As Decimal, DataRegistro As Date?, NumAlteracaoContratual As Integer?, geraAlteracaoContratual As Boolean, ByRef mensagem As String) As Boolean Implements IGerFechaFiscalProxy.ValidarPreenchimentoContratoSocial
        Dim Contrato As New GerContratoEspecial
        Dim result = Contrato.ValidarPreenchimentoContratoSocial(empresa, numhistorico, valortotalcotas, descricao, qtdesocios, dblPorc, dblValor, dblPorcVot, DataRegistro, NumAlteracaoContratual, geraAlteracaoContratual)
        mensagem = result.Mensagem
        Return result.Sucesso
    End Function

    ''' <summary>
    ''' Thin pass-through; the nullable empresa and numAlteracaoContratual go on as they are.
    ''' </summary>
    Public Function RetornaDataRegistroContratoSocial(empresa As Integer?, numAlteracaoContratual As Integer?) As DateTime Implements IGerFechaFiscalProxy.RetornaDataRegistroContratoSocial
        Dim Contrato As New GerContratoEspecial
        Return Contrato.RetornaDataRegistroContratoSocial(empresa, numAlteracaoContratual)
    End Function

    ''' <summary>
    ''' Builds the partner lists first and the contract header last, then makes a single call that
    ''' passes all three along with the two flags. Both lists must be non-Nothing, because
    ''' Enumerable.Select throws ArgumentNullException on a null source. An empty list produces an
    ''' empty Info list.
    ''' </summary>
    Public Sub GravarContratoSocial(ByRef novoregistro As Boolean, ByRef gerarnovocontrato As Boolean, contratoSocial As Dal.Interfaces.Entity.C.IContratoSocial, ByRef listaSociosPessoa As List(Of Dal.Interfaces.Entity.C.IContratoSocialSocio), listaSociosEmpresa As List(Of Dal.Interfaces.Entity.C.IContratoSocialSocioEmpresa)) Implements IGerFechaFiscalProxy.GravarContratoSocial
        Dim ContratoEspecial As New GerContratoEspecial

        ' Projects each IContratoSocialSocio into a new ContratoSocialSocioInfo. The plain fields
        ' are copied directly, and each nullable field is either assigned its .Value or marked
        ' null.
        Dim listaSocPessoa = listaSociosPessoa.Select(Function(socio)
                                                           Dim socioInfo As New ContratoSocialSocioInfo
                                                           socioInfo.CodPes_css = socio.CodPes_css
                                                           socioInfo.PorcCota_css = socio.PorcCota_css
                                                           socioInfo.ValCota_css = socio.ValCota_css
                                                           socioInfo.Empresa_css = socio.Empresa_css
                                                           ' IsNothing is true for a nullable with no value.
                                                           ' For example, an empty PorcCotaVotante_css leads to
                                                           ' SetColumnNull on that column, while 12.5 is
                                                           ' assigned as 12.5. The same pattern covers
                                                           ' CodPesRepLegal_css, Produto_css and Contrato_css
                                                           ' below.
                                                           If IsNothing(socio.PorcCotaVotante_css) Then
                                                               ' The column name comes from ColumnNames(), so the
                                                               ' null flag targets the same column the setter would
                                                               ' write.
                                                               socioInfo.SetColumnNull(socioInfo.ColumnNames().PorcCotaVotante_css)
                                                           Else
                                                               socioInfo.PorcCotaVotante_css = socio.PorcCotaVotante_css.Value
                                                           End If
                                                           If IsNothing(socio.CodPesRepLegal_css) Then
                                                               socioInfo.SetColumnNull(socioInfo.ColumnNames().CodPesRepLegal_css)
                                                           Else
                                                               socioInfo.CodPesRepLegal_css = socio.CodPesRepLegal_css.Value
                                                           End If
                                                           socioInfo.QualificacaoPesSped_css = socio.QualificacaoPesSped_css
                                                           socioInfo.ObraInsumo_css = socio.ObraInsumo_css
                                                           socioInfo.ItemProcesso_css = socio.ItemProcesso_css
                                                           socioInfo.InsumoPlanejado_css = socio.InsumoPlanejado_css
                                                           If IsNothing(socio.Produto_css) Then
                                                               socioInfo.SetColumnNull(socioInfo.ColumnNames().Produto_css)
                                                           Else
                                                               socioInfo.Produto_css = socio.Produto_css.Value
                                                           End If
                                                           If IsNothing(socio.Contrato_css) Then
                                                               socioInfo.SetColumnNull(socioInfo.ColumnNames().Contrato_css)
                                                           Else
                                                               socioInfo.Contrato_css = socio.Contrato_css.Value
                                                           End If
                                                           socioInfo.Item_css = socio.Item_css
                                                           socioInfo.Comp_css = socio.Comp_css
                                                           Return socioInfo
                                                       End Function).ToList()

        ' The same projection for corporate partners, giving ContratoSocialSocioEmpresaInfo
        ' records. Here the nullable fields are CodPesRepLegal_csse, Contrato_csse,
        ' PorcCotaVotante_csse, Produto_csse and TipoRelacionamentoSocietario_csse.
        Dim listaSocioEmpresa = listaSociosEmpresa.Select(Function(SociosEmpresa)
                                                               Dim socioEmpresaInfo As New ContratoSocialSocioEmpresaInfo
                                                               socioEmpresaInfo.Cap_csse = SociosEmpresa.Cap_csse
                                                               If IsNothing(SociosEmpresa.CodPesRepLegal_csse) Then
                                                                   socioEmpresaInfo.SetColumnNull(socioEmpresaInfo.ColumnNames().CodPesRepLegal_csse)
                                                               Else
                                                                   socioEmpresaInfo.CodPesRepLegal_csse = SociosEmpresa.CodPesRepLegal_csse.Value
                                                               End If
                                                               socioEmpresaInfo.Comp_csse = SociosEmpresa.Comp_csse
                                                               If IsNothing(SociosEmpresa.Contrato_csse) Then
                                                                   socioEmpresaInfo.SetColumnNull(socioEmpresaInfo.ColumnNames().Contrato_csse)
                                                               Else
                                                                   socioEmpresaInfo.Contrato_csse = SociosEmpresa.Contrato_csse.Value
                                                               End If
                                                               socioEmpresaInfo.EmpresaSocia_csse = SociosEmpresa.EmpresaSocia_csse
                                                               socioEmpresaInfo.Empresa_csse = SociosEmpresa.Empresa_csse
                                                               socioEmpresaInfo.InsumoPlanejado_csse = SociosEmpresa.InsumoPlanejado_csse
                                                               socioEmpresaInfo.ItemProcesso_csse = SociosEmpresa.ItemProcesso_csse
                                                               socioEmpresaInfo.Item_csse = SociosEmpresa.Item_csse
                                                               socioEmpresaInfo.ObraInsumo_csse = SociosEmpresa.ObraInsumo_csse
                                                               socioEmpresaInfo.Obra_csse = SociosEmpresa.Obra_csse
                                                               If IsNothing(SociosEmpresa.PorcCotaVotante_csse) Then
                                                                   socioEmpresaInfo.SetColumnNull(socioEmpresaInfo.ColumnNames().PorcCotaVotante_csse)
                                                               Else
                                                                   socioEmpresaInfo.PorcCotaVotante_csse = SociosEmpresa.PorcCotaVotante_csse.Value
                                                               End If
                                                               socioEmpresaInfo.PorcCota_csse = SociosEmpresa.PorcCota_csse
                                                               If IsNothing(SociosEmpresa.Produto_csse) Then
                                                                   socioEmpresaInfo.SetColumnNull(socioEmpresaInfo.ColumnNames().Produto_csse)
                                                               Else
                                                                   socioEmpresaInfo.Produto_csse = SociosEmpresa.Produto_csse.Value
                                                               End If
                                                               socioEmpresaInfo.QualificacaoPesSped_csse = SociosEmpresa.QualificacaoPesSped_csse
                                                               ' Also nullable; when it is empty the column is
                                                               ' marked null through SetColumnNull instead of being
                                                               ' assigned.
                                                               If IsNothing(SociosEmpresa.TipoRelacionamentoSocietario_csse) Then
                                                                   socioEmpresaInfo.SetColumnNull(socioEmpresaInfo.ColumnNames().TipoRelacionamentoSocietario_csse)
                                                               Else
                                                                   socioEmpresaInfo.TipoRelacionamentoSocietario_csse = SociosEmpresa.TipoRelacionamentoSocietario_csse.Value
                                                               End If
                                                               socioEmpresaInfo.ValCota_csse = SociosEmpresa.ValCota_csse
                                                               socioEmpresaInfo.VinculoSocietario_csse = SociosEmpresa.VinculoSocietario_csse
                                                               Return socioEmpresaInfo
                                                           End Function).ToList()

        ' Contract header record. Anexos_cs and DataRegistro_cs are the only fields that get null
        ' handling; all the others are copied directly.
        Dim info As New ContratoSocialInfo
        info.AlteracaoContratual_cs = contratoSocial.AlteracaoContratual_cs
        ' Anexos_cs is assigned as it is when present, while DataRegistro_cs just below is
        ' unwrapped with .Value.
        If IsNothing(contratoSocial.Anexos_cs) Then
            info.SetColumnNull(info.ColumnNames().Anexos_cs)
        Else
            info.Anexos_cs = contratoSocial.Anexos_cs
        End If
        info.DataCad_cs = contratoSocial.DataCad_cs
        If IsNothing(contratoSocial.DataRegistro_cs) Then
            info.SetColumnNull(info.ColumnNames().DataRegistro_cs)
        Else
            info.DataRegistro_cs = contratoSocial.DataRegistro_cs.Value
        End If
        info.Descricao_cs = contratoSocial.Descricao_cs
        info.Empresa_cs = contratoSocial.Empresa_cs
        info.UsrCad_cs = contratoSocial.UsrCad_cs
        info.ValTotalContrato_cs = contratoSocial.ValTotalContrato_cs
        ' novoregistro and gerarnovocontrato are handed on as received, and the converted records
        ' replace the interface lists in the call.
        ContratoEspecial.GravarContratoSocial(novoregistro, gerarnovocontrato, info, listaSocPessoa, listaSocioEmpresa)
    End Sub

    ''' <summary>
    ''' ehContratoEspecial defaults to False when omitted, and the result from GerContratoEspecial
    ''' is returned as an untyped Object.
    ''' </summary>
    Public Function CarregaEmpresas(ByRef usuarioLogado As String, Optional ehContratoEspecial As Boolean = False) As Object Implements IGerFechaFiscalProxy.CarregaEmpresas
        Dim contratoEspecial As New GerContratoEspecial()
        Return contratoEspecial.CarregaEmpresas(usuarioLogado, ehContratoEspecial)
    End Function

End Class
