' Describes the database parameters and column names for the "_moa" fields of a table accessed
' through the abstract SqlClientEntity subclass _MapaOrcamentoAtualizado. Parameters exposes
' shared read-only properties. Each one calls UAUADODBUtil.CriaADODBAParameter to build a
' UAUADODB.Parameter named "@" plus a column name, with a data type and numeric arguments.
' MapaOrcamentoAtualizadoColumnNames is marked ComClass and exposes instance properties that
' return those column names as plain strings. The two classes hold no state and depend on no call
' order. They are linked only by spelling: every parameter name in Parameters equals "@" followed
' by the string its same-named property returns in MapaOrcamentoAtualizadoColumnNames.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _MapaOrcamentoAtualizado
     Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class Parameters
        ''' <summary>
        ''' Every property in Parameters has the same shape. It is Shared and ReadOnly, and its
        ''' getter has no backing field, so the helper is called again on each read and nothing is
        ''' stored in this class between reads. The parameter name passed here must keep the "@"
        ''' prefix and match the column string returned by the same-named property of
        ''' MapaOrcamentoAtualizadoColumnNames character for character. Renaming one side alone
        ''' separates the two.
        ''' </summary>
        Public Shared ReadOnly Property ValTotRecContrPeriodoDescontoCusta_moa() As UAUADODB.Parameter
            Get
                ' Most money-like values here are passed as UAUADODB.DataTypeEnum.adDouble with
                ' the pair 18, 6. Only the four Porc rates and the two accumulated short- and
                ' long-term values use a different second number, so a new value column copied
                ' from this line inherits 18, 6.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotRecContrPeriodoDescontoCusta_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' This property and the five after it complete the ValTotRecContrPeriodo family in
        ''' Parameters, in this order: JurosAtraso, Multa, CorrecaoAtraso, Desconto,
        ''' DescontoCondicional. Their getters differ only in the name string.
        ''' </summary>
        Public Shared ReadOnly Property ValTotRecContrPeriodoJurosAtraso_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotRecContrPeriodoJurosAtraso_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' The only difference from the neighbouring getters is the name literal. When copying this
        ''' block, the property name and the "@" string must both be changed, or two properties will
        ''' produce the same parameter name.
        ''' </summary>
        Public Shared ReadOnly Property ValTotRecContrPeriodoMulta_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotRecContrPeriodoMulta_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' CorrecaoAtraso is a separate column from the plain ValTotRecContrPeriodoCorrecao_moa
        ''' name listed in MapaOrcamentoAtualizadoColumnNames. Parameters provides the Atraso
        ''' variant only.
        ''' </summary>
        Public Shared ReadOnly Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotRecContrPeriodoCorrecaoAtraso_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Desconto, DescontoCusta and DescontoCondicional are three distinct parameters with
        ''' distinct names. A caller that fills one does not fill the others.
        ''' </summary>
        Public Shared ReadOnly Property ValTotRecContrPeriodoDesconto_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotRecContrPeriodoDesconto_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' DescontoCondicional is the last ValTotRecContrPeriodo entry in Parameters. The
        ''' Principal, Juros, Correcao, TaxaBoleto and Acrescimo names exist only as strings in
        ''' MapaOrcamentoAtualizadoColumnNames and have no property here.
        ''' </summary>
        Public Shared ReadOnly Property ValTotRecContrPeriodoDescontoCondicional_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotRecContrPeriodoDescontoCondicional_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' Unlike the adDouble entries, this getter calls the helper with a System.Data SqlDbType
        ''' and a single 0 instead of a type plus two numbers. SqlDbType.TinyInt covers the range 0
        ''' to 255, so a value of 256 or a negative value does not fit this parameter's declared
        ''' type.
        ''' </summary>
        Public Shared ReadOnly Property TipoRegraCurtoLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoRegraCurtoLongoPrazo_moa", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' This getter and the next are the only ones passing 18, 2 rather than 18, 6 with
        ''' adDouble. A new value column that should behave like these two needs the same pair.
        ''' </summary>
        Public Shared ReadOnly Property ValorCurtoPrazoAcumulado_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorCurtoPrazoAcumulado_moa", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property
        ''' <summary>
        ''' Pairs with ValorCurtoPrazoAcumulado_moa above. Both use identical type arguments, so
        ''' they differ only by name.
        ''' </summary>
        Public Shared ReadOnly Property ValorLongoPrazoAcumulado_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorLongoPrazoAcumulado_moa", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property
        ''' <summary>
        ''' SqlDbType.Bit with 0, like ConsiderarCurvaDeObra_moa below, gives a parameter whose
        ''' declared type holds only 0 or 1. It is the SQL counterpart of a Boolean.
        ''' </summary>
        Public Shared ReadOnly Property Status_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_moa", SqlDbType.Bit, 0)
            End Get
        End Property
        ''' <summary>
        ''' This is the second and last Bit flag in Parameters. Its name keeps the mixed casing
        ''' "CurvaDeObra", which must match the column string exactly.
        ''' </summary>
        Public Shared ReadOnly Property ConsiderarCurvaDeObra_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ConsiderarCurvaDeObra_moa", SqlDbType.Bit, 0)
            End Get
        End Property
        ''' <summary>
        ''' The lower-case "ini" in this name appears the same way in the matching column-name
        ''' string. Normalising the casing on one side only would break the equality between the
        ''' parameter name and "@" plus the column string.
        ''' </summary>
        Public Shared ReadOnly Property ValTotiniReceitaContrato_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotiniReceitaContrato_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' The four getters from here to ValTotAjusteRecebimento_moa are plain adDouble entries
        ''' with 18, 6. They are listed in the same order as their column-name counterparts further
        ''' down.
        ''' </summary>
        Public Shared ReadOnly Property ValTotSaldoIniRecCorrMes_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotSaldoIniRecCorrMes_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValTotRecebeAcum_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotRecebeAcum_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' ValTotAjusteRecebimento_moa is a separate name from AjusteRecebimento_moa in
        ''' MapaOrcamentoAtualizadoColumnNames. Parameters declares only the ValTot form.
        ''' </summary>
        Public Shared ReadOnly Property ValTotAjusteRecebimento_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotAjusteRecebimento_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' A grid of tax values starts here: IRPJ, PIS, COFINS and CSLL, always in that order, for
        ''' CurtoPrazo, LongoPrazo and AdiantamentoCli. The same three groups then repeat with
        ''' Diferido. That gives 24 adDouble 18, 6 getters whose names differ only in the tax and
        ''' the group.
        ''' </summary>
        Public Shared ReadOnly Property ValIRPJCurtoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIRPJCurtoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValPISCurtoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPISCurtoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' The COFINS getters in every group of the grid sit between PIS and CSLL. Inserting a new
        ''' tax should keep that position pattern consistent with the column-name list.
        ''' </summary>
        Public Shared ReadOnly Property ValCOFINSCurtoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCOFINSCurtoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCSLLCurtoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCSLLCurtoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' The LongoPrazo block mirrors the CurtoPrazo block above line for line. Only the suffix
        ''' of the name string changes.
        ''' </summary>
        Public Shared ReadOnly Property ValIRPJLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIRPJLongoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValPISLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPISLongoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCOFINSLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCOFINSLongoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCSLLLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCSLLLongoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' The AdiantamentoCli group is the third non-Diferido block. Its names end in
        ''' "AdiantamentoCli_moa" without a "Prazo" part.
        ''' </summary>
        Public Shared ReadOnly Property ValIRPJAdiantamentoCli_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIRPJAdiantamentoCli_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValPISAdiantamentoCli_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPISAdiantamentoCli_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCOFINSAdiantamentoCli_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCOFINSAdiantamentoCli_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCSLLAdiantamentoCli_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCSLLAdiantamentoCli_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' The Diferido blocks insert "Diferido" between the tax and the group:
        ''' ValIRPJDiferidoCurtoPrazo_moa, not ValIRPJCurtoPrazoDiferido_moa. The column strings use
        ''' the same word order.
        ''' </summary>
        Public Shared ReadOnly Property ValIRPJDiferidoCurtoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIRPJDiferidoCurtoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValPISDiferidoCurtoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPISDiferidoCurtoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCOFINSDiferidoCurtoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCOFINSDiferidoCurtoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCSLLDiferidoCurtoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCSLLDiferidoCurtoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' This is the LongoPrazo copy of the Diferido block, with the same type arguments as every
        ''' other entry in the tax grid.
        ''' </summary>
        Public Shared ReadOnly Property ValIRPJDiferidoLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIRPJDiferidoLongoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValPISDiferidoLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPISDiferidoLongoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCOFINSDiferidoLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCOFINSDiferidoLongoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCSLLDiferidoLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCSLLDiferidoLongoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' This is the last of the four Diferido AdiantamentoCli entries and the end of the
        ''' 24-entry tax grid.
        ''' </summary>
        Public Shared ReadOnly Property ValIRPJDiferidoAdiantamentoCli_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValIRPJDiferidoAdiantamentoCli_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValPISDiferidoAdiantamentoCli_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPISDiferidoAdiantamentoCli_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCOFINSDiferidoAdiantamentoCli_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCOFINSDiferidoAdiantamentoCli_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValCSLLDiferidoAdiantamentoCli_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValCSLLDiferidoAdiantamentoCli_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' AdicIRPJ has only CurtoPrazo and LongoPrazo variants. Unlike the four taxes above, it
        ''' has no AdiantamentoCli or Diferido forms in Parameters.
        ''' </summary>
        Public Shared ReadOnly Property ValAdicIRPJCurtoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValAdicIRPJCurtoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValAdicIRPJLongoPrazo_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValAdicIRPJLongoPrazo_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' This is a single adDouble 18, 6 entry outside both the tax grid and the
        ''' ValTotRecContrPeriodo family.
        ''' </summary>
        Public Shared ReadOnly Property ValEstornoRecebAcumDistrato_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValEstornoRecebAcumDistrato_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' This and PorcBaseCSLLExcedente_moa and PorcMajoracao_moa pass 18, 15 instead of 18, 6.
        ''' These Porc entries are the only ones with that second number, so a new Porc parameter
        ''' copied from a ValTot line would carry the wrong pair.
        ''' </summary>
        Public Shared ReadOnly Property PorcBaseIRPJExcedente_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcBaseIRPJExcedente_moa", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property PorcBaseCSLLExcedente_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcBaseCSLLExcedente_moa", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        ''' <summary>
        ''' ValLimiteMajoracao_moa sits between two 18, 15 rates but uses 18, 6 like the other Val
        ''' entries. Its arguments follow the Val or Porc prefix, not its position in the list.
        ''' </summary>
        Public Shared ReadOnly Property ValLimiteMajoracao_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValLimiteMajoracao_moa", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' PorcMajoracao_moa is the last entry in Parameters and matches the last property of
        ''' MapaOrcamentoAtualizadoColumnNames.
        ''' </summary>
        Public Shared ReadOnly Property PorcMajoracao_moa() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcMajoracao_moa", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        
    End Class

    <ComClass()> _
    Partial Public Class MapaOrcamentoAtualizadoColumnNames

#Region " Constructors "
        ''' <summary>
        ''' ComClass needs a public parameterless constructor to expose the class to COM clients.
        ''' Removing this Sub or adding required arguments would stop COM creation of
        ''' MapaOrcamentoAtualizadoColumnNames.
        ''' </summary>
        Public Sub New()
            ' This class declares no Inherits, so the explicit base call reaches System.Object's
            ' constructor. No state is set up here or anywhere in the class.
            MyBase.New()
        End Sub
#End Region ' Constructors

#Region " Public Properties "
        ''' <summary>
        ''' Every property in MapaOrcamentoAtualizadoColumnNames returns a string literal equal to
        ''' its own name, for example NumMpprj_moa returns "NumMpprj_moa". They are instance members
        ''' rather than Shared because ComClass exposes instance members to COM and does not expose
        ''' Shared ones.
        ''' </summary>
        Public ReadOnly Property NumMpprj_moa() As String
            Get
                Return "NumMpprj_moa"
            End Get
        End Property
        ''' <summary>
        ''' DataSaldo_moa, UsrCad_moa and DataCad_moa are only name strings. Their values pass
        ''' through callers as whatever type the column holds, since this class returns nothing but
        ''' the name.
        ''' </summary>
        Public ReadOnly Property DataSaldo_moa() As String
            Get
                Return "DataSaldo_moa"
            End Get
        End Property
        Public ReadOnly Property UsrCad_moa() As String
            Get
                Return "UsrCad_moa"
            End Get
        End Property
        Public ReadOnly Property DataCad_moa() As String
            Get
                Return "DataCad_moa"
            End Get
        End Property
        ''' <summary>
        ''' This is the first of several Porc names in the column list. Unlike Parameters, this
        ''' class carries no type information, so a caller using these strings must take the data
        ''' type from elsewhere.
        ''' </summary>
        Public ReadOnly Property PorcCorrecao_moa() As String
            Get
                Return "PorcCorrecao_moa"
            End Get
        End Property
        Public ReadOnly Property ValCustoOrcado_moa() As String
            Get
                Return "ValCustoOrcado_moa"
            End Get
        End Property
        Public ReadOnly Property ValCustoIncorrido_moa() As String
            Get
                Return "ValCustoIncorrido_moa"
            End Get
        End Property
        Public ReadOnly Property ValCustoOrcadoAjuste_moa() As String
            Get
                Return "ValCustoOrcadoAjuste_moa"
            End Get
        End Property
        Public ReadOnly Property ValCustoOrcadoAtualizado_moa() As String
            Get
                Return "ValCustoOrcadoAtualizado_moa"
            End Get
        End Property
        Public ReadOnly Property PorcObraComplet_moa() As String
            Get
                Return "PorcObraComplet_moa"
            End Get
        End Property
        Public ReadOnly Property ValSaldoImovConst_moa() As String
            Get
                Return "ValSaldoImovConst_moa"
            End Get
        End Property
        Public ReadOnly Property ValConstComisMes_moa() As String
            Get
                Return "ValConstComisMes_moa"
            End Get
        End Property
        Public ReadOnly Property ValSaldoComis_moa() As String
            Get
                Return "ValSaldoComis_moa"
            End Get
        End Property
        Public ReadOnly Property PorcCustoImovelVend_moa() As String
            Get
                Return "PorcCustoImovelVend_moa"
            End Get
        End Property
        Public ReadOnly Property ValPermutaTer_moa() As String
            Get
                Return "ValPermutaTer_moa"
            End Get
        End Property
        Public ReadOnly Property ValPermutaBaixa_moa() As String
            Get
                Return "ValPermutaBaixa_moa"
            End Get
        End Property
        Public ReadOnly Property ValSaldoIniComis_moa() As String
            Get
                Return "ValSaldoIniComis_moa"
            End Get
        End Property
        Public ReadOnly Property ValCustoIncorridoAcum_moa() As String
            Get
                Return "ValCustoIncorridoAcum_moa"
            End Get
        End Property
        ''' <summary>
        ''' The Avp names keep their mixed casing, as in "AvpAteHabite_moa" and
        ''' "ValAvpTaxaDesc_moa". The returned literal must match the column exactly wherever the
        ''' string is compared against column names.
        ''' </summary>
        Public ReadOnly Property AvpAteHabite_moa() As String
            Get
                Return "AvpAteHabite_moa"
            End Get
        End Property
        Public ReadOnly Property AvpTipoDesc_moa() As String
            Get
                Return "AvpTipoDesc_moa"
            End Get
        End Property
        Public ReadOnly Property ValAvpTaxaDesc_moa() As String
            Get
                Return "ValAvpTaxaDesc_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotClienteResolucao_moa() As String
            Get
                Return "ValTotClienteResolucao_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotFimCliente_moa() As String
            Get
                Return "ValTotFimCliente_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotFimAdiantCli_moa() As String
            Get
                Return "ValTotFimAdiantCli_moa"
            End Get
        End Property
        Public ReadOnly Property PorcBaseIRPJ_moa() As String
            Get
                Return "PorcBaseIRPJ_moa"
            End Get
        End Property
        Public ReadOnly Property PorcBaseCSLL_moa() As String
            Get
                Return "PorcBaseCSLL_moa"
            End Get
        End Property
        ''' <summary>
        ''' From here the names alternate between a Porc rate and a Val amount per tax:
        ''' PorcAliqIRPJ_moa then ValIrpjImpDif_moa, and the same for CSLL, PIS and COFINS. "Irpj"
        ''' is lower-case in some names and upper-case in others, and each literal keeps its own
        ''' casing.
        ''' </summary>
        Public ReadOnly Property PorcAliqIRPJ_moa() As String
            Get
                Return "PorcAliqIRPJ_moa"
            End Get
        End Property
        Public ReadOnly Property ValIrpjImpDif_moa() As String
            Get
                Return "ValIrpjImpDif_moa"
            End Get
        End Property
        Public ReadOnly Property PorcAliqCSLL_moa() As String
            Get
                Return "PorcAliqCSLL_moa"
            End Get
        End Property
        Public ReadOnly Property ValCSLLImpDif_moa() As String
            Get
                Return "ValCSLLImpDif_moa"
            End Get
        End Property
        Public ReadOnly Property PorcAliqPIS_moa() As String
            Get
                Return "PorcAliqPIS_moa"
            End Get
        End Property
        Public ReadOnly Property ValPISImpDif_moa() As String
            Get
                Return "ValPISImpDif_moa"
            End Get
        End Property
        Public ReadOnly Property PorcAliqCOFINS_moa() As String
            Get
                Return "PorcAliqCOFINS_moa"
            End Get
        End Property
        Public ReadOnly Property ValCOFINSImpDif_moa() As String
            Get
                Return "ValCOFINSImpDif_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrAcumulada_moa() As String
            Get
                Return "ValTotRecContrAcumulada_moa"
            End Get
        End Property
        ''' <summary>
        ''' The AdicIRPJ names here use a different spelling pattern from the Parameters entries:
        ''' ValAdicIrpjImpDif_moa with lower-case "Irpj", against ValAdicIRPJCurtoPrazo_moa further
        ''' down.
        ''' </summary>
        Public ReadOnly Property ValLimiteAdicIRPJ_moa() As String
            Get
                Return "ValLimiteAdicIRPJ_moa"
            End Get
        End Property
        Public ReadOnly Property PorcAliqAdicIRPJ_moa() As String
            Get
                Return "PorcAliqAdicIRPJ_moa"
            End Get
        End Property
        Public ReadOnly Property ValAdicIrpjImpDif_moa() As String
            Get
                Return "ValAdicIrpjImpDif_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrMes_moa() As String
            Get
                Return "ValTotRecContrMes_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotFimClienteMes_moa() As String
            Get
                Return "ValTotFimClienteMes_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrMesDistrato_moa() As String
            Get
                Return "ValTotRecContrMesDistrato_moa"
            End Get
        End Property
        ''' <summary>
        ''' These four ResultadoDif names follow the same tax order as the ImpDif names above (Irpj,
        ''' CSLL, PIS, COFINS), which differs from the IRPJ, PIS, COFINS, CSLL order used in the tax
        ''' grid.
        ''' </summary>
        Public ReadOnly Property ValIrpjResultadoDif_moa() As String
            Get
                Return "ValIrpjResultadoDif_moa"
            End Get
        End Property
        Public ReadOnly Property ValCSLLResultadoDif_moa() As String
            Get
                Return "ValCSLLResultadoDif_moa"
            End Get
        End Property
        Public ReadOnly Property ValPISResultadoDif_moa() As String
            Get
                Return "ValPISResultadoDif_moa"
            End Get
        End Property
        Public ReadOnly Property ValCOFINSResultadoDif_moa() As String
            Get
                Return "ValCOFINSResultadoDif_moa"
            End Get
        End Property
        ''' <summary>
        ''' The casing "RETposHabitese" and "AVPpeloPOC" is kept in the returned strings, so a
        ''' case-sensitive lookup must use these exact forms.
        ''' </summary>
        Public ReadOnly Property CalculaRETposHabitese_moa() As String
            Get
                Return "CalculaRETposHabitese_moa"
            End Get
        End Property
        Public ReadOnly Property CalculoAVPpeloPOC_moa() As String
            Get
                Return "CalculoAVPpeloPOC_moa"
            End Get
        End Property
        Public ReadOnly Property PorcProvManutencao_moa() As String
            Get
                Return "PorcProvManutencao_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotClienteResolucaoLongo_moa() As String
            Get
                Return "ValTotClienteResolucaoLongo_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamento_moa() As String
            Get
                Return "ValTotCustoIncorridoJurosFinanciamento_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As String
            Get
                Return "ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa"
            End Get
        End Property
        ''' <summary>
        ''' The ValTotRecContrPeriodo names for Principal, Juros and Correcao, and later TaxaBoleto
        ''' and Acrescimo, have column strings here but no matching property in Parameters.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoPrincipal_moa() As String
            Get
                Return "ValTotRecContrPeriodoPrincipal_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrPeriodoJuros_moa() As String
            Get
                Return "ValTotRecContrPeriodoJuros_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrPeriodoCorrecao_moa() As String
            Get
                Return "ValTotRecContrPeriodoCorrecao_moa"
            End Get
        End Property
        Public ReadOnly Property ValProvManutAcumulado_moa() As String
            Get
                Return "ValProvManutAcumulado_moa"
            End Get
        End Property
        Public ReadOnly Property ValProvMntApropriadaAcumulado_moa() As String
            Get
                Return "ValProvMntApropriadaAcumulado_moa"
            End Get
        End Property
        ''' <summary>
        ''' ConsiderarPermutaBaseImposto_moa and UtilizarConfigRETVenda_moa are only name strings
        ''' here. Only Status_moa and ConsiderarCurvaDeObra_moa have Bit parameters declared in
        ''' Parameters.
        ''' </summary>
        Public ReadOnly Property ConsiderarPermutaBaseImposto_moa() As String
            Get
                Return "ConsiderarPermutaBaseImposto_moa"
            End Get
        End Property
        Public ReadOnly Property PorcCIV_moa() As String
            Get
                Return "PorcCIV_moa"
            End Get
        End Property
        Public ReadOnly Property AjusteRecebimento_moa() As String
            Get
                Return "AjusteRecebimento_moa"
            End Get
        End Property
        Public ReadOnly Property TipoDataDeposito_moa() As String
            Get
                Return "TipoDataDeposito_moa"
            End Get
        End Property
        Public ReadOnly Property UtilizarConfigRETVenda_moa() As String
            Get
                Return "UtilizarConfigRETVenda_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecebeMes_moa() As String
            Get
                Return "ValTotRecebeMes_moa"
            End Get
        End Property
        ''' <summary>
        ''' The ImpCorrente names follow the same Irpj, CSLL, PIS, COFINS order as the ImpDif and
        ''' ResultadoDif groups above.
        ''' </summary>
        Public ReadOnly Property ValIrpjImpCorrente_moa() As String
            Get
                Return "ValIrpjImpCorrente_moa"
            End Get
        End Property
        Public ReadOnly Property ValCSLLImpCorrente_moa() As String
            Get
                Return "ValCSLLImpCorrente_moa"
            End Get
        End Property
        Public ReadOnly Property ValPISImpCorrente_moa() As String
            Get
                Return "ValPISImpCorrente_moa"
            End Get
        End Property
        Public ReadOnly Property ValCOFINSImpCorrente_moa() As String
            Get
                Return "ValCOFINSImpCorrente_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrPeriodoTaxaBoleto_moa() As String
            Get
                Return "ValTotRecContrPeriodoTaxaBoleto_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrPeriodoAcrescimo_moa() As String
            Get
                Return "ValTotRecContrPeriodoAcrescimo_moa"
            End Get
        End Property
        ''' <summary>
        ''' From this property to the end of the class, each name has a same-named property in
        ''' Parameters whose parameter name is "@" plus this string. Changing a literal in this
        ''' range requires the same change there.
        ''' </summary>
        Public ReadOnly Property ValTotRecContrPeriodoDescontoCusta_moa() As String
            Get
                Return "ValTotRecContrPeriodoDescontoCusta_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrPeriodoJurosAtraso_moa() As String
            Get
                Return "ValTotRecContrPeriodoJurosAtraso_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrPeriodoMulta_moa() As String
            Get
                Return "ValTotRecContrPeriodoMulta_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As String
            Get
                Return "ValTotRecContrPeriodoCorrecaoAtraso_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrPeriodoDesconto_moa() As String
            Get
                Return "ValTotRecContrPeriodoDesconto_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecContrPeriodoDescontoCondicional_moa() As String
            Get
                Return "ValTotRecContrPeriodoDescontoCondicional_moa"
            End Get
        End Property
        ''' <summary>
        ''' The column string has no type, but the matching parameter is SqlDbType.TinyInt, so the
        ''' value stored under this name must stay within 0 to 255.
        ''' </summary>
        Public ReadOnly Property TipoRegraCurtoLongoPrazo_moa() As String
            Get
                Return "TipoRegraCurtoLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValorCurtoPrazoAcumulado_moa() As String
            Get
                Return "ValorCurtoPrazoAcumulado_moa"
            End Get
        End Property
        Public ReadOnly Property ValorLongoPrazoAcumulado_moa() As String
            Get
                Return "ValorLongoPrazoAcumulado_moa"
            End Get
        End Property
        ''' <summary>
        ''' This string and ConsiderarCurvaDeObra_moa below name the two columns whose parameters
        ''' are SqlDbType.Bit.
        ''' </summary>
        Public ReadOnly Property Status_moa() As String
            Get
                Return "Status_moa"
            End Get
        End Property
        Public ReadOnly Property ConsiderarCurvaDeObra_moa() As String
            Get
                Return "ConsiderarCurvaDeObra_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotiniReceitaContrato_moa() As String
            Get
                Return "ValTotiniReceitaContrato_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotSaldoIniRecCorrMes_moa() As String
            Get
                Return "ValTotSaldoIniRecCorrMes_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotRecebeAcum_moa() As String
            Get
                Return "ValTotRecebeAcum_moa"
            End Get
        End Property
        Public ReadOnly Property ValTotAjusteRecebimento_moa() As String
            Get
                Return "ValTotAjusteRecebimento_moa"
            End Get
        End Property
        ''' <summary>
        ''' The column names of the tax grid repeat the 24-entry order of Parameters: IRPJ, PIS,
        ''' COFINS, CSLL for CurtoPrazo, LongoPrazo and AdiantamentoCli, then the same three groups
        ''' with Diferido.
        ''' </summary>
        Public ReadOnly Property ValIRPJCurtoPrazo_moa() As String
            Get
                Return "ValIRPJCurtoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValPISCurtoPrazo_moa() As String
            Get
                Return "ValPISCurtoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValCOFINSCurtoPrazo_moa() As String
            Get
                Return "ValCOFINSCurtoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValCSLLCurtoPrazo_moa() As String
            Get
                Return "ValCSLLCurtoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValIRPJLongoPrazo_moa() As String
            Get
                Return "ValIRPJLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValPISLongoPrazo_moa() As String
            Get
                Return "ValPISLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValCOFINSLongoPrazo_moa() As String
            Get
                Return "ValCOFINSLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValCSLLLongoPrazo_moa() As String
            Get
                Return "ValCSLLLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValIRPJAdiantamentoCli_moa() As String
            Get
                Return "ValIRPJAdiantamentoCli_moa"
            End Get
        End Property
        Public ReadOnly Property ValPISAdiantamentoCli_moa() As String
            Get
                Return "ValPISAdiantamentoCli_moa"
            End Get
        End Property
        Public ReadOnly Property ValCOFINSAdiantamentoCli_moa() As String
            Get
                Return "ValCOFINSAdiantamentoCli_moa"
            End Get
        End Property
        Public ReadOnly Property ValCSLLAdiantamentoCli_moa() As String
            Get
                Return "ValCSLLAdiantamentoCli_moa"
            End Get
        End Property
        ''' <summary>
        ''' The Diferido names put "Diferido" right after the tax, matching the parameter strings
        ''' exactly.
        ''' </summary>
        Public ReadOnly Property ValIRPJDiferidoCurtoPrazo_moa() As String
            Get
                Return "ValIRPJDiferidoCurtoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValPISDiferidoCurtoPrazo_moa() As String
            Get
                Return "ValPISDiferidoCurtoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValCOFINSDiferidoCurtoPrazo_moa() As String
            Get
                Return "ValCOFINSDiferidoCurtoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValCSLLDiferidoCurtoPrazo_moa() As String
            Get
                Return "ValCSLLDiferidoCurtoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValIRPJDiferidoLongoPrazo_moa() As String
            Get
                Return "ValIRPJDiferidoLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValPISDiferidoLongoPrazo_moa() As String
            Get
                Return "ValPISDiferidoLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValCOFINSDiferidoLongoPrazo_moa() As String
            Get
                Return "ValCOFINSDiferidoLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValCSLLDiferidoLongoPrazo_moa() As String
            Get
                Return "ValCSLLDiferidoLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValIRPJDiferidoAdiantamentoCli_moa() As String
            Get
                Return "ValIRPJDiferidoAdiantamentoCli_moa"
            End Get
        End Property
        Public ReadOnly Property ValPISDiferidoAdiantamentoCli_moa() As String
            Get
                Return "ValPISDiferidoAdiantamentoCli_moa"
            End Get
        End Property
        Public ReadOnly Property ValCOFINSDiferidoAdiantamentoCli_moa() As String
            Get
                Return "ValCOFINSDiferidoAdiantamentoCli_moa"
            End Get
        End Property
        Public ReadOnly Property ValCSLLDiferidoAdiantamentoCli_moa() As String
            Get
                Return "ValCSLLDiferidoAdiantamentoCli_moa"
            End Get
        End Property
        ''' <summary>
        ''' The upper-case "IRPJ" in these two AdicIRPJ names differs from the lower-case "Irpj" in
        ''' ValAdicIrpjImpDif_moa above, so these are distinct strings.
        ''' </summary>
        Public ReadOnly Property ValAdicIRPJCurtoPrazo_moa() As String
            Get
                Return "ValAdicIRPJCurtoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValAdicIRPJLongoPrazo_moa() As String
            Get
                Return "ValAdicIRPJLongoPrazo_moa"
            End Get
        End Property
        Public ReadOnly Property ValEstornoRecebAcumDistrato_moa() As String
            Get
                Return "ValEstornoRecebAcumDistrato_moa"
            End Get
        End Property
        ''' <summary>
        ''' These Porc names correspond to the parameters built with 18, 15. ValLimiteMajoracao_moa,
        ''' between them, corresponds to an 18, 6 parameter.
        ''' </summary>
        Public ReadOnly Property PorcBaseIRPJExcedente_moa() As String
            Get
                Return "PorcBaseIRPJExcedente_moa"
            End Get
        End Property
        Public ReadOnly Property PorcBaseCSLLExcedente_moa() As String
            Get
                Return "PorcBaseCSLLExcedente_moa"
            End Get
        End Property
        Public ReadOnly Property ValLimiteMajoracao_moa() As String
            Get
                Return "ValLimiteMajoracao_moa"
            End Get
        End Property
        ''' <summary>
        ''' PorcMajoracao_moa is the last name in the class and matches the last property of
        ''' Parameters, so the two lists end on the same column.
        ''' </summary>
        Public ReadOnly Property PorcMajoracao_moa() As String
            Get
                Return "PorcMajoracao_moa"
            End Get
        End Property
        
#End Region ' Public Properties

    End Class

End Class
