' Supplies join conditions, one per column whose name ends in _conv, for a query join involving
' ContratoVenda. TearOffJoinParameter wraps one JoinParameter; each of its getters returns the
' JoinCondition already held under the column name in that parameter's JoinConditions, or else
' builds one from _ContratoVenda.Parameters with the Equal operand and registers it through
' AddJoinCondition. JoinClause exposes columns as properties that fetch a condition once through
' its TearOff member and keep it in a backing field ending in _J. Reading a property therefore
' changes the wrapped JoinParameter on first access. The set of conditions in a join grows with
' whichever properties a caller touches, in the order they are first read.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Partial Public MustInherit Class _ContratoVenda
    Inherits SqlClientEntity
    Partial Public Class JoinClause
        ''' <summary>
        ''' Each JoinClause property here uses the same pattern. The first read asks TearOff for the
        ''' member of the same name and stores the result in a field ending in _J. Later reads
        ''' return that field without calling TearOff again. Example: reading EnderEntrega_conv
        ''' twice calls TearOff.EnderEntrega_conv once, and both reads return the same JoinCondition
        ''' reference.
        ''' </summary>
        Public ReadOnly Property EnderEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                ' A field holding Nothing is the only state that triggers a fetch. Once it holds a
                ' condition, this getter never replaces it, so it keeps returning that object even
                ' if the wrapped join parameter's entry for the column is later changed.
                If Me._EnderEntrega_conv_J Is Nothing Then
                    ' This read can have a side effect. When TearOff is a TearOffJoinParameter,
                    ' its getter of this name adds a new EnderEntrega_conv condition to the join
                    ' parameter if none is there yet, so merely inspecting this property can add a
                    ' join condition.
                    Me._EnderEntrega_conv_J = Me.TearOff.EnderEntrega_conv
                End If
                ' JoinCondition is a reference type, since it is compared with Is Nothing. Every
                ' caller of this property on the same JoinClause therefore receives one shared
                ' object, and changes made to it by one caller are visible to the others.
                Return Me._EnderEntrega_conv_J
            End Get
        End Property
        ''' <summary>
        ''' Backed by _SetorEntrega_conv_J. The Nothing check, the assignment and the return must
        ''' all name that same field. If the check named a different field, the cache would never
        ''' fill. If the return named a different field, it would hand back another column's
        ''' condition.
        ''' </summary>
        Public ReadOnly Property SetorEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._SetorEntrega_conv_J Is Nothing Then
                    Me._SetorEntrega_conv_J = Me.TearOff.SetorEntrega_conv
                End If
                Return Me._SetorEntrega_conv_J
            End Get
        End Property
        ''' <summary>
        ''' If TearOff returned Nothing, the field would stay Nothing, and the next read would call
        ''' TearOff again rather than caching. The TearOffJoinParameter getters never return Nothing
        ''' from their creation branch.
        ''' </summary>
        Public ReadOnly Property CidadeEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CidadeEntrega_conv_J Is Nothing Then
                    Me._CidadeEntrega_conv_J = Me.TearOff.CidadeEntrega_conv
                End If
                Return Me._CidadeEntrega_conv_J
            End Get
        End Property
        ''' <summary>
        ''' The cache belongs to this JoinClause instance only. A second JoinClause over the same
        ''' join parameter starts with empty _J fields. Its first read goes back to TearOff, which
        ''' may find the UfEntrega_conv condition already registered and return that same object.
        ''' </summary>
        Public ReadOnly Property UfEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UfEntrega_conv_J Is Nothing Then
                    Me._UfEntrega_conv_J = Me.TearOff.UfEntrega_conv
                End If
                Return Me._UfEntrega_conv_J
            End Get
        End Property
        Public ReadOnly Property CepEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CepEntrega_conv_J Is Nothing Then
                    Me._CepEntrega_conv_J = Me.TearOff.CepEntrega_conv
                End If
                Return Me._CepEntrega_conv_J
            End Get
        End Property
        ''' <summary>
        ''' ReferEntrega_conv shares the pattern above. Its field _ReferEntrega_conv_J is filled on
        ''' first read and reused afterwards.
        ''' </summary>
        Public ReadOnly Property ReferEntrega_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ReferEntrega_conv_J Is Nothing Then
                    Me._ReferEntrega_conv_J = Me.TearOff.ReferEntrega_conv
                End If
                Return Me._ReferEntrega_conv_J
            End Get
        End Property
        ''' <summary>
        ''' Situacao_conv works the same way. Reading Situacao_conv before Status_conv, or the
        ''' reverse, changes only the order in which the two conditions are registered in the join
        ''' parameter, not their contents.
        ''' </summary>
        Public ReadOnly Property Situacao_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Situacao_conv_J Is Nothing Then
                    Me._Situacao_conv_J = Me.TearOff.Situacao_conv
                End If
                Return Me._Situacao_conv_J
            End Get
        End Property
        Public ReadOnly Property DataAssinatura_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataAssinatura_conv_J Is Nothing Then
                    Me._DataAssinatura_conv_J = Me.TearOff.DataAssinatura_conv
                End If
                Return Me._DataAssinatura_conv_J
            End Get
        End Property
        ''' <summary>
        ''' For date columns such as DataVencimento_conv, the condition obtained through the
        ''' tear-off is built with the Equal operand. Nothing in this property changes the operand.
        ''' </summary>
        Public ReadOnly Property DataVencimento_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataVencimento_conv_J Is Nothing Then
                    Me._DataVencimento_conv_J = Me.TearOff.DataVencimento_conv
                End If
                Return Me._DataVencimento_conv_J
            End Get
        End Property
        Public ReadOnly Property DataIniObra_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataIniObra_conv_J Is Nothing Then
                    Me._DataIniObra_conv_J = Me.TearOff.DataIniObra_conv
                End If
                Return Me._DataIniObra_conv_J
            End Get
        End Property
        ''' <summary>
        ''' DataPrestConta_conv and StatusPrestConta_conv are separate members with separate _J
        ''' fields. Caching one does not register or cache the other.
        ''' </summary>
        Public ReadOnly Property DataPrestConta_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataPrestConta_conv_J Is Nothing Then
                    Me._DataPrestConta_conv_J = Me.TearOff.DataPrestConta_conv
                End If
                Return Me._DataPrestConta_conv_J
            End Get
        End Property
        Public ReadOnly Property PrazoProrrog_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PrazoProrrog_conv_J Is Nothing Then
                    Me._PrazoProrrog_conv_J = Me.TearOff.PrazoProrrog_conv
                End If
                Return Me._PrazoProrrog_conv_J
            End Get
        End Property
        ''' <summary>
        ''' NumCm_conv follows the same pattern, with _NumCm_conv_J as its cache.
        ''' </summary>
        Public ReadOnly Property NumCm_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumCm_conv_J Is Nothing Then
                    Me._NumCm_conv_J = Me.TearOff.NumCm_conv
                End If
                Return Me._NumCm_conv_J
            End Get
        End Property
        Public ReadOnly Property NumContrOrgao_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumContrOrgao_conv_J Is Nothing Then
                    Me._NumContrOrgao_conv_J = Me.TearOff.NumContrOrgao_conv
                End If
                Return Me._NumContrOrgao_conv_J
            End Get
        End Property
        ''' <summary>
        ''' Unlike its neighbours, this member ends in _Conv with a capital C. Its backing field,
        ''' the TearOff member and the string key used inside the tear-off all use that spelling. VB
        ''' identifiers ignore case, but whether the JoinConditions lookup ignores case depends on
        ''' how that collection compares keys, so the literal should stay as written.
        ''' </summary>
        Public ReadOnly Property CodPesProp_Conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CodPesProp_Conv_J Is Nothing Then
                    Me._CodPesProp_Conv_J = Me.TearOff.CodPesProp_Conv
                End If
                Return Me._CodPesProp_Conv_J
            End Get
        End Property
        Public ReadOnly Property StatusPrestConta_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._StatusPrestConta_conv_J Is Nothing Then
                    Me._StatusPrestConta_conv_J = Me.TearOff.StatusPrestConta_conv
                End If
                Return Me._StatusPrestConta_conv_J
            End Get
        End Property
        ''' <summary>
        ''' AdmCarteira_conv follows the same pattern, cached in _AdmCarteira_conv_J after the first
        ''' read.
        ''' </summary>
        Public ReadOnly Property AdmCarteira_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._AdmCarteira_conv_J Is Nothing Then
                    Me._AdmCarteira_conv_J = Me.TearOff.AdmCarteira_conv
                End If
                Return Me._AdmCarteira_conv_J
            End Get
        End Property
        Public ReadOnly Property OcultarCustasAdm_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._OcultarCustasAdm_conv_J Is Nothing Then
                    Me._OcultarCustasAdm_conv_J = Me.TearOff.OcultarCustasAdm_conv
                End If
                Return Me._OcultarCustasAdm_conv_J
            End Get
        End Property
        ''' <summary>
        ''' NumPcb_conv follows the same pattern, cached in _NumPcb_conv_J.
        ''' </summary>
        Public ReadOnly Property NumPcb_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumPcb_conv_J Is Nothing Then
                    Me._NumPcb_conv_J = Me.TearOff.NumPcb_conv
                End If
                Return Me._NumPcb_conv_J
            End Get
        End Property
        Public ReadOnly Property CategMovFin_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CategMovFin_conv_J Is Nothing Then
                    Me._CategMovFin_conv_J = Me.TearOff.CategMovFin_conv
                End If
                Return Me._CategMovFin_conv_J
            End Get
        End Property
        ''' <summary>
        ''' This property pairs with the DataIniMed_conv getter on TearOffJoinParameter. The
        ''' property here adds per-instance caching on top of the look-up-or-create logic there.
        ''' </summary>
        Public ReadOnly Property DataIniMed_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataIniMed_conv_J Is Nothing Then
                    Me._DataIniMed_conv_J = Me.TearOff.DataIniMed_conv
                End If
                Return Me._DataIniMed_conv_J
            End Get
        End Property
        Public ReadOnly Property NumMed_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumMed_conv_J Is Nothing Then
                    Me._NumMed_conv_J = Me.TearOff.NumMed_conv
                End If
                Return Me._NumMed_conv_J
            End Get
        End Property
        ''' <summary>
        ''' NumParc_conv follows the same pattern. Its condition is fetched on first read from
        ''' TearOff.NumParc_conv and stored in _NumParc_conv_J.
        ''' </summary>
        Public ReadOnly Property NumParc_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumParc_conv_J Is Nothing Then
                    Me._NumParc_conv_J = Me.TearOff.NumParc_conv
                End If
                Return Me._NumParc_conv_J
            End Get
        End Property
        Public ReadOnly Property FreqMed_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._FreqMed_conv_J Is Nothing Then
                    Me._FreqMed_conv_J = Me.TearOff.FreqMed_conv
                End If
                Return Me._FreqMed_conv_J
            End Get
        End Property
        ''' <summary>
        ''' FreqParc_conv and FreqPrimeiraParc_conv below each have their own field. Reading one
        ''' fetches and caches only that column's condition.
        ''' </summary>
        Public ReadOnly Property FreqParc_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._FreqParc_conv_J Is Nothing Then
                    Me._FreqParc_conv_J = Me.TearOff.FreqParc_conv
                End If
                Return Me._FreqParc_conv_J
            End Get
        End Property
        Public ReadOnly Property FreqPrimeiraParc_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._FreqPrimeiraParc_conv_J Is Nothing Then
                    Me._FreqPrimeiraParc_conv_J = Me.TearOff.FreqPrimeiraParc_conv
                End If
                Return Me._FreqPrimeiraParc_conv_J
            End Get
        End Property
        ''' <summary>
        ''' UtilizarCodServicoFiscal_conv follows the same pattern. The cache field name repeats the
        ''' full member name plus _J, and it must match in all three places of the getter.
        ''' </summary>
        Public ReadOnly Property UtilizarCodServicoFiscal_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UtilizarCodServicoFiscal_conv_J Is Nothing Then
                    Me._UtilizarCodServicoFiscal_conv_J = Me.TearOff.UtilizarCodServicoFiscal_conv
                End If
                Return Me._UtilizarCodServicoFiscal_conv_J
            End Get
        End Property
        ''' <summary>
        ''' Last JoinClause property here, with the same cache-then-delegate shape. A new column
        ''' exposed through JoinClause needs a property like this and a matching _J field.
        ''' </summary>
        Public ReadOnly Property MunicipioPorAcomp_conv() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._MunicipioPorAcomp_conv_J Is Nothing Then
                    Me._MunicipioPorAcomp_conv_J = Me.TearOff.MunicipioPorAcomp_conv
                End If
                Return Me._MunicipioPorAcomp_conv_J
            End Get
        End Property
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Every getter in this class reads and extends the JoinParameter passed here. As a
            ''' result, all conditions produced through one tear-off accumulate in that single
            ''' parameter.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
            ''' <summary>
            ''' Assigned only in the constructor within this class. Every getter depends on it to
            ''' reach JoinConditions and AddJoinCondition.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
            ''' <summary>
            ''' The look-up-or-create shape used by every getter below. The ContainsKey argument,
            ''' the indexer argument and the name given to a new condition are the same literal.
            ''' That is what lets a later read find the condition by key, once AddJoinCondition has
            ''' stored it under that name, instead of building another one.
            ''' </summary>
            Public ReadOnly Property Empresa_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    ' ContainsKey is tested before indexing, so the indexer is reached only for a
                    ' key that is present. This avoids relying on what the indexer does for an
                    ' absent key.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_conv") Then
                        where = Me._clause.JoinConditions("Empresa_conv")
                    Else
                        ' A new condition gets the column's entry from _ContratoVenda.Parameters,
                        ' an empty string, the Equal operand, False, Nothing and the literal
                        ' "ContratoVenda". Every getter in this class passes these same values
                        ' apart from the name and parameter.
                        where = New Talledex.UAU.DAL.JoinCondition("Empresa_conv", _ContratoVenda.Parameters.Empresa_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        ' Registration happens on the first read, whether or not the caller goes
                        ' on to use the returned condition.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' Example: with an empty JoinConditions, the first read of Empresa_conv takes
                    ' the Else branch, adds one condition and returns it. A following read finds
                    ' the key "Empresa_conv" (if AddJoinCondition stored it under that key) and
                    ' returns that same object, so the parameter still holds one condition for the
                    ' column.
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Obra_conv follows the same shape. The order in which getters are first read is the
            ''' order of their AddJoinCondition calls on the shared parameter.
            ''' </summary>
            Public ReadOnly Property Obra_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_conv") Then
                        where = Me._clause.JoinConditions("Obra_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Obra_conv", _ContratoVenda.Parameters.Obra_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' _ContratoVenda.Parameters.NumContrato_conv is read only on the creation branch. Once
            ''' the key exists, the stored condition is returned without consulting Parameters
            ''' again.
            ''' </summary>
            Public ReadOnly Property NumContrato_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumContrato_conv") Then
                        where = Me._clause.JoinConditions("NumContrato_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumContrato_conv", _ContratoVenda.Parameters.NumContrato_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' An entry found under the key is returned as it is, even if other code registered it
            ''' with a different operand or parameter. This getter does not reapply the Equal
            ''' default to an existing entry.
            ''' </summary>
            Public ReadOnly Property UsrCad_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_conv") Then
                        where = Me._clause.JoinConditions("UsrCad_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrCad_conv", _ContratoVenda.Parameters.UsrCad_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' CodCli_conv uses the same look-up-or-create shape. Its key, lookup and new-condition
            ''' name are all "CodCli_conv".
            ''' </summary>
            Public ReadOnly Property CodCli_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodCli_conv") Then
                        where = Me._clause.JoinConditions("CodCli_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodCli_conv", _ContratoVenda.Parameters.CodCli_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' DataCad_conv follows the same shape, keyed by "DataCad_conv".
            ''' </summary>
            Public ReadOnly Property DataCad_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_conv") Then
                        where = Me._clause.JoinConditions("DataCad_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataCad_conv", _ContratoVenda.Parameters.DataCad_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' DataInicio_conv and DataFim_conv below are built with the Equal operand like every
            ''' other column. Nothing in these getters produces a range comparison on the dates.
            ''' </summary>
            Public ReadOnly Property DataInicio_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataInicio_conv") Then
                        where = Me._clause.JoinConditions("DataInicio_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataInicio_conv", _ContratoVenda.Parameters.DataInicio_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataFim_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataFim_conv") Then
                        where = Me._clause.JoinConditions("DataFim_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataFim_conv", _ContratoVenda.Parameters.DataFim_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' CodTipoCon_conv and CodTipoEst_conv differ by one word. Each getter must keep its
            ''' own key literal and its own Parameters member, or the two columns would share or
            ''' swap conditions.
            ''' </summary>
            Public ReadOnly Property CodTipoCon_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodTipoCon_conv") Then
                        where = Me._clause.JoinConditions("CodTipoCon_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodTipoCon_conv", _ContratoVenda.Parameters.CodTipoCon_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodTipoEst_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodTipoEst_conv") Then
                        where = Me._clause.JoinConditions("CodTipoEst_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodTipoEst_conv", _ContratoVenda.Parameters.CodTipoEst_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Anexos_conv follows the same shape, keyed by "Anexos_conv".
            ''' </summary>
            Public ReadOnly Property Anexos_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Anexos_conv") Then
                        where = Me._clause.JoinConditions("Anexos_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Anexos_conv", _ContratoVenda.Parameters.Anexos_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Status_conv follows the same shape. It is registered independently of Situacao_conv
            ''' and StatusPrestConta_conv, even though the names are similar.
            ''' </summary>
            Public ReadOnly Property Status_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Status_conv") Then
                        where = Me._clause.JoinConditions("Status_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Status_conv", _ContratoVenda.Parameters.Status_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Objeto_conv and Obs_conv below follow the same shape, each keyed by its own name.
            ''' </summary>
            Public ReadOnly Property Objeto_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Objeto_conv") Then
                        where = Me._clause.JoinConditions("Objeto_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Objeto_conv", _ContratoVenda.Parameters.Objeto_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obs_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obs_conv") Then
                        where = Me._clause.JoinConditions("Obs_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Obs_conv", _ContratoVenda.Parameters.Obs_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' When a JoinClause's TearOff is this tear-off, JoinClause.EnderEntrega_conv caches
            ''' this getter's result. The body then runs at most once per JoinClause for the column,
            ''' but runs on every direct call made on the tear-off.
            ''' </summary>
            Public ReadOnly Property EnderEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("EnderEntrega_conv") Then
                        where = Me._clause.JoinConditions("EnderEntrega_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("EnderEntrega_conv", _ContratoVenda.Parameters.EnderEntrega_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' SetorEntrega_conv follows the same shape. Together with the other Entrega getters,
            ''' each column is registered separately only when read.
            ''' </summary>
            Public ReadOnly Property SetorEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("SetorEntrega_conv") Then
                        where = Me._clause.JoinConditions("SetorEntrega_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("SetorEntrega_conv", _ContratoVenda.Parameters.SetorEntrega_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CidadeEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CidadeEntrega_conv") Then
                        where = Me._clause.JoinConditions("CidadeEntrega_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CidadeEntrega_conv", _ContratoVenda.Parameters.CidadeEntrega_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' UfEntrega_conv follows the same shape, keyed by "UfEntrega_conv".
            ''' </summary>
            Public ReadOnly Property UfEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UfEntrega_conv") Then
                        where = Me._clause.JoinConditions("UfEntrega_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UfEntrega_conv", _ContratoVenda.Parameters.UfEntrega_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CepEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CepEntrega_conv") Then
                        where = Me._clause.JoinConditions("CepEntrega_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CepEntrega_conv", _ContratoVenda.Parameters.CepEntrega_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' ReferEntrega_conv follows the same shape, keyed by "ReferEntrega_conv".
            ''' </summary>
            Public ReadOnly Property ReferEntrega_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ReferEntrega_conv") Then
                        where = Me._clause.JoinConditions("ReferEntrega_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ReferEntrega_conv", _ContratoVenda.Parameters.ReferEntrega_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Situacao_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Situacao_conv") Then
                        where = Me._clause.JoinConditions("Situacao_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Situacao_conv", _ContratoVenda.Parameters.Situacao_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' DataAssinatura_conv follows the same shape and uses the Equal default on creation.
            ''' </summary>
            Public ReadOnly Property DataAssinatura_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAssinatura_conv") Then
                        where = Me._clause.JoinConditions("DataAssinatura_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataAssinatura_conv", _ContratoVenda.Parameters.DataAssinatura_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataVencimento_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataVencimento_conv") Then
                        where = Me._clause.JoinConditions("DataVencimento_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataVencimento_conv", _ContratoVenda.Parameters.DataVencimento_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' DataIniObra_conv follows the same shape, keyed by "DataIniObra_conv".
            ''' </summary>
            Public ReadOnly Property DataIniObra_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataIniObra_conv") Then
                        where = Me._clause.JoinConditions("DataIniObra_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataIniObra_conv", _ContratoVenda.Parameters.DataIniObra_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataPrestConta_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataPrestConta_conv") Then
                        where = Me._clause.JoinConditions("DataPrestConta_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataPrestConta_conv", _ContratoVenda.Parameters.DataPrestConta_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' PrazoProrrog_conv follows the same shape, with
            ''' _ContratoVenda.Parameters.PrazoProrrog_conv as the parameter of a newly built
            ''' condition.
            ''' </summary>
            Public ReadOnly Property PrazoProrrog_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PrazoProrrog_conv") Then
                        where = Me._clause.JoinConditions("PrazoProrrog_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PrazoProrrog_conv", _ContratoVenda.Parameters.PrazoProrrog_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumCm_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumCm_conv") Then
                        where = Me._clause.JoinConditions("NumCm_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumCm_conv", _ContratoVenda.Parameters.NumCm_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' NumContrOrgao_conv follows the same shape, keyed by "NumContrOrgao_conv".
            ''' </summary>
            Public ReadOnly Property NumContrOrgao_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumContrOrgao_conv") Then
                        where = Me._clause.JoinConditions("NumContrOrgao_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumContrOrgao_conv", _ContratoVenda.Parameters.NumContrOrgao_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' The key here is "CodPesProp_Conv" with a capital C, matching the member name. A
            ''' caller or other getter that uses a differently cased key finds this entry only if
            ''' JoinConditions compares keys without regard to case.
            ''' </summary>
            Public ReadOnly Property CodPesProp_Conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodPesProp_Conv") Then
                        where = Me._clause.JoinConditions("CodPesProp_Conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodPesProp_Conv", _ContratoVenda.Parameters.CodPesProp_Conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property StatusPrestConta_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("StatusPrestConta_conv") Then
                        where = Me._clause.JoinConditions("StatusPrestConta_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("StatusPrestConta_conv", _ContratoVenda.Parameters.StatusPrestConta_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' AdmCarteira_conv and OcultarCustasAdm_conv below follow the same shape.
            ''' </summary>
            Public ReadOnly Property AdmCarteira_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AdmCarteira_conv") Then
                        where = Me._clause.JoinConditions("AdmCarteira_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("AdmCarteira_conv", _ContratoVenda.Parameters.AdmCarteira_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property OcultarCustasAdm_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("OcultarCustasAdm_conv") Then
                        where = Me._clause.JoinConditions("OcultarCustasAdm_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("OcultarCustasAdm_conv", _ContratoVenda.Parameters.OcultarCustasAdm_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' NumPcb_conv follows the same shape, keyed by "NumPcb_conv".
            ''' </summary>
            Public ReadOnly Property NumPcb_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumPcb_conv") Then
                        where = Me._clause.JoinConditions("NumPcb_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumPcb_conv", _ContratoVenda.Parameters.NumPcb_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' CategMovFin_conv follows the same shape, keyed by "CategMovFin_conv".
            ''' </summary>
            Public ReadOnly Property CategMovFin_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CategMovFin_conv") Then
                        where = Me._clause.JoinConditions("CategMovFin_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CategMovFin_conv", _ContratoVenda.Parameters.CategMovFin_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Last getter in this class. A column added here follows the same shape: the same key
            ''' literal in ContainsKey, in the indexer and as the new condition's name, plus the
            ''' matching _ContratoVenda.Parameters member.
            ''' </summary>
            Public ReadOnly Property DataIniMed_conv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataIniMed_conv") Then
                        where = Me._clause.JoinConditions("DataIniMed_conv")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataIniMed_conv", _ContratoVenda.Parameters.DataIniMed_conv, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVenda")
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' Both branches end here with a non-Nothing result on the creation path, which
                    ' is what lets the JoinClause cache fill on its first read.
                    Return where
                End Get
            End Property
        End Class

    End Class

End Class
