' Exposes each column of a configuration row as an overridable string property. These properties
' sit on top of typed column properties and the null and field helpers of the SqlClientEntity
' base. Every getter first asks the base whether the column is null and returns an empty string if
' so. Otherwise it reads the value through GetField and converts it with the Get...AsString helper
' that matches the column's type. Every setter works the other way round: an empty string marks
' the column null and stops, and any other text goes through the matching Set...AsString helper
' into the typed property of the same name. At this layer, therefore, an empty string and a
' database NULL stand for the same value.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ConfigCobrancaAuto
    Inherits SqlClientEntity

#Region "Propriedades"

    ''' <summary>
    ''' This is a text column. The setter turns an empty string into NULL and the getter turns NULL
    ''' back into an empty string, so an empty description is never stored as such. Assigning "" and
    ''' reading it back gives "", while the row itself holds NULL.
    ''' </summary>
    Public Overridable Property s_Descr_cca() As String
        Get
            ' The null test runs before GetField, so the converter below only receives a column
            ' that is not null. This literal must name the same column as the one passed to
            ' GetField and SetColumnNull.
            If (Me.IsColumnNull("Descr_cca")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.Descr_cca, "Descr_cca"))
        End Get
        Set(value As String)
            ' VB string equality treats Nothing as equal to String.Empty. Assigning Nothing
            ' therefore also lands here and clears the column instead of reaching the converter.
            If (String.Empty = value) Then
                SetColumnNull("Descr_cca")
                ' Returning early skips the typed assignment below, so the column stays NULL
                ' rather than being overwritten with a converted empty value.
                Return
            End If
            ' Non-empty text goes through the conversion helper and is then assigned to the typed
            ' property of the same name, which is where the value reaches the row.
            Me.Descr_cca = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This is a Boolean column shown as text. GetBooleanAsString and SetBooleanAsString do the
    ''' conversion in both directions, so they decide which spellings of true and false are produced
    ''' and accepted.
    ''' </summary>
    Public Overridable Property s_GerarParcelasDeVendas_cca() As String
        Get
            If (Me.IsColumnNull("GerarParcelasDeVendas_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.GerarParcelasDeVendas_cca, "GerarParcelasDeVendas_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("GerarParcelasDeVendas_cca")
                Return
            End If
            ' Nothing is validated in this property before the helper runs, so the handling of
            ' text that cannot be read as a Boolean rests entirely with SetBooleanAsString.
            Me.GerarParcelasDeVendas_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Each flag in this class has three readable states. NULL reads as an empty string, and a
    ''' stored false or true comes back through GetBooleanAsString, so a caller can tell an unset
    ''' flag from a false one.
    ''' </summary>
    Public Overridable Property s_GerarParcelasDeTransFin_cca() As String
        Get
            If (Me.IsColumnNull("GerarParcelasDeTransFin_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.GerarParcelasDeTransFin_cca, "GerarParcelasDeTransFin_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("GerarParcelasDeTransFin_cca")
                Return
            End If
            Me.GerarParcelasDeTransFin_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the flags around it, this column is read and written through the Byte helpers. It
    ''' holds a number in the Byte range of 0 to 255, not a Boolean.
    ''' </summary>
    Public Overridable Property s_ExecutarTodoDia_cca() As String
        Get
            If (Me.IsColumnNull("ExecutarTodoDia_cca")) Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.ExecutarTodoDia_cca, "ExecutarTodoDia_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("ExecutarTodoDia_cca")
                Return
            End If
            ' Text that reaches this line must convert to a Byte. A number outside 0 to 255 cannot
            ' be held by the typed column, so SetByteAsString decides what happens to such input.
            Me.ExecutarTodoDia_cca = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This floating-point column uses the Double helpers. A stored 0 comes back through
    ''' GetDoubleAsString as a number and is distinct from the empty string that signals NULL.
    ''' </summary>
    Public Overridable Property s_ValorMinimoBoleto_cca() As String
        Get
            If (Me.IsColumnNull("ValorMinimoBoleto_cca")) Then
                Return String.Empty
            End If
            Return GetDoubleAsString(GetField(fields.ValorMinimoBoleto_cca, "ValorMinimoBoleto_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValorMinimoBoleto_cca")
                Return
            End If
            ' SetDoubleAsString, not this setter, interprets decimal separators and other
            ' formatting in the incoming text.
            Me.ValorMinimoBoleto_cca = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This is a Short column carried as text, so the usable range is that of a 16-bit signed
    ''' integer, from -32768 to 32767.
    ''' </summary>
    Public Overridable Property s_QtdeMesesVencBoleto_cca() As String
        Get
            If (Me.IsColumnNull("QtdeMesesVencBoleto_cca")) Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.QtdeMesesVencBoleto_cca, "QtdeMesesVencBoleto_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("QtdeMesesVencBoleto_cca")
                Return
            End If
            Me.QtdeMesesVencBoleto_cca = SetShortAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Writing "" clears this column to NULL. Writing "0" is different: it passes through
    ''' SetShortAsString and is stored as the number zero.
    ''' </summary>
    Public Overridable Property s_QtdeMesesGeracaoBoleto_cca() As String
        Get
            If (Me.IsColumnNull("QtdeMesesGeracaoBoleto_cca")) Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.QtdeMesesGeracaoBoleto_cca, "QtdeMesesGeracaoBoleto_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("QtdeMesesGeracaoBoleto_cca")
                Return
            End If
            Me.QtdeMesesGeracaoBoleto_cca = SetShortAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Like every property here, this one is Overridable. A derived entity can replace the string
    ''' view while the typed column behind it stays the same.
    ''' </summary>
    Public Overridable Property s_GerarBoletosAgrupados_cca() As String
        Get
            If (Me.IsColumnNull("GerarBoletosAgrupados_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.GerarBoletosAgrupados_cca, "GerarBoletosAgrupados_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("GerarBoletosAgrupados_cca")
                Return
            End If
            Me.GerarBoletosAgrupados_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' The column name literal appears three times in this property and matches the fields member
    ''' used for lookup. All of them must refer to the same column, or the NULL path and the value
    ''' path would act on different columns.
    ''' </summary>
    Public Overridable Property s_AgruparBoletosContratosDiferentes_cca() As String
        Get
            If (Me.IsColumnNull("AgruparBoletosContratosDiferentes_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.AgruparBoletosContratosDiferentes_cca, "AgruparBoletosContratosDiferentes_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("AgruparBoletosContratosDiferentes_cca")
                Return
            End If
            Me.AgruparBoletosContratosDiferentes_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag follows the same pattern. A null column short-circuits to an empty string before
    ''' any Boolean conversion is attempted.
    ''' </summary>
    Public Overridable Property s_DesconsiderarLinksDasVendas_cca() As String
        Get
            If (Me.IsColumnNull("DesconsiderarLinksDasVendas_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.DesconsiderarLinksDasVendas_cca, "DesconsiderarLinksDasVendas_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("DesconsiderarLinksDasVendas_cca")
                Return
            End If
            Me.DesconsiderarLinksDasVendas_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Setting this flag to an empty string does not store false. It removes the value entirely by
    ''' marking the column NULL.
    ''' </summary>
    Public Overridable Property s_EnviarBoletosPorEmail_cca() As String
        Get
            If (Me.IsColumnNull("EnviarBoletosPorEmail_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.EnviarBoletosPorEmail_cca, "EnviarBoletosPorEmail_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("EnviarBoletosPorEmail_cca")
                Return
            End If
            Me.EnviarBoletosPorEmail_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag reads and writes through the shared Boolean helpers, so its text form matches that
    ''' of every other flag in the class.
    ''' </summary>
    Public Overridable Property s_ImprimirPersonDoProdNaMsgBoleto_cca() As String
        Get
            If (Me.IsColumnNull("ImprimirPersonDoProdNaMsgBoleto_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.ImprimirPersonDoProdNaMsgBoleto_cca, "ImprimirPersonDoProdNaMsgBoleto_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("ImprimirPersonDoProdNaMsgBoleto_cca")
                Return
            End If
            Me.ImprimirPersonDoProdNaMsgBoleto_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag and the next one are separate columns with separate null states. Clearing one
    ''' leaves the other untouched.
    ''' </summary>
    Public Overridable Property s_BoletoComReciboSacadoDetalhado_cca() As String
        Get
            If (Me.IsColumnNull("BoletoComReciboSacadoDetalhado_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.BoletoComReciboSacadoDetalhado_cca, "BoletoComReciboSacadoDetalhado_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("BoletoComReciboSacadoDetalhado_cca")
                Return
            End If
            Me.BoletoComReciboSacadoDetalhado_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Here the value is written to its own typed property. The getter reads it back through its
    ''' own fields member, with no link to the preceding column.
    ''' </summary>
    Public Overridable Property s_BoletoComReciboSacadoDetalhadoShop_cca() As String
        Get
            If (Me.IsColumnNull("BoletoComReciboSacadoDetalhadoShop_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.BoletoComReciboSacadoDetalhadoShop_cca, "BoletoComReciboSacadoDetalhadoShop_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("BoletoComReciboSacadoDetalhadoShop_cca")
                Return
            End If
            Me.BoletoComReciboSacadoDetalhadoShop_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This is the second text column. The empty-equals-NULL rule applies, so the stored sender
    ''' text is cleared by assigning an empty string or Nothing.
    ''' </summary>
    Public Overridable Property s_EmailRemetente_cca() As String
        Get
            If (Me.IsColumnNull("EmailRemetente_cca")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.EmailRemetente_cca, "EmailRemetente_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("EmailRemetente_cca")
                Return
            End If
            ' Only non-empty text reaches SetStringAsString. An empty string can never be written
            ' into this column through this property.
            Me.EmailRemetente_cca = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' In this Boolean column a NULL and a false are different states, so callers testing for false
    ''' should not treat an empty string as false.
    ''' </summary>
    Public Overridable Property s_NaoGerarBoletosDadosIncomp_cca() As String
        Get
            If (Me.IsColumnNull("NaoGerarBoletosDadosIncomp_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.NaoGerarBoletosDadosIncomp_cca, "NaoGerarBoletosDadosIncomp_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("NaoGerarBoletosDadosIncomp_cca")
                Return
            End If
            Me.NaoGerarBoletosDadosIncomp_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag is read with GetBooleanAsString only after the null test. An unset row therefore
    ''' never goes through the Boolean conversion.
    ''' </summary>
    Public Overridable Property s_AcrescentarResiduo_cca() As String
        Get
            If (Me.IsColumnNull("AcrescentarResiduo_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.AcrescentarResiduo_cca, "AcrescentarResiduo_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("AcrescentarResiduo_cca")
                Return
            End If
            Me.AcrescentarResiduo_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag follows the same pattern: an empty string in means NULL stored, and NULL stored
    ''' means an empty string out.
    ''' </summary>
    Public Overridable Property s_DataCalculoIgualProrrogacao_cca() As String
        Get
            If (Me.IsColumnNull("DataCalculoIgualProrrogacao_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.DataCalculoIgualProrrogacao_cca, "DataCalculoIgualProrrogacao_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("DataCalculoIgualProrrogacao_cca")
                Return
            End If
            Me.DataCalculoIgualProrrogacao_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag's typed property receives whatever SetBooleanAsString returns for the given
    ''' non-empty text.
    ''' </summary>
    Public Overridable Property s_SomenteParcCorrecaoProRata_cca() As String
        Get
            If (Me.IsColumnNull("SomenteParcCorrecaoProRata_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.SomenteParcCorrecaoProRata_cca, "SomenteParcCorrecaoProRata_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("SomenteParcCorrecaoProRata_cca")
                Return
            End If
            Me.SomenteParcCorrecaoProRata_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag follows the same null handling as the others. Its column name literal must stay in
    ''' step with the fields member it is paired with.
    ''' </summary>
    Public Overridable Property s_NaoIncluirParcStatusEmBanco_cca() As String
        Get
            If (Me.IsColumnNull("NaoIncluirParcStatusEmBanco_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.NaoIncluirParcStatusEmBanco_cca, "NaoIncluirParcStatusEmBanco_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("NaoIncluirParcStatusEmBanco_cca")
                Return
            End If
            Me.NaoIncluirParcStatusEmBanco_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Clearing this flag with an empty string returns early, so no Boolean value is written to the
    ''' typed property in that case.
    ''' </summary>
    Public Overridable Property s_ExcluirBoletosExpirados_cca() As String
        Get
            If (Me.IsColumnNull("ExcluirBoletosExpirados_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.ExcluirBoletosExpirados_cca, "ExcluirBoletosExpirados_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("ExcluirBoletosExpirados_cca")
                Return
            End If
            Me.ExcluirBoletosExpirados_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag is one column. The Short and Boolean columns that follow are stored and nulled on
    ''' their own, with no check here tying them together.
    ''' </summary>
    Public Overridable Property s_UtilizarFiltrosGeracaoCarne_cca() As String
        Get
            If (Me.IsColumnNull("UtilizarFiltrosGeracaoCarne_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.UtilizarFiltrosGeracaoCarne_cca, "UtilizarFiltrosGeracaoCarne_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("UtilizarFiltrosGeracaoCarne_cca")
                Return
            End If
            Me.UtilizarFiltrosGeracaoCarne_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This Short column is read and written as text, within the 16-bit signed range. An empty
    ''' string sets it to NULL, not to zero.
    ''' </summary>
    Public Overridable Property s_QtdeMesesGeracaoBoletoFiltro_cca() As String
        Get
            If (Me.IsColumnNull("QtdeMesesGeracaoBoletoFiltro_cca")) Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.QtdeMesesGeracaoBoletoFiltro_cca, "QtdeMesesGeracaoBoletoFiltro_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("QtdeMesesGeracaoBoletoFiltro_cca")
                Return
            End If
            Me.QtdeMesesGeracaoBoletoFiltro_cca = SetShortAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This is a Boolean column with the usual three states: empty string for NULL, plus the true
    ''' and false spellings from the helper.
    ''' </summary>
    Public Overridable Property s_NaoInserirVendasComParcAtrasoFiltro_cca() As String
        Get
            If (Me.IsColumnNull("NaoInserirVendasComParcAtrasoFiltro_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.NaoInserirVendasComParcAtrasoFiltro_cca, "NaoInserirVendasComParcAtrasoFiltro_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("NaoInserirVendasComParcAtrasoFiltro_cca")
                Return
            End If
            Me.NaoInserirVendasComParcAtrasoFiltro_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This count is another Short column, limited to -32768 to 32767. Its conversion, including
    ''' any handling of negative text, is done by the Short helpers.
    ''' </summary>
    Public Overridable Property s_DiasCarenciaParcEmAtrasoFiltro_cca() As String
        Get
            If (Me.IsColumnNull("DiasCarenciaParcEmAtrasoFiltro_cca")) Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.DiasCarenciaParcEmAtrasoFiltro_cca, "DiasCarenciaParcEmAtrasoFiltro_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("DiasCarenciaParcEmAtrasoFiltro_cca")
                Return
            End If
            Me.DiasCarenciaParcEmAtrasoFiltro_cca = SetShortAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag has the same shape as the others. Reading an unset value returns an empty string
    ''' and never calls GetField.
    ''' </summary>
    Public Overridable Property s_NaoBuscarParcAposViradaFiltro_cca() As String
        Get
            If (Me.IsColumnNull("NaoBuscarParcAposViradaFiltro_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.NaoBuscarParcAposViradaFiltro_cca, "NaoBuscarParcAposViradaFiltro_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("NaoBuscarParcAposViradaFiltro_cca")
                Return
            End If
            Me.NaoBuscarParcAposViradaFiltro_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This date-time column is shown as text. The DateTime helpers own both the formatting on read
    ''' and the parsing on write, so SetDateTimeAsString sets the text format a caller must supply.
    ''' </summary>
    Public Overridable Property s_DataCad_cca() As String
        Get
            If (Me.IsColumnNull("DataCad_cca")) Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(GetField(fields.DataCad_cca, "DataCad_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("DataCad_cca")
                Return
            End If
            ' An empty string has already cleared the date to NULL above, so only non-empty text
            ' reaches the parser here.
            Me.DataCad_cca = SetDateTimeAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This is a text column stored through the String helpers. An empty user value is stored as
    ''' NULL, not as an empty string.
    ''' </summary>
    Public Overridable Property s_UsrCad_cca() As String
        Get
            If (Me.IsColumnNull("UsrCad_cca")) Then
                Return String.Empty
            End If
            Return GetStringAsString(GetField(fields.UsrCad_cca, "UsrCad_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("UsrCad_cca")
                Return
            End If
            Me.UsrCad_cca = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This column uses the Byte helpers like the earlier Byte column, so it holds a number from 0
    ''' to 255 as text, even though many settings in this class are Boolean.
    ''' </summary>
    Public Overridable Property s_AtInat_cca() As String
        Get
            If (Me.IsColumnNull("AtInat_cca")) Then
                Return String.Empty
            End If
            Return GetByteAsString(GetField(fields.AtInat_cca, "AtInat_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("AtInat_cca")
                Return
            End If
            Me.AtInat_cca = SetByteAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This flag and the next one are independent columns. Each keeps its own NULL or value state.
    ''' </summary>
    Public Overridable Property s_UtilizarPadraoCobrancaDaObra_cca() As String
        Get
            If (Me.IsColumnNull("UtilizarPadraoCobrancaDaObra_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.UtilizarPadraoCobrancaDaObra_cca, "UtilizarPadraoCobrancaDaObra_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("UtilizarPadraoCobrancaDaObra_cca")
                Return
            End If
            Me.UtilizarPadraoCobrancaDaObra_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing here is treated like an empty string by VB equality and sets the column to
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_UtilizarPadraoCobrancaAvulsoDaObra_cca() As String
        Get
            If (Me.IsColumnNull("UtilizarPadraoCobrancaAvulsoDaObra_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.UtilizarPadraoCobrancaAvulsoDaObra_cca, "UtilizarPadraoCobrancaAvulsoDaObra_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("UtilizarPadraoCobrancaAvulsoDaObra_cca")
                Return
            End If
            Me.UtilizarPadraoCobrancaAvulsoDaObra_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This is a Boolean column whose text form comes from GetBooleanAsString. The same helper pair
    ''' is used for every flag in the class.
    ''' </summary>
    Public Overridable Property s_ExecutarRecorrente_cca() As String
        Get
            If (Me.IsColumnNull("ExecutarRecorrente_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.ExecutarRecorrente_cca, "ExecutarRecorrente_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("ExecutarRecorrente_cca")
                Return
            End If
            Me.ExecutarRecorrente_cca = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This is another Short column. A value such as "30" goes through SetShortAsString into the
    ''' typed property, and "" stores NULL.
    ''' </summary>
    Public Overridable Property s_QtdeDiasVendasCriadas_cca() As String
        Get
            If (Me.IsColumnNull("QtdeDiasVendasCriadas_cca")) Then
                Return String.Empty
            End If
            Return GetShortAsString(GetField(fields.QtdeDiasVendasCriadas_cca, "QtdeDiasVendasCriadas_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("QtdeDiasVendasCriadas_cca")
                Return
            End If
            Me.QtdeDiasVendasCriadas_cca = SetShortAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other columns here, this column's name and fields member have no _cca suffix. The
    ''' literal and the member are used exactly as written, so both must keep matching the
    ''' underlying column.
    ''' </summary>
    Public Overridable Property s_NaoUtilizaRegistroOnline() As String
        Get
            If (Me.IsColumnNull("NaoUtilizaRegistroOnline")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.NaoUtilizaRegistroOnline, "NaoUtilizaRegistroOnline"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("NaoUtilizaRegistroOnline")
                Return
            End If
            Me.NaoUtilizaRegistroOnline = SetBooleanAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This last flag has the same shape as the rest. NULL reads as an empty string, an empty
    ''' string or Nothing writes NULL, and any other text goes through SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_Antecipado_cca() As String
        Get
            If (Me.IsColumnNull("Antecipado_cca")) Then
                Return String.Empty
            End If
            Return GetBooleanAsString(GetField(fields.Antecipado_cca, "Antecipado_cca"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("Antecipado_cca")
                Return
            End If
            Me.Antecipado_cca = SetBooleanAsString(value)
        End Set
    End Property

#End Region

End Class
