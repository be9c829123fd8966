' Holds the layout of one fixed-width record as 38 properties, each set once by the constructor to
' a LayoutRegistro. Each LayoutRegistro is built from a field number, column name, description,
' size, start and end position and data type. The class computes nothing and writes no output. It
' only pairs each property with its place in the record, so code that formats or reads the record
' must take start, end and type from these objects. Every property is a public auto property, so
' nothing in the class stops one being reassigned after construction.
Option Strict On
Option Explicit On

Imports System

''' <summary>
''' Describes one fixed-width record for the municipal service-tax export. Each property holds
''' only the layout of a field, not its value.
''' </summary>
Public Class RegGissOnline

#Region "variáveis e props"

	''' <summary>
	''' Every property is Nothing until the constructor runs, and the constructor assigns each of
	''' the 38 exactly once, so none is left unset after New.
	''' </summary>
	Public Property IndicadorRegistro As Talledex.UAU.Comp.LayoutRegistro
	Public Property TipoLayout As Talledex.UAU.Comp.LayoutRegistro
	Public Property DataEmissaoNF As Talledex.UAU.Comp.LayoutRegistro
	Public Property NumeroNFInicial As Talledex.UAU.Comp.LayoutRegistro
	Public Property SerieNF As Talledex.UAU.Comp.LayoutRegistro
	Public Property NumeroNFFinal As Talledex.UAU.Comp.LayoutRegistro
	Public Property TipoNF As Talledex.UAU.Comp.LayoutRegistro
	Public Property ValorNF As Talledex.UAU.Comp.LayoutRegistro
	Public Property BaseCalculo As Talledex.UAU.Comp.LayoutRegistro
	Public Property Atividade As Talledex.UAU.Comp.LayoutRegistro
	Public Property PrestadorTomadorEstabelecido As Talledex.UAU.Comp.LayoutRegistro
	Public Property LocalPrestacao As Talledex.UAU.Comp.LayoutRegistro
	Public Property RazaoSocial As Talledex.UAU.Comp.LayoutRegistro
	Public Property CnpjCpf As Talledex.UAU.Comp.LayoutRegistro
	Public Property TipoCadastro As Talledex.UAU.Comp.LayoutRegistro
	Public Property InscricaoMunicipal As Talledex.UAU.Comp.LayoutRegistro
	Public Property InscricaoMunicipalDV As Talledex.UAU.Comp.LayoutRegistro
	Public Property InscricaoEstadual As Talledex.UAU.Comp.LayoutRegistro
	Public Property TipoLogradouro As Talledex.UAU.Comp.LayoutRegistro
	Public Property TituloLogradouro As Talledex.UAU.Comp.LayoutRegistro
	Public Property Logradouro As Talledex.UAU.Comp.LayoutRegistro
	Public Property ComplementoLogradouro As Talledex.UAU.Comp.LayoutRegistro
	Public Property NumeroLogradouro As Talledex.UAU.Comp.LayoutRegistro
	Public Property Cep As Talledex.UAU.Comp.LayoutRegistro
	Public Property Bairro As Talledex.UAU.Comp.LayoutRegistro
	Public Property Estado As Talledex.UAU.Comp.LayoutRegistro
	Public Property Cidade As Talledex.UAU.Comp.LayoutRegistro
	Public Property Pais As Talledex.UAU.Comp.LayoutRegistro
	Public Property Observacao As Talledex.UAU.Comp.LayoutRegistro
	Public Property PlanoConta As Talledex.UAU.Comp.LayoutRegistro
	Public Property Alvara As Talledex.UAU.Comp.LayoutRegistro
	Public Property OrigemDados As Talledex.UAU.Comp.LayoutRegistro
	Public Property Enquadramento As Talledex.UAU.Comp.LayoutRegistro
	Public Property PlanoContaPai As Talledex.UAU.Comp.LayoutRegistro
	Public Property RecolheImposto As Talledex.UAU.Comp.LayoutRegistro
	Public Property Aliquota As Talledex.UAU.Comp.LayoutRegistro
	Public Property Isento As Talledex.UAU.Comp.LayoutRegistro
	Public Property Simples As Talledex.UAU.Comp.LayoutRegistro

#End Region

#Region "construtores"
	''' <summary>
	''' Fields are numbered 1 to 38 in record order. Each field starts one position after the
	''' previous one ends, the first at position 1. Size always equals end minus start plus 1.
	''' Resizing any field means shifting the start and end of every later field, or the record
	''' stops lining up.
	''' </summary>
	Public Sub New()

		' The class declares no base type, so this runs Object's constructor before any field
		' layout is built.
		MyBase.New()

		' Each call passes, in order, the field number, the column name, its description, False,
		' the size, 0, the start and end positions, and the data type. The False and the 0 are the
		' same for every field in this record.
		Me.IndicadorRegistro = New Talledex.UAU.Comp.LayoutRegistro(1, "CD_INDICADOR", "Indicador de Registro. Preencher com o valor correto referente ao tipo de Serviço (Vide tabela2).", False, 1, 0, 1, 1, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' Positions 1 and 2 each hold one character, but only the second is typed Numerico, so the
		' layout type is one digit while the indicator may be any character.
		Me.TipoLayout = New Talledex.UAU.Comp.LayoutRegistro(2, "NR_LAYOUT", "Indicador do Tipo do Layout. Preencher com o valor correto referente ao tipo de Serviço (Vide tabela 3).", False, 1, 0, 2, 2, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		' Example: size 10 spans positions 3 to 12, which is exactly the length of a date
		' written as DD/MM/AAAA.
		Me.DataEmissaoNF = New Talledex.UAU.Comp.LayoutRegistro(3, "DT_EMISSAO_NF", "Data da Prestação do Serviço. Valor no formato DD/MM/AAAA.", False, 10, 0, 3, 12, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Data)
		' The series at 23 to 32 sits between the initial number (13 to 22) and the final number
		' (33 to 42). Both numbers are 10 Numerico positions, while the series is Alfanumerico
		' because it may carry letters.
		Me.NumeroNFInicial = New Talledex.UAU.Comp.LayoutRegistro(4, "NR_DOC_NF_INICIAL", "Número da Nota Fiscal Inicial. Use somente números.", False, 10, 0, 13, 22, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		Me.SerieNF = New Talledex.UAU.Comp.LayoutRegistro(5, "NR_DOC_NF_SERIE", "Série da Nota Fiscal. Pode conter somente números e/ou letras.", False, 10, 0, 23, 32, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		Me.NumeroNFFinal = New Talledex.UAU.Comp.LayoutRegistro(6, "NR_DOC_NF_FINAL", "Número da Nota Fiscal Final. Use somente números.", False, 10, 0, 33, 42, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		' Like the other one-position code fields in this record, the invoice type is typed
		' Alfanumerico, so its type does not restrict it to digits.
		Me.TipoNF = New Talledex.UAU.Comp.LayoutRegistro(7, "TP_DOC_NF", "Tipo da Nota Fiscal.", False, 1, 0, 43, 43, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' Both amounts are typed Numerico over 12 positions (44 to 55, then 56 to 67), so they
		' go out as digits only, as the description requires.
		Me.ValorNF = New Talledex.UAU.Comp.LayoutRegistro(8, "VL_DOC_NF", "Valor da Nota Fiscal. Sem pontos ou vírgulas.", False, 12, 0, 44, 55, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		Me.BaseCalculo = New Talledex.UAU.Comp.LayoutRegistro(9, "VL_BASE_CALCULO", "Base de Cálculo. Sem pontos ou vírgulas.", False, 12, 0, 56, 67, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		' The activity code takes 20 Alfanumerico positions, since 87 - 68 + 1 = 20. The
		' one-position flags for an established party and the place of service follow at 88 and
		' 89.
		Me.Atividade = New Talledex.UAU.Comp.LayoutRegistro(10, "CD_ATIVIDADE", "Atividade ou Serviço prestado.", False, 20, 0, 68, 87, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		Me.PrestadorTomadorEstabelecido = New Talledex.UAU.Comp.LayoutRegistro(11, "CD_PREST_TOM_ESTABELECIDO", "Prestador/Tomador estabelecido no município.", False, 1, 0, 88, 88, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		Me.LocalPrestacao = New Talledex.UAU.Comp.LayoutRegistro(12, "CD_LOCAL_PRESTACAO", "Local de prestação do serviço.", False, 1, 0, 89, 89, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' After the observation field, the corporate name has the largest span in the record: 100
		' positions, 90 to 189.
		Me.RazaoSocial = New Talledex.UAU.Comp.LayoutRegistro(13, "NM_RAZAO_SOCIAL", "Razão social do Prestador/Tomador.", False, 100, 0, 90, 189, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' Fourteen positions hold a 14-digit CNPJ; an 11-digit CPF also has to fit in the same
		' span.
		Me.CnpjCpf = New Talledex.UAU.Comp.LayoutRegistro(14, "NR_CNPJ_CPF", "CNPJ/CPF.", False, 14, 0, 190, 203, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		' The registration type is one character at position 204, right after the CNPJ/CPF span.
		' Its values for an individual or a company are not defined here.
		Me.TipoCadastro = New Talledex.UAU.Comp.LayoutRegistro(15, "CD_TIPO_CADASTRO", "Tipo de cadastro (Pessoa Física ou Pessoa Jurídica).", False, 1, 0, 204, 204, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' The municipal registration is split into a 10-position Numerico number at 205 to 214 and
		' a 2-position Alfanumerico check digit at 215 to 216, so the check part can hold
		' non-digits.
		Me.InscricaoMunicipal = New Talledex.UAU.Comp.LayoutRegistro(16, "NR_INSCRICAO_MUNICIPAL", "Inscrição municipal.", False, 10, 0, 205, 214, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		Me.InscricaoMunicipalDV = New Talledex.UAU.Comp.LayoutRegistro(17, "NM_INSCRICAO_MUNICIPAL_DV", "Dígito da inscrição municipal.", False, 2, 0, 215, 216, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' The state registration takes 15 Numerico positions, 217 to 231, and the address block
		' starts right after it.
		Me.InscricaoEstadual = New Talledex.UAU.Comp.LayoutRegistro(18, "NR_INSCRICAO_ESTADUAL", "Inscrição estadual.", False, 15, 0, 217, 231, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		' The address fills positions 232 to 453 over fields 19 to 28. Type and title take 5 each,
		' street 50, complement 40, number 10, postal code 8, district 50, state 2, city 50 and
		' country 2, which sums to 222 = 453 - 232 + 1.
		Me.TipoLogradouro = New Talledex.UAU.Comp.LayoutRegistro(19, "NM_TIPO_LOGRADOURO", "Tipo do logradouro.", False, 5, 0, 232, 236, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		Me.TituloLogradouro = New Talledex.UAU.Comp.LayoutRegistro(20, "NM_TITULO_LOGRADOURO", "Título do logradouro.", False, 5, 0, 237, 241, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		Me.Logradouro = New Talledex.UAU.Comp.LayoutRegistro(21, "NM_LOGRADOURO", "Logradouro.", False, 50, 0, 242, 291, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		Me.ComplementoLogradouro = New Talledex.UAU.Comp.LayoutRegistro(22, "NM_COMPL_LOGRADOURO", "Complemento do logradouro.", False, 40, 0, 292, 331, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' The street number is Alfanumerico rather than Numerico, so values containing letters fit
		' in its 10 positions.
		Me.NumeroLogradouro = New Talledex.UAU.Comp.LayoutRegistro(23, "NR_LOGRADOURO", "Número do logradouro.", False, 10, 0, 332, 341, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' The postal code is 8 Numerico positions, 342 to 349, the length of an eight-digit CEP.
		Me.Cep = New Talledex.UAU.Comp.LayoutRegistro(24, "CD_CEP", "CEP referente ao logradouro.", False, 8, 0, 342, 349, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		Me.Bairro = New Talledex.UAU.Comp.LayoutRegistro(25, "NM_BAIRRO", "Bairro referente ao logradouro.", False, 50, 0, 350, 399, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' State and country are both 2-position Alfanumerico codes, at 400 to 401 and 452 to 453.
		Me.Estado = New Talledex.UAU.Comp.LayoutRegistro(26, "CD_ESTADO", "Estado (UF) referente ao logradouro.", False, 2, 0, 400, 401, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		Me.Cidade = New Talledex.UAU.Comp.LayoutRegistro(27, "NM_CIDADE", "Cidade referente ao logradouro.", False, 50, 0, 402, 451, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		Me.Pais = New Talledex.UAU.Comp.LayoutRegistro(28, "CD_PAIS", "Sigla do país.", False, 2, 0, 452, 453, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' This 4000-position field takes positions 454 to 4453, most of the record. Every
		' later field starts after it, so changing its size moves all of them.
		Me.Observacao = New Talledex.UAU.Comp.LayoutRegistro(29, "NM_OBSERVACAO", "Informações gerais sobre a empresa.", False, 4000, 0, 454, 4453, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' The account plan code and its parent code, fields 30 and 34, each take 80 Alfanumerico
		' positions, at 4454 to 4533 and 4551 to 4630.
		Me.PlanoConta = New Talledex.UAU.Comp.LayoutRegistro(30, "CD_PLANO_CONTA", "Código do item do plano de contas.", False, 80, 0, 4454, 4533, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' The permit field is 15 Numerico positions, 4534 to 4548, for the code of a work
		' registered beforehand on the service's site.
		Me.Alvara = New Talledex.UAU.Comp.LayoutRegistro(31, "CD_ALVARA", "Código da obra previamente cadastrada no site http://portal.gissonline.com.br.", False, 15, 0, 4534, 4548, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		' This class only records the rule that the value is the fixed letter 'R'. The value
		' itself has to be supplied by whatever fills the record.
		Me.OrigemDados = New Talledex.UAU.Comp.LayoutRegistro(32, "IC_ORIGEM_DADOS", "Defina este campo com valor fixo 'R'.", False, 1, 0, 4549, 4549, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' The framing code is a single position at 4550, between the fixed origin letter at 4549
		' and the parent account code starting at 4551.
		Me.Enquadramento = New Talledex.UAU.Comp.LayoutRegistro(33, "IC_ENQUADRAMENTO", "Tabela de Enquadramento.", False, 1, 0, 4550, 4550, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		Me.PlanoContaPai = New Talledex.UAU.Comp.LayoutRegistro(34, "CD_PLANO_CONTA_PAI", "Código da conta mestre no primeiro grau de contas.", False, 80, 0, 4551, 4630, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' Recolhe imposto, Isento and Simples are one-position Alfanumerico flags at 4631, 4654
		' and 4655. Their allowed values are not set by this layout.
		Me.RecolheImposto = New Talledex.UAU.Comp.LayoutRegistro(35, "IC_RECOLHE_IMPOSTO", "Recolhe Imposto.", False, 1, 0, 4631, 4631, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' The rate field is the widest Numerico span in the record: 22 positions from 4632 to
		' 4653, nearly twice the 12 used for the invoice amount and the calculation base.
		Me.Aliquota = New Talledex.UAU.Comp.LayoutRegistro(36, "VL_ALIQUOTA", "Valor alíquota.", False, 22, 0, 4632, 4653, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Numerico)
		Me.Isento = New Talledex.UAU.Comp.LayoutRegistro(37, "FL_ISENTO", "Isenção de Inscrição Estadual.", False, 1, 0, 4654, 4654, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)
		' This field ends at position 4655, which makes the full record 4655 characters long.
		Me.Simples = New Talledex.UAU.Comp.LayoutRegistro(38, "FL_SIMPLES", "Prestador optante pelo simples nacional.", False, 1, 0, 4655, 4655, Talledex.UAU.Comp.LayoutRegistro.TipoCampo.Alfanumerico)

	End Sub
#End Region

End Class
