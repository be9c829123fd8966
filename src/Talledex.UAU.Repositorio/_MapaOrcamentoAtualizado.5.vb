' Exposes a group of nullable columns of a row entity as strings, so callers can read and write
' them without handling DBNull or typed values. Every property follows the same two-way path. The
' getter checks the column for null by name, and only when it is not null reads the value through
' GetField and turns it into text with a Double, Boolean or Byte helper. The setter treats an
' empty string as a request to null the column, and otherwise converts the text back and assigns
' it through the typed property of the same name. Null and empty text are therefore the same state
' in both directions.
Partial Public MustInherit Class _MapaOrcamentoAtualizado
	Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' String view of the ValCSLLResultadoDif_moa column. Overridable, so a derived class may
    ''' change the text form while the typed property stays as it is.
    ''' </summary>
    Public Overridable Property s_ValCSLLResultadoDif_moa() As String
        Get
            ' The null test comes before the read, so GetField and the Double formatter are only
            ' reached for a column that holds a value. A null column yields String.Empty and no
            ' conversion takes place.
            If IsColumnNull("ValCSLLResultadoDif_moa") Then
                Return String.Empty
            Else
                ' GetField gets both the Fields entry and the literal column name. These must name
                ' the same column as the IsColumnNull and SetColumnNull literals. Otherwise the
                ' null test and the value read would look at different columns.
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValCSLLResultadoDif_moa, "ValCSLLResultadoDif_moa"))
            End If
        End Get
        Set(ByVal value As String)
            ' With VB's = operator, Nothing compares equal to an empty string. Assigning Nothing
            ' therefore nulls the column exactly as "" does, and never reaches SetDoubleAsString.
            If String.Empty = value Then
                ' An empty input nulls the column instead of storing zero. Writing "" and then
                ' reading gives "" back, while writing "0" stores a real value that the getter
                ' formats.
                SetColumnNull("ValCSLLResultadoDif_moa")
            Else
                ' Non-empty text is converted by SetDoubleAsString and assigned through the typed
                ' property, not written to the column directly. Whatever that property does on
                ' assignment therefore also applies here.
                Me.ValCSLLResultadoDif_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same null-or-value pattern as the CSLL difference column, applied to
    ''' ValPISResultadoDif_moa. The two properties share no state.
    ''' </summary>
    Public Overridable Property s_ValPISResultadoDif_moa() As String
        Get
            If IsColumnNull("ValPISResultadoDif_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValPISResultadoDif_moa, "ValPISResultadoDif_moa"))
            End If
        End Get
        Set(ByVal value As String)
            ' Only the exact empty string (or Nothing) counts as empty. Input such as " " is
            ' passed on to SetDoubleAsString, and that helper decides how it is handled.
            If String.Empty = value Then
                SetColumnNull("ValPISResultadoDif_moa")
            Else
                Me.ValPISResultadoDif_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of ValCOFINSResultadoDif_moa. A null column and an empty string stand for the
    ''' same value for any caller of this property.
    ''' </summary>
    Public Overridable Property s_ValCOFINSResultadoDif_moa() As String
        Get
            If IsColumnNull("ValCOFINSResultadoDif_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValCOFINSResultadoDif_moa, "ValCOFINSResultadoDif_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValCOFINSResultadoDif_moa")
            Else
                Me.ValCOFINSResultadoDif_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean flag column shown as text. It has three states for callers: empty for null, or the
    ''' helper's text for true and false.
    ''' </summary>
    Public Overridable Property s_CalculaRETposHabitese_moa() As String
        Get
            If IsColumnNull("CalculaRETposHabitese_moa") Then
                Return String.Empty
            Else
                ' GetBooleanAsString sets the text for the two non-null states. A caller comparing
                ' the result should use that helper's output, not a fixed literal.
                Return GetBooleanAsString(MyBase.GetField(Me.Fields.CalculaRETposHabitese_moa, "CalculaRETposHabitese_moa"))
            End If
        End Get
        Set(ByVal value As String)
            ' Clearing the flag with "" leaves it null, not False. Code that tests this column for
            ' null sees the difference between the two.
            If String.Empty = value Then
                SetColumnNull("CalculaRETposHabitese_moa")
            Else
                ' SetBooleanAsString turns the caller's text into the value given to the typed
                ' flag property. Only empty text bypasses it.
                Me.CalculaRETposHabitese_moa = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same three-state flag pattern for CalculoAVPpeloPOC_moa. A null column reads as "" and is
    ''' not turned into false.
    ''' </summary>
    Public Overridable Property s_CalculoAVPpeloPOC_moa() As String
        Get
            If IsColumnNull("CalculoAVPpeloPOC_moa") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(MyBase.GetField(Me.Fields.CalculoAVPpeloPOC_moa, "CalculoAVPpeloPOC_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("CalculoAVPpeloPOC_moa")
            Else
                Me.CalculoAVPpeloPOC_moa = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Percentage column stored as a Double. Nothing here checks or scales its range; the stored
    ''' number is whatever SetDoubleAsString returns for the text.
    ''' </summary>
    Public Overridable Property s_PorcProvManutencao_moa() As String
        Get
            If IsColumnNull("PorcProvManutencao_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.PorcProvManutencao_moa, "PorcProvManutencao_moa"))
            End If
        End Get
        Set(ByVal value As String)
            ' For example, s_PorcProvManutencao_moa = Nothing matches String.Empty, so
            ' SetColumnNull runs, and a later read returns "".
            If String.Empty = value Then
                SetColumnNull("PorcProvManutencao_moa")
            Else
                Me.PorcProvManutencao_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValTotClienteResolucaoLongo_moa. It reads and writes this single column and
    ''' does no arithmetic.
    ''' </summary>
    Public Overridable Property s_ValTotClienteResolucaoLongo_moa() As String
        Get
            If IsColumnNull("ValTotClienteResolucaoLongo_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotClienteResolucaoLongo_moa, "ValTotClienteResolucaoLongo_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotClienteResolucaoLongo_moa")
            Else
                Me.ValTotClienteResolucaoLongo_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column and its Acumulado companion below are separate columns. Neither property
    ''' computes or updates the other.
    ''' </summary>
    Public Overridable Property s_ValTotCustoIncorridoJurosFinanciamento_moa() As String
        Get
            If IsColumnNull("ValTotCustoIncorridoJurosFinanciamento_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotCustoIncorridoJurosFinanciamento_moa, "ValTotCustoIncorridoJurosFinanciamento_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotCustoIncorridoJurosFinanciamento_moa")
            Else
                Me.ValTotCustoIncorridoJurosFinanciamento_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The accumulated value is only stored and read here. Writing it does not add to an earlier
    ''' value, so the caller supplies the full figure.
    ''' </summary>
    Public Overridable Property s_ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As String
        Get
            If IsColumnNull("ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa") Then
                Return String.Empty
            Else
                ' The long column name appears three times in this property. Renaming the column
                ' means changing all three literals and the Fields member together.
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa, "ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa")
            Else
                Me.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' First of the ValTotRecContrPeriodo* columns. Each wrapper in this family reads and writes
    ''' only its own column, and no relation between them is kept here.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoPrincipal_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoPrincipal_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoPrincipal_moa, "ValTotRecContrPeriodoPrincipal_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoPrincipal_moa")
            Else
                Me.ValTotRecContrPeriodoPrincipal_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of ValTotRecContrPeriodoJuros_moa. It is nulled on empty input like the
    ''' principal column above.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoJuros_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoJuros_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoJuros_moa, "ValTotRecContrPeriodoJuros_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoJuros_moa")
            Else
                Me.ValTotRecContrPeriodoJuros_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValTotRecContrPeriodoCorrecao_moa is a separate column from
    ''' ValTotRecContrPeriodoCorrecaoAtraso_moa further down. Each keeps its own null state.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoCorrecao_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoCorrecao_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoCorrecao_moa, "ValTotRecContrPeriodoCorrecao_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoCorrecao_moa")
            Else
                Me.ValTotRecContrPeriodoCorrecao_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This accumulated column and ValProvMntApropriadaAcumulado_moa below are separate fields.
    ''' Setting one has no effect on the other.
    ''' </summary>
    Public Overridable Property s_ValProvManutAcumulado_moa() As String
        Get
            If IsColumnNull("ValProvManutAcumulado_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValProvManutAcumulado_moa, "ValProvManutAcumulado_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValProvManutAcumulado_moa")
            Else
                Me.ValProvManutAcumulado_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValProvMntApropriadaAcumulado_moa, built on the same Double helpers.
    ''' </summary>
    Public Overridable Property s_ValProvMntApropriadaAcumulado_moa() As String
        Get
            If IsColumnNull("ValProvMntApropriadaAcumulado_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValProvMntApropriadaAcumulado_moa, "ValProvMntApropriadaAcumulado_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValProvMntApropriadaAcumulado_moa")
            Else
                Me.ValProvMntApropriadaAcumulado_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag column. Empty input makes it null, not False.
    ''' </summary>
    Public Overridable Property s_ConsiderarPermutaBaseImposto_moa() As String
        Get
            If IsColumnNull("ConsiderarPermutaBaseImposto_moa") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(MyBase.GetField(Me.Fields.ConsiderarPermutaBaseImposto_moa, "ConsiderarPermutaBaseImposto_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ConsiderarPermutaBaseImposto_moa")
            Else
                ' The converted Boolean from SetBooleanAsString goes through the typed
                ' ConsiderarPermutaBaseImposto_moa property.
                Me.ConsiderarPermutaBaseImposto_moa = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double-valued percentage column. Empty text and a null column map onto each other both ways.
    ''' </summary>
    Public Overridable Property s_PorcCIV_moa() As String
        Get
            If IsColumnNull("PorcCIV_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.PorcCIV_moa, "PorcCIV_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("PorcCIV_moa")
            Else
                Me.PorcCIV_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag column with three states as seen here: null as "", plus the two values
    ''' GetBooleanAsString produces.
    ''' </summary>
    Public Overridable Property s_AjusteRecebimento_moa() As String
        Get
            If IsColumnNull("AjusteRecebimento_moa") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(MyBase.GetField(Me.Fields.AjusteRecebimento_moa, "AjusteRecebimento_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("AjusteRecebimento_moa")
            Else
                Me.AjusteRecebimento_moa = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Code column read through the Byte helpers, not the Double ones. The meaning of each code
    ''' value is not defined in this class.
    ''' </summary>
    Public Overridable Property s_TipoDataDeposito_moa() As String
        Get
            If IsColumnNull("TipoDataDeposito_moa") Then
                Return String.Empty
            Else
                ' GetByteAsString formats the stored code. A null code returns "" before this call
                ' is made.
                Return GetByteAsString(MyBase.GetField(Me.Fields.TipoDataDeposito_moa, "TipoDataDeposito_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipoDataDeposito_moa")
            Else
                ' SetByteAsString turns the text into the value for the typed code property. Any
                ' limit on that conversion comes from that helper and the property type, not from
                ' this setter.
                Me.TipoDataDeposito_moa = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag column in the same three-state pattern. It is nulled on empty text.
    ''' </summary>
    Public Overridable Property s_UtilizarConfigRETVenda_moa() As String
        Get
            If IsColumnNull("UtilizarConfigRETVenda_moa") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(MyBase.GetField(Me.Fields.UtilizarConfigRETVenda_moa, "UtilizarConfigRETVenda_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("UtilizarConfigRETVenda_moa")
            Else
                Me.UtilizarConfigRETVenda_moa = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValTotRecebeMes_moa. One column, no aggregation.
    ''' </summary>
    Public Overridable Property s_ValTotRecebeMes_moa() As String
        Get
            If IsColumnNull("ValTotRecebeMes_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecebeMes_moa, "ValTotRecebeMes_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecebeMes_moa")
            Else
                Me.ValTotRecebeMes_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' First of four ImpCorrente columns (IRPJ, CSLL, PIS, COFINS). They are independent wrappers
    ''' with no totals across them.
    ''' </summary>
    Public Overridable Property s_ValIrpjImpCorrente_moa() As String
        Get
            If IsColumnNull("ValIrpjImpCorrente_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValIrpjImpCorrente_moa, "ValIrpjImpCorrente_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValIrpjImpCorrente_moa")
            Else
                Me.ValIrpjImpCorrente_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like the IRPJ column above, applied to ValCSLLImpCorrente_moa.
    ''' </summary>
    Public Overridable Property s_ValCSLLImpCorrente_moa() As String
        Get
            If IsColumnNull("ValCSLLImpCorrente_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValCSLLImpCorrente_moa, "ValCSLLImpCorrente_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValCSLLImpCorrente_moa")
            Else
                Me.ValCSLLImpCorrente_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of ValPISImpCorrente_moa. A stored zero reads back as formatted text, while null
    ''' reads as "".
    ''' </summary>
    Public Overridable Property s_ValPISImpCorrente_moa() As String
        Get
            If IsColumnNull("ValPISImpCorrente_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValPISImpCorrente_moa, "ValPISImpCorrente_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValPISImpCorrente_moa")
            Else
                Me.ValPISImpCorrente_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last ImpCorrente column, ValCOFINSImpCorrente_moa, follows the same empty-means-null
    ''' rule.
    ''' </summary>
    Public Overridable Property s_ValCOFINSImpCorrente_moa() As String
        Get
            If IsColumnNull("ValCOFINSImpCorrente_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValCOFINSImpCorrente_moa, "ValCOFINSImpCorrente_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValCOFINSImpCorrente_moa")
            Else
                Me.ValCOFINSImpCorrente_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Another independent ValTotRecContrPeriodo* Double column.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoTaxaBoleto_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoTaxaBoleto_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoTaxaBoleto_moa, "ValTotRecContrPeriodoTaxaBoleto_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoTaxaBoleto_moa")
            Else
                Me.ValTotRecContrPeriodoTaxaBoleto_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValTotRecContrPeriodoAcrescimo_moa.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoAcrescimo_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoAcrescimo_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoAcrescimo_moa, "ValTotRecContrPeriodoAcrescimo_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoAcrescimo_moa")
            Else
                Me.ValTotRecContrPeriodoAcrescimo_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValTotRecContrPeriodoDescontoCusta_moa is kept apart from the plain and conditional discount
    ''' columns below. Each has its own null state.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoDescontoCusta_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoDescontoCusta_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoDescontoCusta_moa, "ValTotRecContrPeriodoDescontoCusta_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoDescontoCusta_moa")
            Else
                Me.ValTotRecContrPeriodoDescontoCusta_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Late-interest column, separate from ValTotRecContrPeriodoJuros_moa above.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoJurosAtraso_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoJurosAtraso_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoJurosAtraso_moa, "ValTotRecContrPeriodoJurosAtraso_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoJurosAtraso_moa")
            Else
                Me.ValTotRecContrPeriodoJurosAtraso_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValTotRecContrPeriodoMulta_moa.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoMulta_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoMulta_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoMulta_moa, "ValTotRecContrPeriodoMulta_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoMulta_moa")
            Else
                Me.ValTotRecContrPeriodoMulta_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Separate from ValTotRecContrPeriodoCorrecao_moa. Writing one leaves the other untouched.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoCorrecaoAtraso_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoCorrecaoAtraso_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoCorrecaoAtraso_moa, "ValTotRecContrPeriodoCorrecaoAtraso_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoCorrecaoAtraso_moa")
            Else
                Me.ValTotRecContrPeriodoCorrecaoAtraso_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain discount column. The DescontoCusta and DescontoCondicional columns are stored
    ''' separately.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoDesconto_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoDesconto_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoDesconto_moa, "ValTotRecContrPeriodoDesconto_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoDesconto_moa")
            Else
                Me.ValTotRecContrPeriodoDesconto_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ValTotRecContrPeriodoDescontoCondicional_moa, with the same Double conversion
    ''' path.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrPeriodoDescontoCondicional_moa() As String
        Get
            If IsColumnNull("ValTotRecContrPeriodoDescontoCondicional_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValTotRecContrPeriodoDescontoCondicional_moa, "ValTotRecContrPeriodoDescontoCondicional_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("ValTotRecContrPeriodoDescontoCondicional_moa")
            Else
                Me.ValTotRecContrPeriodoDescontoCondicional_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second Byte code column. It reads and writes the same way as TipoDataDeposito_moa, and its
    ''' code values are not interpreted here.
    ''' </summary>
    Public Overridable Property s_TipoRegraCurtoLongoPrazo_moa() As String
        Get
            If IsColumnNull("TipoRegraCurtoLongoPrazo_moa") Then
                Return String.Empty
            Else
                Return GetByteAsString(MyBase.GetField(Me.Fields.TipoRegraCurtoLongoPrazo_moa, "TipoRegraCurtoLongoPrazo_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("TipoRegraCurtoLongoPrazo_moa")
            Else
                ' Text other than empty is converted by SetByteAsString, and the result is
                ' assigned to the typed TipoRegraCurtoLongoPrazo_moa property.
                Me.TipoRegraCurtoLongoPrazo_moa = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Accumulated short-term amount stored as a Double. The caller provides the whole value, since
    ''' nothing is added to an earlier figure here.
    ''' </summary>
    Public Overridable Property s_ValorCurtoPrazoAcumulado_moa() As String
        Get
            If IsColumnNull("ValorCurtoPrazoAcumulado_moa") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(MyBase.GetField(Me.Fields.ValorCurtoPrazoAcumulado_moa, "ValorCurtoPrazoAcumulado_moa"))
            End If
        End Get
        Set(ByVal value As String)
            ' For example, assigning "" here nulls ValorCurtoPrazoAcumulado_moa, and the getter
            ' then returns "" without calling GetField.
            If String.Empty = value Then
                SetColumnNull("ValorCurtoPrazoAcumulado_moa")
            Else
                Me.ValorCurtoPrazoAcumulado_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property

End Class
