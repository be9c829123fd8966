' Exposes the configuration columns of this sales-settings entity as string properties, so callers
' can read and write Byte, Short, Integer, Double and String columns uniformly as text. Each
' getter checks IsColumnNull first and returns an empty string for a null column. Otherwise it
' fetches the value with GetField and formats it through a type-specific Get...AsString helper.
' Each setter reverses that: an empty string becomes a database null, and any other text goes
' through a Set...AsString helper into the typed property. The Where and Aggregate clause objects
' are built lazily and cached per entity, and GetInsertCommand turns the parameters from
' CreateParameters into a positional INSERT against QuerySource.
Imports System.Text
Imports UAUADODB

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ConfigVendasGrupoDeEmpresa
    Inherits SqlClientEntity

#Region "Custom Properties"

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_ConfirmarReservaAluguelComTaxa_cvge() As String
Get
' The null check runs before any fetch, so GetField and the formatting helper are reached only
' when the column holds a value. The same three-step shape (null check, fetch, format) repeats in
' every property of this region.
If Me.IsColumnNull("ConfirmarReservaAluguelComTaxa_cvge") Then
	' A null column reads as an empty string. The caller therefore cannot tell a null from a value
	' whose formatted text is also empty.
	Return String.Empty
Else
	' GetField receives both the entry from fields and the literal column name. Every property
	' repeats one column name in IsColumnNull, GetField and SetColumnNull, so renaming a column
	' means changing all of these strings together.
	Return Me.GetByteAsString(Me.GetField(Me.fields.ConfirmarReservaAluguelComTaxa_cvge, "ConfirmarReservaAluguelComTaxa_cvge"))
End If
End Get
Set(ByVal Value As String)
' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing also nulls the
' column. Any other text, including whitespace such as " ", is passed to the converter.
If String.Empty = Value Then
	' SetColumnNull is the only route by which these wrappers write a database null. After it
	' runs, the getter reports the column back as String.Empty.
	Me.SetColumnNull("ConfirmarReservaAluguelComTaxa_cvge")
Else
	' Non-empty text is converted by SetByteAsString and written through the typed
	' ConfirmarReservaAluguelComTaxa_cvge property. Whatever that property does on assignment
	' therefore also happens when this string property is set.
	Me.ConfirmarReservaAluguelComTaxa_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_UmaPropostaPorUnidade_cvge() As String
Get
If Me.IsColumnNull("UmaPropostaPorUnidade_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.UmaPropostaPorUnidade_cvge, "UmaPropostaPorUnidade_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("UmaPropostaPorUnidade_cvge")
Else
	Me.UmaPropostaPorUnidade_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_VendaEstruturaComissao_cvge() As String
Get
If Me.IsColumnNull("VendaEstruturaComissao_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.VendaEstruturaComissao_cvge, "VendaEstruturaComissao_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("VendaEstruturaComissao_cvge")
Else
	Me.VendaEstruturaComissao_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_AlterarComissaoDuranteLanc_cvge() As String
Get
If Me.IsColumnNull("AlterarComissaoDuranteLanc_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.AlterarComissaoDuranteLanc_cvge, "AlterarComissaoDuranteLanc_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("AlterarComissaoDuranteLanc_cvge")
Else
	Me.AlterarComissaoDuranteLanc_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_ReceberParcialParcelaOrigem_cvge() As String
Get
If Me.IsColumnNull("ReceberParcialParcelaOrigem_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.ReceberParcialParcelaOrigem_cvge, "ReceberParcialParcelaOrigem_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("ReceberParcialParcelaOrigem_cvge")
Else
	Me.ReceberParcialParcelaOrigem_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_MntParcelaEmBanco_cvge() As String
Get
If Me.IsColumnNull("MntParcelaEmBanco_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.MntParcelaEmBanco_cvge, "MntParcelaEmBanco_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("MntParcelaEmBanco_cvge")
Else
	Me.MntParcelaEmBanco_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_NaoReenviarParcelasEmBanco_cvge() As String
Get
If Me.IsColumnNull("NaoReenviarParcelasEmBanco_cvge") Then
	Return String.Empty
Else
	' The wrapper does no interpretation of the byte value. It only formats the stored byte, or
	' returns empty for null, leaving the meaning of each value to callers.
	Return Me.GetByteAsString(Me.GetField(Me.fields.NaoReenviarParcelasEmBanco_cvge, "NaoReenviarParcelasEmBanco_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("NaoReenviarParcelasEmBanco_cvge")
Else
	Me.NaoReenviarParcelasEmBanco_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value require casting to (Short)
''' </summary>
Public Overridable Property s_DiasExpiracaoBoletoProposta_cvge() As String
Get
' Short column: the null handling matches the Byte columns, but the stored value is read with
' GetShortAsString.
If Me.IsColumnNull("DiasExpiracaoBoletoProposta_cvge") Then
	Return String.Empty
Else
	Return Me.GetShortAsString(Me.GetField(Me.fields.DiasExpiracaoBoletoProposta_cvge, "DiasExpiracaoBoletoProposta_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("DiasExpiracaoBoletoProposta_cvge")
Else
	' Example: setting "30" passes "30" through SetShortAsString into the Short property. Setting
	' "" instead nulls the column, and a later get returns "" rather than "0".
	Me.DiasExpiracaoBoletoProposta_cvge = Me.SetShortAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_NaoMostarParcelaEmBanco_cvge() As String
Get
If Me.IsColumnNull("NaoMostarParcelaEmBanco_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.NaoMostarParcelaEmBanco_cvge, "NaoMostarParcelaEmBanco_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("NaoMostarParcelaEmBanco_cvge")
Else
	Me.NaoMostarParcelaEmBanco_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_EditarDescontoBoletoAvulso_cvge() As String
Get
If Me.IsColumnNull("EditarDescontoBoletoAvulso_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.EditarDescontoBoletoAvulso_cvge, "EditarDescontoBoletoAvulso_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("EditarDescontoBoletoAvulso_cvge")
Else
	Me.EditarDescontoBoletoAvulso_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_BoletoSomenteComIdxLancado_cvge() As String
Get
If Me.IsColumnNull("BoletoSomenteComIdxLancado_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.BoletoSomenteComIdxLancado_cvge, "BoletoSomenteComIdxLancado_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("BoletoSomenteComIdxLancado_cvge")
Else
	Me.BoletoSomenteComIdxLancado_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_ExcluirBoletoAoGerarNovo_cvge() As String
Get
If Me.IsColumnNull("ExcluirBoletoAoGerarNovo_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.ExcluirBoletoAoGerarNovo_cvge, "ExcluirBoletoAoGerarNovo_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("ExcluirBoletoAoGerarNovo_cvge")
Else
	Me.ExcluirBoletoAoGerarNovo_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value require casting to (Short)
''' </summary>
Public Overridable Property s_DiasExpiracaoBoletoVenda_cvge() As String
Get
' Same Short pattern as DiasExpiracaoBoletoProposta_cvge, but against its own column. Nulling one
' of the two expiration-day columns leaves the other unchanged.
If Me.IsColumnNull("DiasExpiracaoBoletoVenda_cvge") Then
	Return String.Empty
Else
	Return Me.GetShortAsString(Me.GetField(Me.fields.DiasExpiracaoBoletoVenda_cvge, "DiasExpiracaoBoletoVenda_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("DiasExpiracaoBoletoVenda_cvge")
Else
	Me.DiasExpiracaoBoletoVenda_cvge = Me.SetShortAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value require casting to (Double)
''' </summary>
Public Overridable Property s_TaxaDeBoleto_cvge() As String
Get
' Double column: it is read through GetDoubleAsString and written back through SetDoubleAsString.
' Text read here is converted by the matching helper when it is written again.
If Me.IsColumnNull("TaxaDeBoleto_cvge") Then
	Return String.Empty
Else
	Return Me.GetDoubleAsString(Me.GetField(Me.fields.TaxaDeBoleto_cvge, "TaxaDeBoleto_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("TaxaDeBoleto_cvge")
Else
	' "0" is not empty, so it is stored as a zero value. Only an empty string (or Nothing)
	' produces null, which keeps a zero value distinct from an absent one.
	Me.TaxaDeBoleto_cvge = Me.SetDoubleAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_MesAposCorrecaoResiduo_cvge() As String
Get
If Me.IsColumnNull("MesAposCorrecaoResiduo_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.MesAposCorrecaoResiduo_cvge, "MesAposCorrecaoResiduo_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("MesAposCorrecaoResiduo_cvge")
Else
	Me.MesAposCorrecaoResiduo_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value require casting to (Integer)
''' </summary>
Public Overridable Property s_StatusPersonCancelaVenda_cvge() As String
Get
' Integer column, read with GetIntegerAsString; the null-to-empty rule is the same as for the
' other types.
If Me.IsColumnNull("StatusPersonCancelaVenda_cvge") Then
	Return String.Empty
Else
	Return Me.GetIntegerAsString(Me.GetField(Me.fields.StatusPersonCancelaVenda_cvge, "StatusPersonCancelaVenda_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("StatusPersonCancelaVenda_cvge")
Else
	' Only empty text takes the null branch, so every other string, including "0", is handed to
	' SetIntegerAsString and stored in the Integer property.
	Me.StatusPersonCancelaVenda_cvge = Me.SetIntegerAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_OcultarPrecoExtrato_cvge() As String
Get
If Me.IsColumnNull("OcultarPrecoExtrato_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.OcultarPrecoExtrato_cvge, "OcultarPrecoExtrato_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("OcultarPrecoExtrato_cvge")
Else
	Me.OcultarPrecoExtrato_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_OcultarTotalExtrato_cvge() As String
Get
If Me.IsColumnNull("OcultarTotalExtrato_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.OcultarTotalExtrato_cvge, "OcultarTotalExtrato_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("OcultarTotalExtrato_cvge")
Else
	Me.OcultarTotalExtrato_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_OcultarContratoExtrato_cvge() As String
Get
If Me.IsColumnNull("OcultarContratoExtrato_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.OcultarContratoExtrato_cvge, "OcultarContratoExtrato_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("OcultarContratoExtrato_cvge")
Else
	Me.OcultarContratoExtrato_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_FreqPadraoVendaRapida_cvge() As String
Get
' String column: the value still passes through the GetStringAsString helper, and a null still
' comes back as String.Empty. A stored empty string and a null therefore read the same.
If Me.IsColumnNull("FreqPadraoVendaRapida_cvge") Then
	Return String.Empty
Else
	Return Me.GetStringAsString(Me.GetField(Me.fields.FreqPadraoVendaRapida_cvge, "FreqPadraoVendaRapida_cvge"))
End If
End Get
Set(ByVal Value As String)
' Empty text is turned into null, so this string column can never be set to an empty string
' through this property. Writing "" always stores null instead.
If String.Empty = Value Then
	Me.SetColumnNull("FreqPadraoVendaRapida_cvge")
Else
	Me.FreqPadraoVendaRapida_cvge = Me.SetStringAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_MesesAlterarRespTributos_cvge() As String
Get
If Me.IsColumnNull("MesesAlterarRespTributos_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.MesesAlterarRespTributos_cvge, "MesesAlterarRespTributos_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("MesesAlterarRespTributos_cvge")
Else
	Me.MesesAlterarRespTributos_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_AlcadaAprovRenegociacao_cvge() As String
Get
If Me.IsColumnNull("AlcadaAprovRenegociacao_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.AlcadaAprovRenegociacao_cvge, "AlcadaAprovRenegociacao_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("AlcadaAprovRenegociacao_cvge")
Else
	Me.AlcadaAprovRenegociacao_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_NumeroParcelaManutencao_cvge() As String
Get
If Me.IsColumnNull("NumeroParcelaManutencao_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.NumeroParcelaManutencao_cvge, "NumeroParcelaManutencao_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("NumeroParcelaManutencao_cvge")
Else
	Me.NumeroParcelaManutencao_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_NaoUtilizarAprovacaoMntVendas_cvge() As String
Get
If Me.IsColumnNull("NaoUtilizarAprovacaoMntVendas_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.NaoUtilizarAprovacaoMntVendas_cvge, "NaoUtilizarAprovacaoMntVendas_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("NaoUtilizarAprovacaoMntVendas_cvge")
Else
	Me.NaoUtilizarAprovacaoMntVendas_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_PermitirBoletoRenegociadoWeb_cvge() As String
Get
If Me.IsColumnNull("PermitirBoletoRenegociadoWeb_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.PermitirBoletoRenegociadoWeb_cvge, "PermitirBoletoRenegociadoWeb_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("PermitirBoletoRenegociadoWeb_cvge")
Else
	Me.PermitirBoletoRenegociadoWeb_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_DescMoraAlteracaoVencBol_cvge() As String
Get
If Me.IsColumnNull("DescMoraAlteracaoVencBol_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.DescMoraAlteracaoVencBol_cvge, "DescMoraAlteracaoVencBol_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("DescMoraAlteracaoVencBol_cvge")
Else
	Me.DescMoraAlteracaoVencBol_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value require casting to (Double)
''' </summary>
Public Overridable Property s_PorcentDescMulta_cvge() As String
Get
If Me.IsColumnNull("PorcentDescMulta_cvge") Then
	Return String.Empty
Else
	Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcentDescMulta_cvge, "PorcentDescMulta_cvge"))
End If
End Get
Set(ByVal Value As String)
' An empty string nulls only PorcentDescMulta_cvge. PorcentDescJuros_cvge is a separate column and
' keeps whatever it held.
If String.Empty = Value Then
	Me.SetColumnNull("PorcentDescMulta_cvge")
Else
	Me.PorcentDescMulta_cvge = Me.SetDoubleAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value require casting to (Double)
''' </summary>
Public Overridable Property s_PorcentDescJuros_cvge() As String
Get
If Me.IsColumnNull("PorcentDescJuros_cvge") Then
	Return String.Empty
Else
	Return Me.GetDoubleAsString(Me.GetField(Me.fields.PorcentDescJuros_cvge, "PorcentDescJuros_cvge"))
End If
End Get
Set(ByVal Value As String)
' Same rule for the interest percentage: "" or Nothing nulls the column, and any other text is
' converted by SetDoubleAsString.
If String.Empty = Value Then
	Me.SetColumnNull("PorcentDescJuros_cvge")
Else
	Me.PorcentDescJuros_cvge = Me.SetDoubleAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value require casting to (Short)
''' </summary>
Public Overridable Property s_DiasParaDescAposVencimento_cvge() As String
Get
If Me.IsColumnNull("DiasParaDescAposVencimento_cvge") Then
	Return String.Empty
Else
	Return Me.GetShortAsString(Me.GetField(Me.fields.DiasParaDescAposVencimento_cvge, "DiasParaDescAposVencimento_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("DiasParaDescAposVencimento_cvge")
Else
	' Short days value; as with the other Short columns, "" stores null rather than zero.
	Me.DiasParaDescAposVencimento_cvge = Me.SetShortAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value require casting to (Short)
''' </summary>
Public Overridable Property s_DiasCarenciaDescBoletoAvulso_cvge() As String
Get
If Me.IsColumnNull("DiasCarenciaDescBoletoAvulso_cvge") Then
	Return String.Empty
Else
	Return Me.GetShortAsString(Me.GetField(Me.fields.DiasCarenciaDescBoletoAvulso_cvge, "DiasCarenciaDescBoletoAvulso_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("DiasCarenciaDescBoletoAvulso_cvge")
Else
	' Clearing this column only nulls it. ControlarDiasCarenciaDesconto_cvge is stored in its own
	' column and is not changed by this setter.
	Me.DiasCarenciaDescBoletoAvulso_cvge = Me.SetShortAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value are no conversion required.  No casting required
''' </summary>
Public Overridable Property s_ControlarDiasCarenciaDesconto_cvge() As String
Get
If Me.IsColumnNull("ControlarDiasCarenciaDesconto_cvge") Then
	Return String.Empty
Else
	Return Me.GetByteAsString(Me.GetField(Me.fields.ControlarDiasCarenciaDesconto_cvge, "ControlarDiasCarenciaDesconto_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("ControlarDiasCarenciaDesconto_cvge")
Else
	Me.ControlarDiasCarenciaDesconto_cvge = Me.SetByteAsString(Value)
End If
End Set
End Property

''' <summary>
''' Get String value require casting to (Integer)
''' </summary>
Public Overridable Property s_NumCampanhaDesconto_cvge() As String
Get
If Me.IsColumnNull("NumCampanhaDesconto_cvge") Then
	Return String.Empty
Else
	' Integer column read with GetIntegerAsString. A null campaign number reads as "", so callers
	' test for empty text rather than for zero.
	Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCampanhaDesconto_cvge, "NumCampanhaDesconto_cvge"))
End If
End Get
Set(ByVal Value As String)
If String.Empty = Value Then
	Me.SetColumnNull("NumCampanhaDesconto_cvge")
Else
	Me.NumCampanhaDesconto_cvge = Me.SetIntegerAsString(Value)
End If
End Set
End Property

#End Region	

#Region "Where Clause"
''' <summary>
''' The clause is created on first access with this entity as its owner and cached in _whereClause.
''' Every later access returns that same object, so anything set on it stays with this entity.
''' </summary>
Public ReadOnly Property Where() As WhereClause
Get
If (_whereClause Is Nothing) Then
	_whereClause = New WhereClause(Me)
End If
Return _whereClause
End Get
End Property
#End Region	


#Region "Aggregate Clause"
''' <summary>
''' The Aggregate clause follows the same rule: it is created once per entity with Me as owner,
''' cached in _aggregateClause, and reused on every later access.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
Get
If (_aggregateClause Is Nothing) Then
	_aggregateClause = New AggregateClause(Me)
End If
Return _aggregateClause
End Get
End Property
#End Region	

#Region "Insert Methods"

''' <summary>
''' Builds the INSERT for this entity. Both the column list and the placeholders come from the
''' parameters CreateParameters adds to cmd, so the statement names exactly those columns, in that
''' order.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command

Dim cmd As Command = New Command
Dim stringBuilder As New StringBuilder
Dim paramBuilder As New StringBuilder
' adCmdText makes ADO send CommandText as literal SQL, rather than treating it as a table or
' stored-procedure name.
cmd.CommandType = CommandTypeEnum.adCmdText
' This must run before the loop, because the loop reads cmd.Parameters to build both lists. The
' parameters stay on cmd and are bound to the ? markers by position.
Me.CreateParameters(cmd)

For Each parameter As Parameter In cmd.Parameters
stringBuilder.Append("[")
' Every '@' is stripped, so a parameter named @NumCampanhaDesconto_cvge becomes the column
' [NumCampanhaDesconto_cvge]. Each parameter name must therefore be its column name with the @
' prefix.
stringBuilder.Append(parameter.Name.Replace("@", ""))
stringBuilder.Append("],")
' The ? markers are positional, so the Nth placeholder binds to the Nth parameter. Appending to
' both builders in the same iteration keeps columns and markers aligned one-to-one.
paramBuilder.Append("?,")
Next

' ToString(0, Length - 1) drops the trailing comma. For parameters @A and @B the builders hold
' "[A],[B]," and "?,?,", giving INSERT INTO [source] ([A],[B]) VALUES (?,?). With no parameters
' the length argument would be -1, which StringBuilder.ToString rejects with
' ArgumentOutOfRangeException.
cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, stringBuilder.ToString(0, stringBuilder.Length - 1), paramBuilder.ToString(0, paramBuilder.Length - 1))

' Nothing is executed here. The returned command carries only the SQL text and the parameters
' created above.
Return cmd

End Function	

#End Region	

End Class
