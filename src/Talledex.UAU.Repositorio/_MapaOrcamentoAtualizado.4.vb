' Gives string-typed access to the nullable columns of the _MapaOrcamentoAtualizado entity, so
' callers can read and write them as text without handling numeric types or database nulls. Each
' property wraps a typed property of the same name without the s_ prefix and follows one pattern.
' The getter returns String.Empty when the column is null and otherwise formats the value from
' GetField through a Get...AsString helper. The setter marks the column null for an empty string
' and otherwise parses through the matching Set...AsString helper before assigning the typed
' property, so null round-trips as the empty string. Most columns use the Double helpers, one uses
' the Boolean pair and one uses the Short pair.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports UAUADODB.Interfaces

Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits SqlClientEntity
    ''' <summary>
    ''' String view of ValCustoOrcado_moa. Every property below repeats the null-to-empty mapping
    ''' and helper pairing shown here, changing only the column name and the conversion helpers.
    ''' </summary>
    Public Overridable Property s_ValCustoOrcado_moa() As String
        Get
            ' The null test runs before GetField, so this getter never hands a database null to
            ' the conversion helper. Swapping the order would pass a null value into
            ' GetDoubleAsString.
            If (IsColumnNull("ValCustoOrcado_moa")) Then
                Return String.Empty
            Else
                ' GetField receives both the fields member and the column name as a literal. The
                ' two must name the same column, or this read will disagree with the null test
                ' above.
                Return GetDoubleAsString(GetField(fields.ValCustoOrcado_moa, "ValCustoOrcado_moa"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also
            ' lands here and nulls the column. A string of spaces is not empty, so it goes to the
            ' parser instead.
            If (String.Empty = value) Then
                ' Empty input clears the column to null rather than storing a number. A later read
                ' of this property therefore returns String.Empty again: setting "" and then
                ' getting gives "".
                SetColumnNull("ValCustoOrcado_moa")
            Else
                ' The parsed value is assigned through the typed property ValCustoOrcado_moa
                ' rather than written to the column directly, so whatever that property's setter
                ' does also happens on string writes.
                ValCustoOrcado_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValCustoIncorrido_moa. A null column reads as String.Empty, so callers cannot
    ''' tell from the string alone whether the column was never set or was cleared with an empty
    ''' write.
    ''' </summary>
    Public Overridable Property s_ValCustoIncorrido_moa() As String
        Get
            If (IsColumnNull("ValCustoIncorrido_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValCustoIncorrido_moa, "ValCustoIncorrido_moa"))
            End If
        End Get
        Set(ByVal value As String)
            ' Only exact emptiness nulls the column. Any other text, including text the helper
            ' cannot parse, is handed to SetDoubleAsString, and that helper decides the outcome.
            If (String.Empty = value) Then
                SetColumnNull("ValCustoIncorrido_moa")
            Else
                ValCustoIncorrido_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValCustoOrcadoAjuste_moa. Because it is Overridable, a derived entity can
    ''' replace this string conversion without touching the typed property it feeds.
    ''' </summary>
    Public Overridable Property s_ValCustoOrcadoAjuste_moa() As String
        Get
            If (IsColumnNull("ValCustoOrcadoAjuste_moa")) Then
                Return String.Empty
            Else
                ' The formatted text comes entirely from GetDoubleAsString, so number formatting
                ' for this column is controlled there, not here.
                Return GetDoubleAsString(GetField(fields.ValCustoOrcadoAjuste_moa, "ValCustoOrcadoAjuste_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValCustoOrcadoAjuste_moa")
            Else
                ValCustoOrcadoAjuste_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValCustoOrcadoAtualizado_moa. The class is MustInherit, so this body runs
    ''' only through a concrete derived instance, and any override there takes precedence.
    ''' </summary>
    Public Overridable Property s_ValCustoOrcadoAtualizado_moa() As String
        Get
            If (IsColumnNull("ValCustoOrcadoAtualizado_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValCustoOrcadoAtualizado_moa, "ValCustoOrcadoAtualizado_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValCustoOrcadoAtualizado_moa")
            Else
                ValCustoOrcadoAtualizado_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of PorcObraComplet_moa, read and written through the Double helpers like the
    ''' cost columns above. No range check is made here, so any value the helper accepts is stored.
    ''' </summary>
    Public Overridable Property s_PorcObraComplet_moa() As String
        Get
            If (IsColumnNull("PorcObraComplet_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcObraComplet_moa, "PorcObraComplet_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("PorcObraComplet_moa")
            Else
                PorcObraComplet_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValSaldoImovConst_moa. An empty write does not go through the typed property
    ''' at all, so logic in that property's setter runs only for non-empty strings.
    ''' </summary>
    Public Overridable Property s_ValSaldoImovConst_moa() As String
        Get
            If (IsColumnNull("ValSaldoImovConst_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValSaldoImovConst_moa, "ValSaldoImovConst_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValSaldoImovConst_moa")
            Else
                ValSaldoImovConst_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValConstComisMes_moa. On a null column the getter never calls GetField, so
    ''' the read touches only IsColumnNull.
    ''' </summary>
    Public Overridable Property s_ValConstComisMes_moa() As String
        Get
            If (IsColumnNull("ValConstComisMes_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValConstComisMes_moa, "ValConstComisMes_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValConstComisMes_moa")
            Else
                ValConstComisMes_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValSaldoComis_moa. Example: assigning "" calls
    ''' SetColumnNull("ValSaldoComis_moa"); IsColumnNull is then true, and the getter returns
    ''' String.Empty without formatting.
    ''' </summary>
    Public Overridable Property s_ValSaldoComis_moa() As String
        Get
            If (IsColumnNull("ValSaldoComis_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValSaldoComis_moa, "ValSaldoComis_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValSaldoComis_moa")
            Else
                ValSaldoComis_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of PorcCustoImovelVend_moa. As with the other percentage columns, the value is
    ''' handled as a Double, and its string form is whatever GetDoubleAsString produces.
    ''' </summary>
    Public Overridable Property s_PorcCustoImovelVend_moa() As String
        Get
            If (IsColumnNull("PorcCustoImovelVend_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcCustoImovelVend_moa, "PorcCustoImovelVend_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("PorcCustoImovelVend_moa")
            Else
                PorcCustoImovelVend_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValPermutaTer_moa. The null handling here names only its own column, so an
    ''' empty write to it leaves the next property's null state alone.
    ''' </summary>
    Public Overridable Property s_ValPermutaTer_moa() As String
        Get
            If (IsColumnNull("ValPermutaTer_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValPermutaTer_moa, "ValPermutaTer_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValPermutaTer_moa")
            Else
                ValPermutaTer_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValPermutaBaixa_moa. To clear it, a caller must pass String.Empty or Nothing,
    ''' since no other input reaches SetColumnNull.
    ''' </summary>
    Public Overridable Property s_ValPermutaBaixa_moa() As String
        Get
            If (IsColumnNull("ValPermutaBaixa_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValPermutaBaixa_moa, "ValPermutaBaixa_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValPermutaBaixa_moa")
            Else
                ValPermutaBaixa_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValSaldoIniComis_moa. A write followed by a read passes the text through
    ''' SetDoubleAsString and then GetDoubleAsString, so the text read back may be formatted
    ''' differently from the text written.
    ''' </summary>
    Public Overridable Property s_ValSaldoIniComis_moa() As String
        Get
            If (IsColumnNull("ValSaldoIniComis_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValSaldoIniComis_moa, "ValSaldoIniComis_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValSaldoIniComis_moa")
            Else
                ValSaldoIniComis_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValCustoIncorridoAcum_moa. It is kept separate from s_ValCustoIncorrido_moa,
    ''' and each has its own column name, null state and typed property.
    ''' </summary>
    Public Overridable Property s_ValCustoIncorridoAcum_moa() As String
        Get
            If (IsColumnNull("ValCustoIncorridoAcum_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValCustoIncorridoAcum_moa, "ValCustoIncorridoAcum_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValCustoIncorridoAcum_moa")
            Else
                ValCustoIncorridoAcum_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of AvpAteHabite_moa. Unlike the columns around it, this one uses the Boolean
    ''' helper pair, so the accepted and returned text follows GetBooleanAsString and
    ''' SetBooleanAsString rather than number formatting.
    ''' </summary>
    Public Overridable Property s_AvpAteHabite_moa() As String
        Get
            If (IsColumnNull("AvpAteHabite_moa")) Then
                Return String.Empty
            Else
                ' GetField's result is passed to the Boolean formatter, so the field behind
                ' fields.AvpAteHabite_moa must hold a value that helper accepts.
                Return GetBooleanAsString(GetField(fields.AvpAteHabite_moa, "AvpAteHabite_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("AvpAteHabite_moa")
            Else
                ' An empty string still means null here. Any other text is whatever the Boolean
                ' helpers read and write.
                AvpAteHabite_moa = SetBooleanAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of AvpTipoDesc_moa, the only property here that uses the Short helpers. What
    ''' happens to text outside the Short range depends on SetShortAsString.
    ''' </summary>
    Public Overridable Property s_AvpTipoDesc_moa() As String
        Get
            If (IsColumnNull("AvpTipoDesc_moa")) Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.AvpTipoDesc_moa, "AvpTipoDesc_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("AvpTipoDesc_moa")
            Else
                ' The result of SetShortAsString is assigned to the typed AvpTipoDesc_moa
                ' property, so the helper's return type must fit that property.
                AvpTipoDesc_moa = SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValAvpTaxaDesc_moa, which goes back to the Double helpers after the Boolean
    ''' and Short columns above.
    ''' </summary>
    Public Overridable Property s_ValAvpTaxaDesc_moa() As String
        Get
            If (IsColumnNull("ValAvpTaxaDesc_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValAvpTaxaDesc_moa, "ValAvpTaxaDesc_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValAvpTaxaDesc_moa")
            Else
                ValAvpTaxaDesc_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValTotClienteResolucao_moa. IsColumnNull and SetColumnNull are called with
    ''' the literal column name, so that literal must match the column's real name for the null test
    ''' and null write to work.
    ''' </summary>
    Public Overridable Property s_ValTotClienteResolucao_moa() As String
        Get
            If (IsColumnNull("ValTotClienteResolucao_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTotClienteResolucao_moa, "ValTotClienteResolucao_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValTotClienteResolucao_moa")
            Else
                ValTotClienteResolucao_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValTotFimCliente_moa. Its monthly counterpart, s_ValTotFimClienteMes_moa
    ''' below, is a separate column with its own null state.
    ''' </summary>
    Public Overridable Property s_ValTotFimCliente_moa() As String
        Get
            If (IsColumnNull("ValTotFimCliente_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTotFimCliente_moa, "ValTotFimCliente_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValTotFimCliente_moa")
            Else
                ValTotFimCliente_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValTotFimAdiantCli_moa. The setter never reads the current value, so no
    ''' comparison with the previous value is made before writing.
    ''' </summary>
    Public Overridable Property s_ValTotFimAdiantCli_moa() As String
        Get
            If (IsColumnNull("ValTotFimAdiantCli_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTotFimAdiantCli_moa, "ValTotFimAdiantCli_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValTotFimAdiantCli_moa")
            Else
                ValTotFimAdiantCli_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of PorcBaseIRPJ_moa. This base percentage and the rate in s_PorcAliqIRPJ_moa are
    ''' stored independently, and nothing here derives one from the other.
    ''' </summary>
    Public Overridable Property s_PorcBaseIRPJ_moa() As String
        Get
            If (IsColumnNull("PorcBaseIRPJ_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcBaseIRPJ_moa, "PorcBaseIRPJ_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("PorcBaseIRPJ_moa")
            Else
                PorcBaseIRPJ_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of PorcBaseCSLL_moa. As with the IRPJ base, an empty write nulls only this
    ''' column.
    ''' </summary>
    Public Overridable Property s_PorcBaseCSLL_moa() As String
        Get
            If (IsColumnNull("PorcBaseCSLL_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcBaseCSLL_moa, "PorcBaseCSLL_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("PorcBaseCSLL_moa")
            Else
                PorcBaseCSLL_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of PorcAliqIRPJ_moa. No computation here combines it with the base percentage or
    ''' the amount columns.
    ''' </summary>
    Public Overridable Property s_PorcAliqIRPJ_moa() As String
        Get
            If (IsColumnNull("PorcAliqIRPJ_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcAliqIRPJ_moa, "PorcAliqIRPJ_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("PorcAliqIRPJ_moa")
            Else
                PorcAliqIRPJ_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValIrpjImpDif_moa. This layer only converts text, so the amount is whatever
    ''' was last assigned and is not recomputed from the rate columns.
    ''' </summary>
    Public Overridable Property s_ValIrpjImpDif_moa() As String
        Get
            If (IsColumnNull("ValIrpjImpDif_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValIrpjImpDif_moa, "ValIrpjImpDif_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValIrpjImpDif_moa")
            Else
                ValIrpjImpDif_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of PorcAliqCSLL_moa. It is converted on its own, with no link in this code to
    ''' s_ValCSLLImpDif_moa below.
    ''' </summary>
    Public Overridable Property s_PorcAliqCSLL_moa() As String
        Get
            If (IsColumnNull("PorcAliqCSLL_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcAliqCSLL_moa, "PorcAliqCSLL_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("PorcAliqCSLL_moa")
            Else
                PorcAliqCSLL_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValCSLLImpDif_moa. On a null column the read yields String.Empty, so callers
    ''' summing amounts must treat it separately from a formatted number.
    ''' </summary>
    Public Overridable Property s_ValCSLLImpDif_moa() As String
        Get
            If (IsColumnNull("ValCSLLImpDif_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValCSLLImpDif_moa, "ValCSLLImpDif_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValCSLLImpDif_moa")
            Else
                ValCSLLImpDif_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of PorcAliqPIS_moa. It is converted with the Double helpers, so fractional rates
    ''' pass through in whatever form those helpers produce.
    ''' </summary>
    Public Overridable Property s_PorcAliqPIS_moa() As String
        Get
            If (IsColumnNull("PorcAliqPIS_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcAliqPIS_moa, "PorcAliqPIS_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("PorcAliqPIS_moa")
            Else
                PorcAliqPIS_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValPISImpDif_moa. The setter passes the raw text to SetDoubleAsString without
    ''' trimming, so surrounding spaces reach the helper unchanged.
    ''' </summary>
    Public Overridable Property s_ValPISImpDif_moa() As String
        Get
            If (IsColumnNull("ValPISImpDif_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValPISImpDif_moa, "ValPISImpDif_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValPISImpDif_moa")
            Else
                ValPISImpDif_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of PorcAliqCOFINS_moa. Null and the empty string are treated as the same state
    ''' in both directions.
    ''' </summary>
    Public Overridable Property s_PorcAliqCOFINS_moa() As String
        Get
            If (IsColumnNull("PorcAliqCOFINS_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcAliqCOFINS_moa, "PorcAliqCOFINS_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("PorcAliqCOFINS_moa")
            Else
                PorcAliqCOFINS_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValCOFINSImpDif_moa. Example: a null column reads as String.Empty, and
    ''' writing that String.Empty back keeps it null rather than storing a number.
    ''' </summary>
    Public Overridable Property s_ValCOFINSImpDif_moa() As String
        Get
            If (IsColumnNull("ValCOFINSImpDif_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValCOFINSImpDif_moa, "ValCOFINSImpDif_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValCOFINSImpDif_moa")
            Else
                ValCOFINSImpDif_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValTotRecContrAcumulada_moa. It and s_ValTotRecContrMes_moa have separate
    ''' column names, so writing the monthly text never touches this one's null state.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrAcumulada_moa() As String
        Get
            If (IsColumnNull("ValTotRecContrAcumulada_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTotRecContrAcumulada_moa, "ValTotRecContrAcumulada_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValTotRecContrAcumulada_moa")
            Else
                ValTotRecContrAcumulada_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValLimiteAdicIRPJ_moa. No limit is enforced in this code; it only converts
    ''' the Double value to and from text.
    ''' </summary>
    Public Overridable Property s_ValLimiteAdicIRPJ_moa() As String
        Get
            If (IsColumnNull("ValLimiteAdicIRPJ_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValLimiteAdicIRPJ_moa, "ValLimiteAdicIRPJ_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValLimiteAdicIRPJ_moa")
            Else
                ValLimiteAdicIRPJ_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of PorcAliqAdicIRPJ_moa. It is stored independently of the limit above and of
    ''' the amount in s_ValAdicIrpjImpDif_moa.
    ''' </summary>
    Public Overridable Property s_PorcAliqAdicIRPJ_moa() As String
        Get
            If (IsColumnNull("PorcAliqAdicIRPJ_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcAliqAdicIRPJ_moa, "PorcAliqAdicIRPJ_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("PorcAliqAdicIRPJ_moa")
            Else
                PorcAliqAdicIRPJ_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValAdicIrpjImpDif_moa. The amount is stored as given and is not checked
    ''' against the limit or rate columns.
    ''' </summary>
    Public Overridable Property s_ValAdicIrpjImpDif_moa() As String
        Get
            If (IsColumnNull("ValAdicIrpjImpDif_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValAdicIrpjImpDif_moa, "ValAdicIrpjImpDif_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValAdicIrpjImpDif_moa")
            Else
                ValAdicIrpjImpDif_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValTotRecContrMes_moa. The ValTotFimClienteMes_moa and
    ''' ValTotRecContrMesDistrato_moa columns below each keep their own null state.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrMes_moa() As String
        Get
            If (IsColumnNull("ValTotRecContrMes_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTotRecContrMes_moa, "ValTotRecContrMes_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValTotRecContrMes_moa")
            Else
                ValTotRecContrMes_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValTotFimClienteMes_moa. On a null column both GetField and the formatter are
    ''' skipped.
    ''' </summary>
    Public Overridable Property s_ValTotFimClienteMes_moa() As String
        Get
            If (IsColumnNull("ValTotFimClienteMes_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTotFimClienteMes_moa, "ValTotFimClienteMes_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValTotFimClienteMes_moa")
            Else
                ValTotFimClienteMes_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValTotRecContrMesDistrato_moa. Non-empty text is parsed by SetDoubleAsString
    ''' before the assignment, so how malformed text is handled depends on that helper.
    ''' </summary>
    Public Overridable Property s_ValTotRecContrMesDistrato_moa() As String
        Get
            If (IsColumnNull("ValTotRecContrMesDistrato_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValTotRecContrMesDistrato_moa, "ValTotRecContrMesDistrato_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValTotRecContrMesDistrato_moa")
            Else
                ValTotRecContrMesDistrato_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String view of ValIrpjResultadoDif_moa. Adding another column means copying this pattern
    ''' with a matching fields member, column literal and typed property, all naming the same
    ''' column.
    ''' </summary>
    Public Overridable Property s_ValIrpjResultadoDif_moa() As String
        Get
            If (IsColumnNull("ValIrpjResultadoDif_moa")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValIrpjResultadoDif_moa, "ValIrpjResultadoDif_moa"))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                SetColumnNull("ValIrpjResultadoDif_moa")
            Else
                ValIrpjResultadoDif_moa = SetDoubleAsString(value)
            End If
        End Set
    End Property
End Class
