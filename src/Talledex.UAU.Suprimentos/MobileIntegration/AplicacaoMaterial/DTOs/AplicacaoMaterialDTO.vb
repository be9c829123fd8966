' Declares plain data classes made only of auto-implemented properties, with no constructors,
' methods or validation, so each value holds only what the caller assigns. None of these classes
' refers to another. Properties left unset keep their type defaults: zero for numbers, Nothing for
' strings, False for Booleans, and DateTime.MinValue for dates.
Namespace MobileIntegration.AplicacaoMaterial.DTOs
    ''' <summary>
    ''' Total is stored on its own and is not computed from Qtde_Est or ValPrecoUnit_est; readers
    ''' see whatever the filling code assigned.
    ''' </summary>
    Public Class InsumoEstoqueProcessoDTO
        Public Property NumCot_Est As Integer
        Public Property NumOC_Est As Integer
        Public Property NumProc_Est As Integer
        Public Property NumEst_Est As Integer
        Public Property CapAplic_Ins As String
        Public Property DescCap As String
        Public Property Qtde_Est As Double
        Public Property ValPrecoUnit_est As Double
        Public Property Total As Double
        Public Property DataCad_Ent As DateTime
    End Class
    Public Class SaidaProcessoDTO
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Processo As Integer
        Public Property Insumo As String
        Public Property MesPL As DateTime
    End Class
    Public Class ItemProcessoFechamentoDTO
        Public Property Qtde_itsi As Double
        Public Property PLMes_itsi As DateTime
        Public Property Comp_itsi As String
        Public Property InsumoPL_itsi As String
        Public Property Item_Itsi As String
        ''' <summary>
        ''' Contrato_itsi and Prod_itsi are Integer here but String in MesDestinoDTO, so copying
        ''' values between the two classes converts between number and text.
        ''' </summary>
        Public Property Contrato_itsi As Integer
        Public Property Prod_itsi As Integer
        Public Property QtdeProc_item As Double
        Public Property FatorSIItem As Double

        Public Property Preco_itsi As Double
        Public Property InsumoProc_itsi As String
    End Class

    Public Class ItemProcSIDTO

        Public Property QtdeProc_Item As Double
        Public Property ValUnitProc_Item As Double
        ''' <summary>
        ''' Byte limits G1G2_ins to 0 through 255.
        ''' </summary>
        Public Property G1G2_ins As Byte
        ''' <summary>
        ''' SubTotal_Item, Total_Item and ValDiferenca_Item are plain stored values; nothing here
        ''' ties them to each other or to QtdeProc_Item and ValUnitProc_Item.
        ''' </summary>
        Public Property SubTotal_Item As Double
        Public Property Total_Item As Double
        Public Property ValDiferenca_Item As Double

        Public Property PrecoSi As Double
    End Class
    Public Class CasaDecimalProcessoDTO

        Public Property Preco As Integer
        Public Property Quantidade As Integer
        Public Property Departamento As String

        ''' <summary>
        ''' Loaded starts False and nothing in this class sets it, so it reads True only after a
        ''' caller assigns it.
        ''' </summary>
        Public Property Loaded As Boolean
    End Class
    Public Class MesDestinoDTO
        Public Property G1G2_ins As Byte
        Public Property UnidProc_item As String
        Public Property Unid_ins As String

        ''' <summary>
        ''' ValorSIPorc and ValorSIPorcOriginal are separate Decimal fields, so changing one never
        ''' updates the other; unlike the Double fields in the classes above, these use Decimal.
        ''' </summary>
        Public Property ValorSIPorc As Decimal

        ''' <summary>
        ''' TotalQtdeValorSIMes is text while QtdeValorSI is Decimal, so any arithmetic on it needs
        ''' parsing first.
        ''' </summary>
        Public Property TotalQtdeValorSIMes As String
        Public Property PlMes_itsi As DateTime
        Public Property Contrato_itsi As String
        Public Property Prod_itsi As String
        Public Property Item_itsi As String
        Public Property Comp_itsi As String
        Public Property InsumoPl_itsi As String

        Public Property QtdeValorSI As Decimal
        Public Property ValorSIPorcOriginal As Decimal

    End Class
    ''' <summary>
    ''' Each flag is an independent Boolean that starts False, so a new instance has every option
    ''' off, and nothing stops several being True together.
    ''' </summary>
    Public Class TipoProcessamentoContabil
        Public Property ContasPagarPagas As Boolean
        Public Property AgruparDebitosProvisionados As Boolean
        Public Property AcrescimoDesconto As Boolean
        Public Property Depositos As Boolean
        Public Property AgruparCAP As Boolean
        Public Property TransferenciaBancaria As Boolean
        Public Property ControleFinanceiro As Boolean
        Public Property CaixaObra As Boolean
        Public Property ProvisaoVenda As Boolean
        Public Property DescontosImpostos As Boolean
        Public Property ProvisaoJurosCorrecaoVenda As Boolean
        Public Property AplicacaoMaterial As Boolean
        Public Property DepreciacaoPatrimonio As Boolean
        Public Property RepasseAluguel As Boolean
        Public Property FolhaProvisao As Boolean
        Public Property FolhaPagamento As Boolean
        Public Property NaoProcessarFolhaValorLiquido As Boolean
        Public Property ProvisaoFerias13o As Boolean

        Public Property EstornoContasAPagar As Boolean
        Public Property Distrato As Boolean
        Public Property CessaoDireito As Boolean
        Public Property EstornoDeposito As Boolean
        Public Property AjusteProvisaoVendas As Boolean
        Public Property SecuritizacaoEmprestimo As Boolean
        Public Property MapaDeLucroImobiliario As Boolean
        Public Property PermutaDeTerreno As Boolean

        Public Property EquivalenciaPatrimonial As Boolean
        Public Property EquivalenciaPatrimonialCentroCusto As Boolean
        Public Property EquivalenciaPatrimonialConsiderarLancSoc As Boolean

        Public Property EstornoContasPagas As Boolean
        Public Property TaxaDeAdministracaoDeAluguel As Boolean
        Public Property ImpostoRetidoSobreTxAdmAluguel As Boolean
    End Class


End Namespace
