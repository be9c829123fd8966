Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Encapsulates the 'MapaProjeto' table
''' </summary>
Partial Public MustInherit Class _MapaProjeto
Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New() 
        ' Both load methods build their SQL from QuerySource, so this table name decides what
        ' they read. The class is MustInherit, so this runs through a concrete subclass.
        Me.QuerySource = "MapaProjeto"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

''' <summary>
''' Reads the whole table named by QuerySource. The Boolean result is whatever LoadFromSql
''' returns.
''' </summary>
Public Function LoadAll() As Boolean

' No parameters and no WHERE clause, so every row of the table is loaded.
Dim parameters As ListDictionary = Nothing

Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
End Function

''' <summary>
''' Loads the rows whose key matches Num_mpprj. The Boolean result is whatever LoadFromSql
''' returns.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Num_mpprj As Integer) As Boolean

Dim parameters As ListDictionary = New ListDictionary()
Dim wherePrimaryKey As String = ""

' The key travels as a parameter and is never spliced into the SQL text. The Integer
' argument matches the type of the Num_mpprj property.
parameters.Add(_MapaProjeto.Parameters.Num_mpprj, Num_mpprj)

' The declaration text built from parameters starts the statement, and the SELECT is
' appended after it. The parameters must therefore be complete before this call; an
' entry added later is not declared.
Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

' wherePrimaryKey is still empty when this line runs, so the text ends at "WHERE " and
' the key condition is added only by the concatenation in the return below. If the
' next line were moved above this one, the condition would appear twice in the
' statement.
sqlCmd = sqlCmd & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & wherePrimaryKey 
' The condition text comes from the base entity. This method puts only Num_mpprj into
' parameters, so that is the only value the condition can draw on.
wherePrimaryKey = MyBase.GetWherePrimaryKey()

Return MyBase.LoadFromSql(sqlCmd & wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

End Function

#Region "ColumnNames"
Private acr As MapaProjetoColumnNames
Public Function ColumnNamesCOM() As MapaProjetoColumnNames
		  ' The column-name object is created on the first call and the same instance is
		  ' returned on every later call.
		  If acr Is Nothing Then
		  		acr = New MapaProjetoColumnNames()
		  End If
Return acr
End Function
    #End Region	

#Region "Fields"
''' <summary>
''' Holds the per-column members passed to GetField. Each accessor below pairs one of them
''' with the column's name as a string. When a column is renamed, the member and the string
''' must change together.
''' </summary>
Private fields As New MyFields()
Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing
Private _joins As JoinsProxy = Nothing
#End Region	

#Region "Properties"

''' <summary>
''' ID do mapa de projeto
''' </summary>
Public Overridable Property Num_mpprj() As Integer
Get
' This Integer is the key that LoadByPrimaryKey filters on.
Return MyBase.GetInteger(MyBase.GetField(fields.Num_mpprj, "Num_mpprj"))
End Get
Set(ByVal Value As Integer)
MyBase.SetInteger(MyBase.GetField(fields.Num_mpprj, "Num_mpprj"), Value)
End Set
End Property

''' <summary>
''' Identificação da Emprea_mpprj. Chave composta com o MapaProjeto.Num_mpprj
''' </summary>
Public Overridable Property Empresa_mpprj() As Short
Get
' Stored as Short, so the setter takes values from -32768 to 32767 only.
Return MyBase.GetShort(MyBase.GetField(fields.Empresa_mpprj, "Empresa_mpprj"))
End Get
Set(ByVal Value As Short)
MyBase.SetShort(MyBase.GetField(fields.Empresa_mpprj, "Empresa_mpprj"), Value)
End Set
End Property

''' <summary>
''' Descrição do Mapa de Projeto
''' </summary>
Public Overridable Property Descr_mpprj() As String
Get
Return MyBase.GetString(MyBase.GetField(fields.Descr_mpprj, "Descr_mpprj"))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.Descr_mpprj, "Descr_mpprj"), Value)
End Set
End Property

''' <summary>
''' Data de Cadasto_mpprj
''' </summary>
Public Overridable Property DataCad_mpprj() As DateTime
Get
Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_mpprj, "DataCad_mpprj"))
End Get
Set(ByVal Value As DateTime)
MyBase.SetDateTime(MyBase.GetField(fields.DataCad_mpprj, "DataCad_mpprj"), Value)
End Set
End Property

''' <summary>
''' Login do Usuário_mpprj que está cadastrando
''' </summary>
Public Overridable Property UsrCad_mpprj() As String
Get
Return MyBase.GetString(MyBase.GetField(fields.UsrCad_mpprj, "UsrCad_mpprj"))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.UsrCad_mpprj, "UsrCad_mpprj"), Value)
End Set
End Property

''' <summary>
''' Número máxino de anexos_mpprj deste projeto
''' </summary>
Public Overridable Property Anexos_mpprj() As Byte
Get
' Stored as Byte, so the largest count this column can hold is 255.
Return MyBase.GetByte(MyBase.GetField(fields.Anexos_mpprj, "Anexos_mpprj"))
End Get
Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.Anexos_mpprj, "Anexos_mpprj"), Value)
End Set
End Property

''' <summary>
''' Obsoleto
''' </summary>
Public Overridable Property CorrigirCustoOrcado_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.CorrigirCustoOrcado_mpprj, "CorrigirCustoOrcado_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.CorrigirCustoOrcado_mpprj, "CorrigirCustoOrcado_mpprj"), Value)
End Set
End Property

''' <summary>
''' Código do Indexador_mpprj que servirá para corrigir o custo orçado
''' </summary>
Public Overridable Property CodIdx_mpprj() As String
Get
Return MyBase.GetString(MyBase.GetField(fields.CodIdx_mpprj, "CodIdx_mpprj"))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.CodIdx_mpprj, "CodIdx_mpprj"), Value)
End Set
End Property

''' <summary>
''' Retroagir todos os lançamentos contábeis até a data da Provisão da Manutenção
''' </summary>
Public Overridable Property RetroagirIdx_mpprj() As Byte
Get
' Stored as Byte, so any value from 0 to 255 can be set. It is not limited to 0
' and 1.
Return MyBase.GetByte(MyBase.GetField(fields.RetroagirIdx_mpprj, "RetroagirIdx_mpprj"))
End Get
Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.RetroagirIdx_mpprj, "RetroagirIdx_mpprj"), Value)
End Set
End Property

''' <summary>
''' Obsoleto
''' </summary>
Public Overridable Property PorcProvManutencao_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.PorcProvManutencao_mpprj, "PorcProvManutencao_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.PorcProvManutencao_mpprj, "PorcProvManutencao_mpprj"), Value)
End Set
End Property

''' <summary>
''' Porcentagem da base do imposto IRPJ_mpprj
''' </summary>
Public Overridable Property PorcBaseIRPJ_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.PorcBaseIRPJ_mpprj, "PorcBaseIRPJ_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.PorcBaseIRPJ_mpprj, "PorcBaseIRPJ_mpprj"), Value)
End Set
End Property

''' <summary>
''' PorcBaseCSLL_mpprj
''' </summary>
Public Overridable Property PorcBaseCSLL_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.PorcBaseCSLL_mpprj, "PorcBaseCSLL_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.PorcBaseCSLL_mpprj, "PorcBaseCSLL_mpprj"), Value)
End Set
End Property

''' <summary>
''' PorcAliqIRPJ_mpprj
''' </summary>
Public Overridable Property PorcAliqIRPJ_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqIRPJ_mpprj, "PorcAliqIRPJ_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.PorcAliqIRPJ_mpprj, "PorcAliqIRPJ_mpprj"), Value)
End Set
End Property

''' <summary>
''' PorcAliqCSLL_mpprj
''' </summary>
Public Overridable Property PorcAliqCSLL_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqCSLL_mpprj, "PorcAliqCSLL_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.PorcAliqCSLL_mpprj, "PorcAliqCSLL_mpprj"), Value)
End Set
End Property

''' <summary>
''' PorcAliqPIS_mpprj
''' </summary>
Public Overridable Property PorcAliqPIS_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqPIS_mpprj, "PorcAliqPIS_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.PorcAliqPIS_mpprj, "PorcAliqPIS_mpprj"), Value)
End Set
End Property

''' <summary>
''' PorcAliqCOFINS_mpprj
''' </summary>
Public Overridable Property PorcAliqCOFINS_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqCOFINS_mpprj, "PorcAliqCOFINS_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.PorcAliqCOFINS_mpprj, "PorcAliqCOFINS_mpprj"), Value)
End Set
End Property

''' <summary>
''' base de cálculo do adicional do IRPJ_mpprj
''' </summary>
Public Overridable Property ValLimiteAdicIRPJ_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.ValLimiteAdicIRPJ_mpprj, "ValLimiteAdicIRPJ_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.ValLimiteAdicIRPJ_mpprj, "ValLimiteAdicIRPJ_mpprj"), Value)
End Set
End Property

''' <summary>
''' Porcentagem da Aliqudota do imposto IRPJ_mpprj
''' </summary>
Public Overridable Property PorcAliqAdicIRPJ_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqAdicIRPJ_mpprj, "PorcAliqAdicIRPJ_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.PorcAliqAdicIRPJ_mpprj, "PorcAliqAdicIRPJ_mpprj"), Value)
End Set
End Property

''' <summary>
''' Obra Fiscal_mpprj para cálculo dos impostos
''' </summary>
Public Overridable Property ObraFiscal_mpprj() As String
Get
Return MyBase.GetString(MyBase.GetField(fields.ObraFiscal_mpprj, "ObraFiscal_mpprj"))
End Get
Set(ByVal Value As String)
MyBase.SetString(MyBase.GetField(fields.ObraFiscal_mpprj, "ObraFiscal_mpprj"), Value)
End Set
End Property

''' <summary>
''' Flag para indicar se o calculo_mpprj será pelo POC
''' </summary>
Public Overridable Property CalculoAVPpeloPOC_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.CalculoAVPpeloPOC_mpprj, "CalculoAVPpeloPOC_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.CalculoAVPpeloPOC_mpprj, "CalculoAVPpeloPOC_mpprj"), Value)
End Set
End Property

''' <summary>
''' Flag que indica se usará o controle financeiro
''' </summary>
Public Overridable Property UsarControleFinanceiro_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.UsarControleFinanceiro_mpprj, "UsarControleFinanceiro_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.UsarControleFinanceiro_mpprj, "UsarControleFinanceiro_mpprj"), Value)
End Set
End Property

''' <summary>
''' Indica se o valor de venda de terreno será pela data de lançamento do terreno
''' </summary>
Public Overridable Property TerrenoNaDataDeLancamento_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.TerrenoNaDataDeLancamento_mpprj, "TerrenoNaDataDeLancamento_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.TerrenoNaDataDeLancamento_mpprj, "TerrenoNaDataDeLancamento_mpprj"), Value)
End Set
End Property

''' <summary>
''' Indica se a provisão de manutenção será por custo incorrido_mpprj
''' </summary>
Public Overridable Property TipoProvisaoMntCustoIncorrido_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.TipoProvisaoMntCustoIncorrido_mpprj, "TipoProvisaoMntCustoIncorrido_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.TipoProvisaoMntCustoIncorrido_mpprj, "TipoProvisaoMntCustoIncorrido_mpprj"), Value)
End Set
End Property

''' <summary>
''' Indica se a provisão de pagamentos será pela data de lançamento.
''' </summary>
Public Overridable Property ProcessoNaoProvisionadoPelaDataPgto_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.ProcessoNaoProvisionadoPelaDataPgto_mpprj, "ProcessoNaoProvisionadoPelaDataPgto_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.ProcessoNaoProvisionadoPelaDataPgto_mpprj, "ProcessoNaoProvisionadoPelaDataPgto_mpprj"), Value)
End Set
End Property

''' <summary>
''' Data do dep&#243;sito_mpprj
''' </summary>
Public Overridable Property DataDeposito_mpprj() As Byte
Get
' Held as a Byte rather than a DateTime, so it carries a number from 0 to 255, not
' a full date.
Return MyBase.GetByte(MyBase.GetField(fields.DataDeposito_mpprj, "DataDeposito_mpprj"))
End Get
Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.DataDeposito_mpprj, "DataDeposito_mpprj"), Value)
End Set
End Property

''' <summary>
''' Flag para indicar se o terreno da unidade_mpprj será considerado na avp_mpprj
''' </summary>
Public Overridable Property TerrenoNoCalculoManutencao_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.TerrenoNoCalculoManutencao_mpprj, "TerrenoNoCalculoManutencao_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.TerrenoNoCalculoManutencao_mpprj, "TerrenoNoCalculoManutencao_mpprj"), Value)
End Set
End Property

''' <summary>
''' Parâmetro utilizado para desconsiderar o ajuste de distratos
''' </summary>
Public Overridable Property ConsiderarCapDescAcres_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.ConsiderarCapDescAcres_mpprj, "ConsiderarCapDescAcres_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.ConsiderarCapDescAcres_mpprj, "ConsiderarCapDescAcres_mpprj"), Value)
End Set
End Property

''' <summary>
''' Flag para considerar as permutas na base do imposto (PIS, COFINS, IR, CSLL)
''' </summary>
Public Overridable Property ConsiderarPermutaBaseImposto_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.ConsiderarPermutaBaseImposto_mpprj, "ConsiderarPermutaBaseImposto_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.ConsiderarPermutaBaseImposto_mpprj, "ConsiderarPermutaBaseImposto_mpprj"), Value)
End Set
End Property

''' <summary>
''' Flag utilizada para controlar a alteração do cahm il do VS contabilidade para o VS Manager (RetVenda_mpprj x RECVendaMap)
''' </summary>
Public Overridable Property UtilizarConfigRETVenda_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizarConfigRETVenda_mpprj, "UtilizarConfigRETVenda_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.UtilizarConfigRETVenda_mpprj, "UtilizarConfigRETVenda_mpprj"), Value)
End Set
End Property

''' <summary>
''' NumRet_mpprj
''' </summary>
Public Overridable Property NumRet_mpprj() As Short
Get
Return MyBase.GetShort(MyBase.GetField(fields.NumRet_mpprj, "NumRet_mpprj"))
End Get
Set(ByVal Value As Short)
MyBase.SetShort(MyBase.GetField(fields.NumRet_mpprj, "NumRet_mpprj"), Value)
End Set
End Property

''' <summary>
''' Flag para indicar se será considerada no cáculo da AVP_mpprj futura, as unidades que estão com a fração ideal_mpprj zerada
''' </summary>
Public Overridable Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.NaoConsiderarUnidadeFracaoIdealZerada_mpprj, "NaoConsiderarUnidadeFracaoIdealZerada_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.NaoConsiderarUnidadeFracaoIdealZerada_mpprj, "NaoConsiderarUnidadeFracaoIdealZerada_mpprj"), Value)
End Set
End Property

''' <summary>
''' Calcular AVP_mpprj Até o Mês da Habite_mpprj
''' </summary>
Public Overridable Property AvpAteHabite_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.AvpAteHabite_mpprj, "AvpAteHabite_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.AvpAteHabite_mpprj, "AvpAteHabite_mpprj"), Value)
End Set
End Property

''' <summary>
''' Parâmetro do cálculo da AVP_mpprj da manutenção do custo incorrido_mpprj
''' </summary>
Public Overridable Property AvpTipoDesc_mpprj() As Short
Get
' Stored as Short, and no code values are listed for it in this class.
Return MyBase.GetShort(MyBase.GetField(fields.AvpTipoDesc_mpprj, "AvpTipoDesc_mpprj"))
End Get
Set(ByVal Value As Short)
MyBase.SetShort(MyBase.GetField(fields.AvpTipoDesc_mpprj, "AvpTipoDesc_mpprj"), Value)
End Set
End Property

''' <summary>
''' Valor Taxa Desc_mpprj
''' </summary>
Public Overridable Property ValAvpTaxaDesc_mpprj() As Double
Get
Return MyBase.GetDouble(MyBase.GetField(fields.ValAvpTaxaDesc_mpprj, "ValAvpTaxaDesc_mpprj"))
End Get
Set(ByVal Value As Double)
MyBase.SetDouble(MyBase.GetField(fields.ValAvpTaxaDesc_mpprj, "ValAvpTaxaDesc_mpprj"), Value)
End Set
End Property

''' <summary>
''' Usar configuração de Receita na Apuração
''' </summary>
Public Overridable Property ConsiderarConfigReceitaApuracao_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.ConsiderarConfigReceitaApuracao_mpprj, "ConsiderarConfigReceitaApuracao_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.ConsiderarConfigReceitaApuracao_mpprj, "ConsiderarConfigReceitaApuracao_mpprj"), Value)
End Set
End Property

''' <summary>
''' 0 - Considera recebidos_mpprj de constru&#231;&#227;o_mpprj, prepaga&#231;&#227;o_mpprj, permutas e outras_mpprj  /// 1 - Considera SOMENTE recebidos_mpprj de prepaga&#231;&#227;o_mpprj, permutas e outras_mpprj. N&#227;o considera construcao_mpprj no c&#225;lculo do reconhecimento ///  3 - Considera todos os reabimentos_mpprj, INCLUIVE os de constru&#231;&#227;o_mpprj  /// 4 - N&#227;o considera NENHUM RECEBIMENTO como base para o reconhecimento da receita
''' </summary>
Public Overridable Property TipoReconhecimentoReceita_mpprj() As Byte
Get
' The setter takes any Byte from 0 to 255. The codes given meaning in the summary
' above are 0, 1, 3 and 4.
Return MyBase.GetByte(MyBase.GetField(fields.TipoReconhecimentoReceita_mpprj, "TipoReconhecimentoReceita_mpprj"))
End Get
Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.TipoReconhecimentoReceita_mpprj, "TipoReconhecimentoReceita_mpprj"), Value)
End Set
End Property

''' <summary>
''' Tipo de Regra Curto Longo Prazo_mpprj
''' </summary>
Public Overridable Property TipoRegraCurtoLongoPrazo_mpprj() As Byte
Get
' Stored as Byte, so the setter takes 0 to 255, and no code values are listed for
' it in this class.
Return MyBase.GetByte(MyBase.GetField(fields.TipoRegraCurtoLongoPrazo_mpprj, "TipoRegraCurtoLongoPrazo_mpprj"))
End Get
Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.TipoRegraCurtoLongoPrazo_mpprj, "TipoRegraCurtoLongoPrazo_mpprj"), Value)
End Set
End Property

''' <summary>
''' 0 - N&#227;o usa obra fiscal_mpprj no Processo de Pagamento de Fornecedor  /// 1 - Usa Obra Fiscal do Processo de Pagamento de Fornecedor  /// 2 - Usa Obra Fiscal do T&#237;tulo_mpprj de Pagamento a Fornecedor
''' </summary>
Public Overridable Property UsaObraFiscalProcessoPgto_mpprj() As Byte
Get
' The setter takes any Byte from 0 to 255. The codes given meaning in the summary
' above are 0, 1 and 2.
Return MyBase.GetByte(MyBase.GetField(fields.UsaObraFiscalProcessoPgto_mpprj, "UsaObraFiscalProcessoPgto_mpprj"))
End Get
Set(ByVal Value As Byte)
MyBase.SetByte(MyBase.GetField(fields.UsaObraFiscalProcessoPgto_mpprj, "UsaObraFiscalProcessoPgto_mpprj"), Value)
End Set
End Property

''' <summary>
''' Flag utilizada para controlar a manuteno do valor da venda e do saldo do processo de pagamento, quando do seu distrato
''' </summary>
Public Overridable Property ManterVendaDistratada_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.ManterVendaDistratada_mpprj, "ManterVendaDistratada_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.ManterVendaDistratada_mpprj, "ManterVendaDistratada_mpprj"), Value)
End Set
End Property

''' <summary>
''' Flag utilizada para considerar a curva_mpprj financeira no cálculo do imposto (Atualmente apenas PIS e Cofins_mpprj).
''' </summary>
Public Overridable Property ConsiderarCurvaDeObra_mpprj() As Boolean
Get
Return MyBase.GetBoolean(MyBase.GetField(fields.ConsiderarCurvaDeObra_mpprj, "ConsiderarCurvaDeObra_mpprj"))
End Get
Set(ByVal Value As Boolean)
MyBase.SetBoolean(MyBase.GetField(fields.ConsiderarCurvaDeObra_mpprj, "ConsiderarCurvaDeObra_mpprj"), Value)
End Set
End Property

#End Region

End Class
