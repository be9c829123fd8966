' Supplies the coded value sets used on a workplace accident communication (CAT) record: accident
' type, CAT type, who started the CAT, side of the injured body part and type of accident place.
' Each value is an EnumeradorBase built inside a read-only property, so its code and text live in
' one place. The description functions map a numeric code back to text by comparing it with those
' properties' Codigo values. The SQL CASE builders call the description functions, so the text a
' query produces matches the text produced in code. ConsultarCATPorEmpObraNumCapRH builds and
' loads a CAT repository query joined to people, companies, works, eSocial tables, doctor and
' address tables, and returns the loaded repository to the caller.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.EmprestimoFolha.UtilsEmprestimoFolha
Imports Talledex.UAU.Injector

<ComClass()>
Partial Public Class GerCat : Implements IDisposable
    ''' <summary>
    ''' Built once per instance from DateTime.MinValue using the current thread culture's short date
    ''' pattern, so its text depends on the culture active when the object is created.
    ''' </summary>
    Private _dataNaoInformada As String = DateTime.MinValue.ToShortDateString
    ''' <summary>
    ''' Fixed text literal in day/month/year order; unlike the field above, it does not change with
    ''' the culture.
    ''' </summary>
    Private _dataNaoAfastamentoInformada As String = "30/12/1899"
    ''' <summary>
    ''' Public, settable list that starts empty for each new instance; any caller can replace or
    ''' change it.
    ''' </summary>
    Public Property iListaData As New List(Of Date)
    Private disposedValue As Boolean = False

#Region "00 - CONSTANTES DE LIMITES DOS CAMPOS"
    ''' <summary>
    ''' A new Date is built on every read from fixed year, month and day arguments, so callers
    ''' compare against the same constant without being able to change it.
    ''' </summary>
    Public ReadOnly Property DataInicialValidacaoHorasTrabalhadasAntesAcidente() As Date
        Get
            Return New Date(2022, 07, 20)
        End Get
    End Property

    ''' <summary>
    ''' Constant Short returned on every read; comparing against this property keeps the value in
    ''' one place instead of repeating the literal.
    ''' </summary>
    Public ReadOnly Property IndicadorHoraObrigatoriaNaoInformada() As Short
        Get
            Return -1
        End Get
    End Property
#End Region

#Region "Chaves de anexos Ecivitas"
    ''' <summary>
    ''' The key is the literal prefix followed by the number with no padding, so 15 gives "CAT 15"
    ''' and -3 gives "CAT -3".
    ''' </summary>
    Public Function RetornarChaveAnexoCAT(numeroCAT As Integer) As String
        Return $"CAT {numeroCAT}"
    End Function
#End Region

#Region "01 - ACIDENTE"

#Region "01.1 - TIPO DE ACIDENTE"

    ''' <summary>
    ''' Accident type codes 1, 2 and 3; each property read constructs a fresh EnumeradorBase with
    ''' its code and description.
    ''' </summary>
    Public ReadOnly Property TipoAcidenteTipico As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Típico")
        End Get
    End Property
    Public ReadOnly Property TipoAcidenteDoenca As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Doença")
        End Get
    End Property
    Public ReadOnly Property TipoAcidenteTrajeto As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Trajeto")
        End Get
    End Property

    ''' <summary>
    ''' Retorna a descrição do tipo de acidente
    ''' </summary>
    ''' <param name="codigo">Código da tabela 27 e17 do eSocial</param>
    ''' <param name="retornarConcatenadoComCodigo">Flag que concatena o código com a descrição, se informado TRUE (Padrão)</param>
    ''' <returns>Descrições para os tipos de acidente:
    '''    1 - Típico<br/>
    '''    2 - Doença<br/>
    '''    3 - Trajeto<br/></returns>
    Public Function DescricaoTipoAcidente(codigo As Integer, Optional retornarConcatenadoComCodigo As Boolean = True) As String
        Dim descTipoAcidente As String = ""
        ' Each Case reads a property, which builds a new EnumeradorBase, then compares the code
        ' with its Codigo; the first match wins.
        Select Case codigo
            Case TipoAcidenteTipico.Codigo
                descTipoAcidente = TipoAcidenteTipico.Descricao
            Case TipoAcidenteDoenca.Codigo
                descTipoAcidente = TipoAcidenteDoenca.Descricao
            Case TipoAcidenteTrajeto.Codigo
                descTipoAcidente = TipoAcidenteTrajeto.Descricao
            Case Else
                ' An unknown code returns an empty string with no code prefix, whatever the flag,
                ' so callers can test for String.Empty.
                Return String.Empty
        End Select
        ' Worked example: codigo 2 with the default flag gives "2-Doença", with False gives
        ' "Doença", and codigo 7 already returned "" above.
        Return If(retornarConcatenadoComCodigo, $"{codigo}-{descTipoAcidente}", descTipoAcidente)
    End Function

    ''' <summary>
    ''' Builds a nested CASE over TipoAcidente_cat whose branch texts come from
    ''' DescricaoTipoAcidente with the default flag, for example '1-Típico'. descricaoPadrao becomes
    ''' the final ELSE: Nothing is treated as empty and each single quote is doubled, so D'Ávila
    ''' becomes 'D''Ávila'. A non-empty alias is appended verbatim as "AS alias" plus a line break;
    ''' an empty or Nothing alias leaves the expression unnamed.
    ''' </summary>
    Public Function MontaSqlCaseDescricaoTipoAcidente(aliasColuna As String, Optional descricaoPadrao As String = "") As String
        Return String.Format("" +
         "       CASE WHEN TipoAcidente_cat = {0} THEN '{1}'
            ELSE CASE WHEN TipoAcidente_cat = {2} THEN '{3}'
                 ELSE CASE WHEN TipoAcidente_cat = {4} THEN '{5}'
                      ELSE '{6}'
                 END
            END
       END  
",
         TipoAcidenteTipico.Codigo, DescricaoTipoAcidente(TipoAcidenteTipico.Codigo), TipoAcidenteDoenca.Codigo, DescricaoTipoAcidente(TipoAcidenteDoenca.Codigo), TipoAcidenteTrajeto.Codigo, DescricaoTipoAcidente(TipoAcidenteTrajeto.Codigo), If(descricaoPadrao, "").Replace("'", "''"), aliasColuna) +
         If(String.IsNullOrEmpty(aliasColuna), String.Empty, "       AS " & aliasColuna & vbCrLf)
    End Function
#End Region

#Region "01.2 - Tipos de CAT"
    ''' <summary>
    ''' CAT type codes 1 to 3, used by DescricaoTipoCAT and by the SQL CASE builder over Tipo_cat.
    ''' </summary>
    Public ReadOnly Property TipoCatInicial As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Inicial")
        End Get
    End Property
    Public ReadOnly Property TipoCatReabertura As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Reabertura")
        End Get
    End Property
    Public ReadOnly Property TipoCatComunicacaoObito As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Comunicação de óbito")
        End Get
    End Property
    ''' <summary>
    ''' Same construction as the accident type builder, but it tests Tipo_cat. Rows whose Tipo_cat
    ''' is NULL or outside 1 to 3 reach the ELSE branch and get the escaped descricaoPadrao, so with
    ''' the default they get an empty string literal.
    ''' </summary>
    Public Function MontaSqlCaseDescricaoTipoCAT(aliasColuna As String, Optional descricaoPadrao As String = "") As String
        Return String.Format("" +
         "       CASE WHEN Tipo_cat = {0} THEN '{1}'
            ELSE CASE WHEN Tipo_cat = {2} THEN '{3}'
                 ELSE CASE WHEN Tipo_cat = {4} THEN '{5}'
                      ELSE '{6}'
                 END
            END
       END  
",
         TipoCatInicial.Codigo, DescricaoTipoCAT(TipoCatInicial.Codigo), TipoCatReabertura.Codigo, DescricaoTipoCAT(TipoCatReabertura.Codigo), TipoCatComunicacaoObito.Codigo, DescricaoTipoCAT(TipoCatComunicacaoObito.Codigo), If(descricaoPadrao, "").Replace("'", "''"), aliasColuna) +
         If(String.IsNullOrEmpty(aliasColuna), String.Empty, "       AS " & aliasColuna & vbCrLf)
    End Function
    ''' <summary>
    ''' Worked example: 3 with the default flag gives "3-Comunicação de óbito"; 0 or any code
    ''' outside 1 to 3 gives an empty string.
    ''' </summary>
    Public Function DescricaoTipoCAT(codigo As Integer, Optional retornarConcatenadoComCodigo As Boolean = True) As String
        Dim descTipoCat As String = ""
        Select Case codigo
            Case TipoCatInicial.Codigo
                descTipoCat = TipoCatInicial.Descricao
            Case TipoCatReabertura.Codigo
                descTipoCat = TipoCatReabertura.Descricao
            Case TipoCatComunicacaoObito.Codigo
                descTipoCat = TipoCatComunicacaoObito.Descricao
            Case Else
                Return String.Empty
        End Select
        Return If(retornarConcatenadoComCodigo, $"{codigo}-{descTipoCat}", descTipoCat)
    End Function
#End Region
#End Region

#Region "02 - CAT"
    ''' <summary>
    ''' Codes for who started the CAT; no description function in this class uses them, so callers
    ''' read Codigo and Descricao directly.
    ''' </summary>
    Public ReadOnly Property IniciativaCATEmpregador As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Empregador")
        End Get
    End Property
    Public ReadOnly Property IniciativaCATOrdemJudicial As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Ordem judicial")
        End Get
    End Property
    Public ReadOnly Property IniciativaCATDetermincaoOrgaoFiscalizador As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Determinação de orgão fiscalizador")
        End Get
    End Property
#End Region

#Region "04 - LOCAL"

#Region "04.1 - LATERALIDADE DA PARTE DO CORPO AFETADA PELA LESÃO"
    ''' <summary>
    ''' Code 0 is a valid choice ("Não aplicável") here, so zero cannot be used to mean that the
    ''' field was left unset.
    ''' </summary>
    Public ReadOnly Property LateralidadeNaoAplicavel As EnumeradorBase
        Get
            Return New EnumeradorBase(0, "Não aplicável")
        End Get
    End Property
    Public ReadOnly Property LateralidadeEsquerda As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Esquerda")
        End Get
    End Property
    Public ReadOnly Property LateralidadeDireita As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Direita")
        End Get
    End Property
    Public ReadOnly Property LateralidadeAmbas As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Ambas")
        End Get
    End Property

#End Region

#Region "04.2 - TIPO DE LOCAL DO ACIDENTE"
    ''' <summary>
    ''' Code 0 means no place was selected; DescricaoTipoLocalAcidente has no Case for it, so 0
    ''' returns an empty string.
    ''' </summary>
    Public ReadOnly Property TipoLocalNaoSelecionado As EnumeradorBase
        Get
            Return New EnumeradorBase(0, "Nenhum local selecionado")
        End Get
    End Property
    Public ReadOnly Property TipoLocalEstabelecimentoEmpBrasil As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Estabelecimento do empregador no Brasil")
        End Get
    End Property
    Public ReadOnly Property TipoLocalEstabelecimentoEmpExterior As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Estabelecimento do empregador no exterior")
        End Get
    End Property
    Public ReadOnly Property TipoLocalEstabelecimentoTerceiros As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Estabelecimento de terceiros onde o empregador presta serviços")
        End Get
    End Property
    Public ReadOnly Property TipoLocalViaPublica As EnumeradorBase
        Get
            Return New EnumeradorBase(4, "Via pública")
        End Get
    End Property
    Public ReadOnly Property TipoLocalAreaRural As EnumeradorBase
        Get
            Return New EnumeradorBase(5, "Área rural")
        End Get
    End Property
    Public ReadOnly Property TipoLocalEmbarcacao As EnumeradorBase
        Get
            Return New EnumeradorBase(6, "Embarcação")
        End Get
    End Property
    ''' <summary>
    ''' The last place code is 9, so 7 and 8 are not defined and fall to Case Else in the
    ''' description function.
    ''' </summary>
    Public ReadOnly Property TipoLocalOutros As EnumeradorBase
        Get
            Return New EnumeradorBase(9, "Outros")
        End Get
    End Property

    ''' <summary>
    ''' True only for codes 1 and 3. For example, 3 returns True, while 2 and 0 return False. Or
    ''' does not short-circuit, so both properties are built on every call.
    ''' </summary>
    Public Function RegraTipoLocalEstabelecimentoBrasilOuTerceiros(codigo As Integer) As Boolean
        Return (TipoLocalEstabelecimentoEmpBrasil.Codigo = codigo Or
            TipoLocalEstabelecimentoTerceiros.Codigo = codigo)
    End Function
    ''' <summary>
    ''' Retorna a descrição do tipo de local
    ''' </summary>
    ''' <param name="codigo">Código da tabela 24 do eSocial</param>
    ''' <param name="retornarConcatenadoComCodigo">Flag que concatena o código com a descrição, se informado TRUE (Padrão)</param>
    ''' <returns>Descrições para os tipos de local:
    '''    1 - Estabelecimento do empregador no Brasil<br/>
    '''    2 - Estabelecimento do empregador no exterior<br/>
    '''    3 - Estabelecimento de terceiros onde o empregador presta serviços<br/>
    '''    4 - Via pública<br/>
    '''    5 - Área rural<br/>
    '''    6 - Embarcação<br/>
    '''    9 - Outros<br/></returns>
    Public Function DescricaoTipoLocalAcidente(codigo As Integer, Optional retornarConcatenadoComCodigo As Boolean = True) As String
        Dim descTipoLocal As String = ""
        ' Compares the code with each place property's Codigo in turn; code 0 and any undefined
        ' code leave the Select through Case Else.
        Select Case codigo
            Case TipoLocalEstabelecimentoEmpBrasil.Codigo
                descTipoLocal = TipoLocalEstabelecimentoEmpBrasil.Descricao
            Case TipoLocalEstabelecimentoEmpExterior.Codigo
                descTipoLocal = TipoLocalEstabelecimentoEmpExterior.Descricao
            Case TipoLocalEstabelecimentoTerceiros.Codigo
                descTipoLocal = TipoLocalEstabelecimentoTerceiros.Descricao
            Case TipoLocalViaPublica.Codigo
                descTipoLocal = TipoLocalViaPublica.Descricao
            Case TipoLocalAreaRural.Codigo
                descTipoLocal = TipoLocalAreaRural.Descricao
            Case TipoLocalEmbarcacao.Codigo
                descTipoLocal = TipoLocalEmbarcacao.Descricao
            Case TipoLocalOutros.Codigo
                descTipoLocal = TipoLocalOutros.Descricao
            Case Else
                Return String.Empty
        End Select

        ' Worked example: 4 with the default flag gives "4-Via pública", and with False gives "Via
        ' pública".
        Return If(retornarConcatenadoComCodigo, $"{codigo}-{descTipoLocal}", descTipoLocal)
    End Function
#End Region
#End Region

#Region "Metodos que buscam informações de CAT"

    ''' <summary>
    ''' Retorna uma CAT de acordo com parametros informados.
    ''' </summary>
    ''' <param name="empObra">Empresa e obra, deve ser informado separado por virtula. Ou seja 1,1.</param>
    ''' <param name="numCapRH">Numero do capraRH</param>
    ''' <returns>Instancia da classe repositorioCat</returns>
    ''' <remarks></remarks>
    Public Function ConsultarCATPorEmpObraNumCapRH(empObra As String, numCapRH As String) As Talledex.UAU.Repositorio.CAT
        ' A new repository is filled with result columns, joins and filters, then loaded once at
        ' the end; the caller receives it already loaded. Raw result expressions refer to the join
        ' aliases declared further down by name, so renaming an alias means changing both places.
        Dim repCAT As New Talledex.UAU.Repositorio.CAT
        Try
            With repCAT
                .Query.AddResultColumn(.Columns.AnexosCAT)
                .Query.AddResultColumn(.Joins("CapacitacaoRH").Columns.EmpresaCapRH)
                .Query.AddResultColumn(.Joins("CapacitacaoRH").Columns.ObraCapRH)
                .Query.AddResultColumn(.Joins("CapacitacaoRH").Columns.CodPesCapRH)
                .Query.AddResultColumn(.Joins("Pessoas").Columns.NomePes)
                .Query.AddResultColumn(.Columns.NumCapRHCAT)
                .Query.AddResultColumn(.Columns.NumCorpoCat)
                .Query.AddResultColumn(.Columns.DataAcidenteCat)
                .Query.AddResultColumn(.Columns.DataReferenciaCAT)
                .Query.AddResultColumn(.Columns.HoraAcidenteCat)
                .Query.AddResultColumn(.Columns.HoraTrabAntes_cat)
                .Query.AddResultColumn(.Columns.TipoAcidenteCat)
                .Query.AddResultColumn(.Columns.TipoCATCat)
                .Query.AddResultColumn(.Columns.NumCatOrigem_cat)
                .Query.AddResultColumn(.Columns.CodGerAcidCat)
                ' The TabelasESocial15 alias is the copy of TabelasESocial joined on the
                ' accident's generating code and its table type.
                .Query.AddResultExpression("[TabelasESocial15].[Codigo_tes] AS codGeradora_tes")
                .Query.AddResultExpression("[TabelasESocial15].[Descricao_tes] AS descGeradora_tes")
                .Query.AddResultColumn(.Columns.TipoGerAcidCat)
                .Query.AddResultColumn(.Columns.IndObitoCat)
                .Query.AddResultColumn(.Columns.IndComunicPoliciaCat)
                .Query.AddResultColumn(.Columns.IndInternacaoCat)
                .Query.AddResultColumn(.Columns.IndAfastamentoCat)
                .Query.AddResultColumn(.Columns.DataAtendAtestadoCat)
                .Query.AddResultColumn(.Columns.HoraAtendAtestadoCat)
                .Query.AddResultColumn(.Columns.DurTratamentoCat)
                .Query.AddResultColumn(.Columns.CodLesaoCat)
                ' Code and description are joined with +. Under SQL Server's default null
                ' handling, DescLesao is NULL when the left join to TabelasESocial10 finds no row.
                .Query.AddResultExpression("[TabelasESocial10].[Codigo_tes] + ' - ' + [TabelasESocial10].[Descricao_tes]", "DescLesao")
                .Query.AddResultColumn(.Columns.TipoLesaoCat)
                .Query.AddResultColumn(.Columns.TipoLocalAcidCat)
                ' When the CAT has no work (obra) for the accident place, the company name from
                ' the EmpresaAcidente alias is shown; otherwise the work description from
                ' ObraAcidente is used.
                .Query.AddResultExpression("CASE WHEN ObraLocAcid_Cat IS NULL THEN EmpresaAcidente.Desc_emp ELSE ObraAcidente.descr_obr END AS DescLocalAcidente_emp")
                .Query.AddResultColumn(.Columns.DescLocalAcidCat)
                .Query.AddResultColumn(.Columns.NumLogrLocalAcidCat)
                .Query.AddResultColumn(.Joins("Logradouro").Columns.DescLogr)
                .Query.AddResultColumn(.Joins("Logradouro").Columns.CEPLogr)
                .Query.AddResultColumn(.Columns.NumeroEnderecoCat)
                .Query.AddResultColumn(.Columns.NumBrrLocalAcid_cat)
                .Query.AddResultColumn(.Joins("Bairro").Columns.DescBrr)
                .Query.AddResultColumn(.Joins("Cidades").Columns.DescUFCid)
                .Query.AddResultColumn(.Joins("Bairro").Columns.NumCidBrr)
                .Query.AddResultColumn(.Joins("Cidades").Columns.DescCid)
                .Query.AddResultColumn(.Columns.UFMedicoCat)
                .Query.AddResultColumn(.Columns.CRMMedicoCat)
                .Query.AddResultColumn(.Joins("CadastroMedico").Columns.NomeCMed)
                .Query.AddResultColumn(.Columns.CodCIDCat)
                .Query.AddResultColumn(.Columns.DiagProvavelCat)
                .Query.AddResultColumn(.Columns.ObservacaoCat)
                .Query.AddResultColumn(.Columns.DataAltCAT)
                .Query.AddResultColumn(.Columns.UsuarioAltCAT)
                ' These Empresas and Obras aliases come from the training record's company and
                ' work, not from the accident place, which uses separate aliases.
                .Query.AddResultExpression("[Empresas].[Desc_emp]")
                .Query.AddResultExpression("[Obras].[Descr_obr]")
                .Query.AddResultColumn(.Joins("TabCodigoESocial").Columns.CodESocial_tces)
                .Query.AddResultColumn(.Joins("TabCodigoESocial").Columns.Tipo_tces)
                .Query.AddResultColumn(.Joins("TabCodigoESocial").Columns.DescTabelaESocial_tces)
                .Query.AddResultExpression("[TabCodigoESocial].[CodESocial_tces] + ' - ' + [TabCodigoESocial].[Descricao_tces]", "DescTipoLocalAdicente_tces")
                .Query.AddResultColumn(.Columns.CodAgenteCausador_Cat)
                .Query.AddResultExpression("[TabelasESocial05].[Descricao_tes] AS descAgente_tes")
                .Query.AddResultColumn(.Columns.CodParteAtingida_Cat)
                .Query.AddResultExpression("[TabelasESocial4].[Codigo_tes] AS codParteAtingida_tes")
                .Query.AddResultExpression("[TabelasESocial4].[Descricao_tes] AS descParteAtingida_tes")

                ' The training record is linked by pairing the CAT's NumCapRH_cat with Num_CapRH.
                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("CapacitacaoRH").NumCapRH_cat.JoinColumn = "Num_CapRH"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftOuterJoin)
                ' The person is reached through the training record's person code, not through a
                ' column on the CAT itself.
                .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRH"), Talledex.UAU.Repositorio._CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                .Joins.Add("Empresas", "Empresas", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("Empresas").AddJoinCondition(.Joins("CapacitacaoRH"), Talledex.UAU.Repositorio._CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", "Obras", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("Obras").AddJoinCondition(.Joins("CapacitacaoRH"), Talledex.UAU.Repositorio._CapacitacaoRH.Parameters.Obra_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"
                ' The work is matched on both its code and its company, so the same work code
                ' under another company does not match.
                .Joins("Obras").AddJoinCondition(.Joins("CapacitacaoRH"), Talledex.UAU.Repositorio._CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"

                ' The same eSocial table is joined several times under different aliases. Each
                ' copy is matched on a code and a table type pair, so a code is looked up only
                ' within its own eSocial table.
                .Joins.Add("TabelasESocial", "TabelasESocial15", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("TabelasESocial15").CodGerAcid_cat.JoinColumn = "Codigo_tes"
                .Joins("TabelasESocial15").TipoGerAcid_cat.JoinColumn = "TipoTabela_tes"

                .Joins.Add("TabelasESocial", "TabelasESocial10", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("TabelasESocial10").CodLesao_cat.JoinColumn = "Codigo_tes"
                .Joins("TabelasESocial10").TipoLesao_cat.JoinColumn = "TipoTabela_tes"

                .Joins.Add("TabCodigoESocial", "TabCodigoESocial", JoinParameter.enumJoinType.LeftOuterJoin, False)
                ' This join matches only on the code; the restriction to the accident place table
                ' type is added as a filter further down.
                .Joins("TabCodigoESocial").TipoLocalAcid_cat.JoinColumn = "CodESocial_tces"

                .Joins.Add("CadastroMedico", JoinParameter.enumJoinType.LeftOuterJoin)
                ' The doctor is identified by the CRM and UF pair together.
                .Joins("CadastroMedico").CRMMedico_cat.JoinColumn = "CRM_cMed"
                .Joins("CadastroMedico").UFMedico_cat.JoinColumn = "UF_cMed"

                .Joins.Add("Logradouro", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Logradouro").NumLogrLocalAcid_cat.JoinColumn = "Num_logr"

                .Joins.Add("Bairro", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Bairro").NumBrrLocalAcid_cat.JoinColumn = "Num_brr"

                .Joins.Add("Cidades", JoinParameter.enumJoinType.LeftOuterJoin)
                ' The city is reached through the neighbourhood's city number, so city columns are
                ' filled only when the neighbourhood join finds a row.
                .Joins("Cidades").AddJoinCondition(.Joins("Bairro"), Talledex.UAU.Repositorio._Bairro.Parameters.NumCid_brr, WhereParameter.Operand.Equal).JoinColumn = "Num_cid"

                ' This is an inner join, so a CAT with no matching injured body part entry is left
                ' out of the result entirely.
                .Joins.Add("TabelasESocial", "TabelasESocial4", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("TabelasESocial4").CodParteAtingida_Cat.JoinColumn = "Codigo_tes"
                .Joins("TabelasESocial4").TipoTabParteAtingida_Cat.JoinColumn = "TipoTabela_tes"

                ' This is also an inner join, so a CAT with no matching causing agent entry is
                ' left out as well.
                .Joins.Add("TabelasESocial", "TabelasESocial05", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("TabelasESocial05").CodAgenteCausador_Cat.JoinColumn = "Codigo_tes"
                .Joins("TabelasESocial05").TipoTabAgenteCausador_Cat.JoinColumn = "TipoTabela_tes"

                .Joins.Add("Empresas", "EmpresaAcidente", JoinParameter.enumJoinType.LeftOuterJoin, False)
                ' EmpresaAcidente is joined from the CAT's own accident place company column.
                .Joins("EmpresaAcidente").AddJoinCondition(.Joins("CAT"), Talledex.UAU.Repositorio._CAT.Parameters.EmpLocAcid_cat, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", "ObraAcidente", JoinParameter.enumJoinType.LeftOuterJoin, False)
                ' The accident place work is matched on its code together with the accident place
                ' company.
                .Joins("ObraAcidente").AddJoinCondition(.Joins("CAT"), Talledex.UAU.Repositorio._CAT.Parameters.ObraLocAcid_Cat, WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"
                .Joins("ObraAcidente").AddJoinCondition(.Joins("CAT"), Talledex.UAU.Repositorio._CAT.Parameters.EmpLocAcid_cat, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"

                ' empObra is a comma separated list of company and work pairs, such as "1,1". It
                ' is passed to fn_ListEmpObr as a quoted literal with its quotes doubled. The
                ' inner join keeps only training records whose company and work appear in the
                ' list; a Nothing or empty list adds no restriction.
                If Not String.IsNullOrEmpty(empObra) Then
                    .Joins.Add("Select * FROM fn_ListEmpObr('" & empObra.Replace("'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("EmpObras").AddJoinCondition(.Joins("CapacitacaoRH"), Talledex.UAU.Repositorio._CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Empresa"
                    .Joins("EmpObras").AddJoinCondition(.Joins("CapacitacaoRH"), Talledex.UAU.Repositorio._CapacitacaoRH.Parameters.Obra_CapRH, WhereParameter.Operand.Equal).JoinColumn = "Obra"
                End If

                ' In Visual Basic, Nothing = "" is True, so both a Nothing and an empty numCapRH
                ' skip this filter and return CATs for every training record.
                If Not numCapRH = "" Then
                    .Where.NumCapRH_cat.Operator = WhereParameter.Operand.Equal
                    .Where.NumCapRH_cat.Value = numCapRH
                    .Where.NumCapRH_cat.UseParameter = False
                End If

                ' This repository is never loaded; it only supplies a typed Where parameter, which
                ' is added to the CAT query.
                Dim objTabelasESocial As New Repositorio.TabCodigoESocial
                With objTabelasESocial
                    .Where.Tipo_tces.Operator = WhereParameter.Operand.Equal
                    .Where.Tipo_tces.Value = Repositorio.TabCodigoESocial.TipoTabela.TipoLocalAcidente
                    .Where.Tipo_tces.UseParameter = False
                    repCAT.Query.AddWhereParemeter(.Where.Tipo_tces)
                End With

                ' Borrowed in the same way, this limits the result to training records whose
                ' Funcionario_CapRH equals EnumSimNao.Sim.
                Dim objCapacitacao As New Repositorio.CapacitacaoRH
                With objCapacitacao
                    .Where.Funcionario_CapRH.Operator = WhereParameter.Operand.Equal
                    .Where.Funcionario_CapRH.Value = Repositorio.EnumSimNao.Sim
                    .Where.Funcionario_CapRH.UseParameter = False
                    repCAT.Query.AddWhereParemeter(.Where.Funcionario_CapRH)
                End With


                ' Results come in ascending reference date order. Load runs after every column,
                ' join and filter is set, so anything added to the repository afterwards does not
                ' change the loaded rows.
                repCAT.Query.AddOrderBy(repCAT.Columns.DataReferenciaCAT, WhereParameter.Dir.ASC)
                repCAT.Query.Load("AND")
            End With
            Return repCAT
        Catch ex As Exception
            ' Throw rethrows the original exception with its stack trace, so errors from building
            ' or loading the query reach the caller unchanged.
            Throw
        End Try

    End Function

#End Region


End Class
