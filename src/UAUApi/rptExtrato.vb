' Holds the instance state and layout controls of a subclass of the ActiveReports SectionReport,
' declared Partial so that other parts of the same type can add behaviour. The data fields are
' plain private members: a configuration DataSet, three DataTables, two Boolean flags, a Byte and
' a Date. The control fields are split between WithEvents fields, which Handles clauses can
' target, and plain fields, which can only be wired with AddHandler. Every section field and
' SubReport field is declared WithEvents, so their events can be bound declaratively.
#Region "Imports"

Imports System.Security
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Page
Imports GrapeCity.ActiveReports.Extensibility.Document
Imports GrapeCity.ActiveReports.SectionReportModel

Imports Uau.Comp
Imports Uau.Comum.Extensions
Imports Uau.DAL
Imports Uau.DadosSistema.ConfiguracoesExtratoSingleton
Imports UAU.Financeiro.Negocio

#End Region ' Imports

#Region "Constantes"

#End Region ' Constantes

Partial Public Class rptExtrato
    Inherits SectionReport

#Region "Membros privados"

    ''' <summary>
    ''' The configuration DataSet and the DataTables below start as Nothing, so reading their Tables
    ''' or Rows before assignment throws NullReferenceException.
    ''' </summary>
    Private _ConfigExtrato As DataSet
    ''' <summary>
    ''' Each of these tables is a separate field, and nothing in its declaration links it to the
    ''' Tables collection of _ConfigExtrato, so assigning one does not add it to that DataSet and
    ''' each must be assigned on its own.
    ''' </summary>
    Private _DtTitular As DataTable
    Private _DtUnidade As DataTable
    Private _DtCabecalho As DataTable
    ''' <summary>
    ''' Boolean flags default to False, so leaving this unset is the same as explicitly turning the
    ''' behaviour off.
    ''' </summary>
    Private _destacarCustas As Boolean
    ''' <summary>
    ''' Byte holds 0 to 255 and starts at 0. CByte or checked arithmetic that produces a value
    ''' outside that range throws OverflowException instead of wrapping.
    ''' </summary>
    Private _tipoVenda As Byte
    ''' <summary>
    ''' Until assigned this holds Date.MinValue, not the current date, so a calculation that reads
    ''' it first works from that value.
    ''' </summary>
    Private _dataCalculo As Date
    ''' <summary>
    ''' These fields are Private and not Shared, so each rptExtrato instance keeps its own value,
    ''' and a setting made on one report object does not carry over to another.
    ''' </summary>
    Private _residuoVaiComporValorTotal As Boolean

    ''' <summary>
    ''' WithEvents lets a Handles clause bind to this control. Assigning a new object to the field
    ''' moves those handlers to it, and setting it to Nothing detaches them.
    ''' </summary>
    Private WithEvents lblDtProrrogacao As Label
    ''' <summary>
    ''' The date controls are declared as Label and TextBox pairs for prorrogação, competência and
    ''' depósito. The pairing exists only in the names, and nothing in the declarations links a
    ''' label to its text box.
    ''' </summary>
    Private WithEvents txtDtProrrogacao As TextBox
    Private WithEvents lblDtCompetencia As Label
    Private WithEvents txtDtCompetencia As TextBox
    Private WithEvents lblDtDeposito As Label
    Private WithEvents txtDtDeposito As TextBox
    ''' <summary>
    ''' A GroupHeader and a GroupFooter bracket the rows of one group, so a control placed in the
    ''' footer prints once per group break rather than once per record.
    ''' </summary>
    Private WithEvents GrpCustas As GroupHeader
    Private WithEvents GFtrCustas As GroupFooter
    ''' <summary>
    ''' A SubReport control renders the report assigned to its Report property each time its
    ''' containing section prints, so the subreport output repeats once per occurrence of that
    ''' section.
    ''' </summary>
    Private WithEvents subCustas As SubReport
    Private WithEvents GrpSubParcela As GroupHeader
    Private WithEvents GFtrSubParcela As GroupFooter
    Private WithEvents lblSubTotalParcelas As Label
    Private WithEvents txtSubTotalParc As TextBox
    Private WithEvents txtSubTotalPrincipal As TextBox
    Private WithEvents LblCessaoDireito As Label
    Private WithEvents lblMostrarValAPag As Label
    Private WithEvents txtSaldoCessaoDireito As TextBox
    Private WithEvents Label11 As Label
    Private WithEvents Label12 As Label
    Private WithEvents txtTotNConf As TextBox
    Private WithEvents Label13 As Label
    Private WithEvents txtTotARNConf As TextBox
    Private WithEvents Line6 As Line
    ''' <summary>
    ''' VB identifiers are case-insensitive, so TXTMENSAGEM and txtMensagem name the same member,
    ''' and declaring a second field in another casing would be a duplicate-declaration error.
    ''' </summary>
    Private WithEvents TXTMENSAGEM As TextBox
    Private WithEvents lblRecebidoERecOutros As Label
    Private WithEvents txtRecebidoERecOutros As TextBox
    Private WithEvents lblRecECessaDireitoAReceber As Label
    Private WithEvents txtRecECessaDireitoAReceber As TextBox
    Private WithEvents txtPrincipal As TextBox
    Private WithEvents lblPrincipal As Label
    Private WithEvents txtJurosParcela As TextBox
    Private WithEvents lblJurParc As Label
    ''' <summary>
    ''' Totals come in Pagas, Rec and Ger triplets for each amount. Adding or removing a column
    ''' means touching all three fields, plus the matching triplets declared further down.
    ''' </summary>
    Private WithEvents txtTotalPrincipalPagas As TextBox
    Private WithEvents txtTotalPrincipalRec As TextBox
    Private WithEvents txtTotalPrincipalGer As TextBox
    Private WithEvents txtTotalJurParcPagas As TextBox
    Private WithEvents txtTotalJurParcRec As TextBox
    Private WithEvents txtTotalJurParcGer As TextBox
    Private WithEvents Label14 As Label
    Private WithEvents Label15 As Label
    ''' <summary>
    ''' TextBox1 to TextBox5 sit beside Label15 to Label19. Their names give no role, so any link
    ''' between them rests on layout and code, not on the declarations.
    ''' </summary>
    Private WithEvents TextBox1 As TextBox
    Private WithEvents Label16 As Label
    Private WithEvents TextBox2 As TextBox
    Private WithEvents Label17 As Label
    Private WithEvents TextBox3 As TextBox
    Private WithEvents Label18 As Label
    Private WithEvents TextBox4 As TextBox
    Private WithEvents Label19 As Label
    Private WithEvents TextBox5 As TextBox
    Private WithEvents txtMostrarValAPag As TextBox
    ''' <summary>
    ''' A Handles clause that names a report section, for its Format or BeforePrint event, compiles
    ''' only while the section stays WithEvents.
    ''' </summary>
    Private WithEvents CabecalhoPagina As PageHeader
    Private WithEvents GrpCliente As GroupHeader
    Private WithEvents GrpTitular As GroupHeader
    Private WithEvents subTitular As SubReport
    Private WithEvents GFtrTitular As GroupFooter
    Private WithEvents GrpProd As GroupHeader
    Private WithEvents GrpAno As GroupHeader
    ''' <summary>
    ''' In a SectionReport the Detail section prints once per data record, and the group headers and
    ''' footers declared around it wrap runs of those records.
    ''' </summary>
    Private WithEvents Detalhe As Detail
    Private WithEvents GFtrAno As GroupFooter
    Private WithEvents GFtrProd As GroupFooter
    Private WithEvents GFtrCliente As GroupFooter
    ''' <summary>
    ''' A PageFooter prints at the bottom of every rendered page, so anything placed in it repeats
    ''' on each page of the output.
    ''' </summary>
    Private WithEvents RodapePagina As PageFooter
    ''' <summary>
    ''' Fields without WithEvents cannot be named in a Handles clause, so any event on these
    ''' controls must be wired with AddHandler.
    ''' </summary>
    Private LinhaCabecalho1 As Line
    Private LinhaCabecalho2 As Line
    Private imgLogoEmp As Picture
    Private txtHoras As TextBox
    Private Label43 As Label
    Private Label40 As Label
    Private txtDtBase As TextBox
    Private LabelUsu As Label
    Private txtUsuarioRel As TextBox
    Private lblCabecalho As Label
    Private Label0 As Label
    Private txtCliente As TextBox
    Private Label1 As Label
    Private txtVenda As TextBox
    Private Label2 As Label
    Private txtDtVenda As TextBox
    Private Label3 As Label
    Private txtEmpreend As TextBox
    Private Line1 As Line
    Private Label44 As Label
    Private txtEnd As TextBox
    Private Label45 As Label
    Private txtSetor As TextBox
    Private Label46 As Label
    Private txtCidade As TextBox
    Private Label47 As Label
    ''' <summary>
    ''' Field1 and Field2 are TextBoxes despite their generic names, and are used as they stand.
    ''' </summary>
    Private Field1 As TextBox
    Private Label48 As Label
    Private Field2 As TextBox
    Private lblParcela As Label
    Private lblDtVencimento As Label
    Private lblValorParcela As Label
    Private lblDtRecebimento As Label
    Private lblPrincipalJuros As Label
    Private lblCorrecao As Label
    Private lblMulta As Label
    Private lblJurosPorAtraso As Label
    Private lblAcrescimo As Label
    Private lblResiduo As Label
    Private Line4 As Line
    Private lblDescontoPorAntecipacao As Label
    Private lblCorrecaoPorAtraso As Label
    Private lblOutros As Label
    Private lblDescricao As Label
    Private lblPrincipalJurosCorrecao As Label
    Private txtDescEmpAtiva As TextBox
    Private txtParcela As TextBox
    Private txtDtVencimento As TextBox
    Private txtValorParcela As TextBox
    Private txtDtRecebimento As TextBox
    Private txtPrincipalJuros As TextBox
    Private txtCorrecao As TextBox
    Private txtMulta As TextBox
    Private txtJurosPorAtraso As TextBox
    Private txtAcrescimo As TextBox
    Private txtOutros As TextBox
    Private txtDescontoPorAntecipacao As TextBox
    Private txtResiduo As TextBox
    Private txtCorrecaoPorAtraso As TextBox
    Private txtDescricao As TextBox
    Private txtPrincipalJurosCorrecao As TextBox
    Private lblAno As Label
    Private txtAno As TextBox
    Private lblTotPago As Label
    Private txtTotPago As TextBox
    Private Line2 As Line
    Private lblTotPagas As Label
    Private lblTotRec As Label
    Private lblTotGer As Label
    Private txtTotalValorParcelaGer As TextBox
    Private txtTotalCorrecaoGer As TextBox
    Private txtTotalMultaGer As TextBox
    Private txtTotalJurosPorAtrasoGer As TextBox
    Private txtTotalAcrescimoGer As TextBox
    Private txtTotalDescontoPorAntecipacaoGer As TextBox
    Private txtTotalResiduoGer As TextBox
    Private txtTotalCorrecaoPorAtrasoGer As TextBox
    Private txtTotalOutrosGer As TextBox
    ''' <summary>
    ''' This field shares its name with its type. In an expression inside the class, the bare name
    ''' Line means this field, while in an As clause it still names the control type, which is why
    ''' the later Line fields still compile.
    ''' </summary>
    Private Line As Line
    Private txtTotalPrincipalJurosGer As TextBox
    Private txtTotalPrincipalJurosCorrecaoGer As TextBox
    Private lblRodape As Label
    Private txtNumeroPagina As TextBox
    Private lblPagina As Label
    ''' <summary>
    ''' Whether a field is WithEvents is decided per declaration, and this stretch mixes plain and
    ''' WithEvents fields, so check each one before naming it in a Handles clause.
    ''' </summary>
    Private WithEvents Label4 As Label
    Private WithEvents Label5 As Label
    Private WithEvents Label6 As Label
    Private WithEvents Label7 As Label
    Private WithEvents Label8 As Label
    Private WithEvents Label9 As Label
    Private WithEvents Label10 As Label
    ''' <summary>
    ''' This header, subreport and footer form a second group-plus-subreport block, built the same
    ''' way as the custas block declared earlier.
    ''' </summary>
    Private WithEvents GrpUnidades As GroupHeader
    Private WithEvents sbrUnidades As SubReport
    Private WithEvents GFtrUnidades As GroupFooter
    Private WithEvents Line5 As Line
    Private WithEvents Line3 As Line
    Private WithEvents lblTotAPagar As Label
    Private WithEvents txtTotAPagar As TextBox
    ''' <summary>
    ''' linhaRodape is a plain field, unlike the WithEvents lines Line3 and Line5 just above, so any
    ''' handler on it must use AddHandler.
    ''' </summary>
    Private linhaRodape As Line
    ''' <summary>
    ''' The Pagas and Rec totals below do not appear in matched order. For example, the Outros pair
    ''' is split and the DescontoPorAntecipacao and Residuo fields are interleaved, so search by the
    ''' full name when editing a pair.
    ''' </summary>
    Private txtTotalPrincipalJurosCorrecaoRec As TextBox
    Private txtTotalPrincipalJurosCorrecaoPagas As TextBox
    Private txtTotalValorParcelaPagas As TextBox
    Private txtTotalValorParcelaRec As TextBox
    Private txtTotalPrincipalJurosPagas As TextBox
    Private txtTotalPrincipalJurosRec As TextBox
    Private txtTotalCorrecaoPagas As TextBox
    Private txtTotalCorrecaoRec As TextBox
    Private txtTotalMultaPagas As TextBox
    Private txtTotalMultaRec As TextBox
    Private txtTotalJurosPorAtrasoPagas As TextBox
    Private txtTotalJurosPorAtrasoRec As TextBox
    Private txtTotalAcrescimoPagas As TextBox
    Private txtTotalAcrescimoRec As TextBox
    Private txtTotalOutrosPagas As TextBox
    ''' <summary>
    ''' The antecipação discount total is declared for Rec and Pagas here, while its Ger counterpart
    ''' is declared with the other Ger totals above.
    ''' </summary>
    Private txtTotalDescontoPorAntecipacaoRec As TextBox
    Private txtTotalResiduoRec As TextBox
    Private txtTotalOutrosRec As TextBox
    Private txtTotalDescontoPorAntecipacaoPagas As TextBox
    Private txtTotalResiduoPagas As TextBox
    Private txtTotalCorrecaoPorAtrasoPagas As TextBox
    Private txtTotalCorrecaoPorAtrasoRec As TextBox

#End Region ' Membros privados

#Region "Construtores"

#End Region ' Construtores

#Region "Sub Reports"

#End Region ' Sub Reports

End Class
