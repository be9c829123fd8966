' Provides join conditions for the HistoricoProvDescEmp columns so that each column gets one
' condition that is built once and then reused. The JoinClause properties keep the JoinCondition
' they return in a per-property _J field, which they fill on first read from the same-named member
' of TearOff. TearOffJoinParameter wraps one JoinParameter. Each of its properties looks the
' column name up in that parameter's JoinConditions and, on a miss, builds an Equal condition and
' registers it through AddJoinCondition. Reading a property therefore has a side effect: the first
' read of a column leaves a condition in the shared JoinParameter.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter

Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Nested type: JoinClause"

    Partial Public Class JoinClause

        ''' <summary>
        ''' The first read calls TearOff.Ferias_PDEmp and stores the result in _Ferias_PDEmp_J. The
        ''' second and later reads return that stored reference and never touch TearOff again, so
        ''' every caller gets the same JoinCondition object.
        ''' </summary>
        Public ReadOnly Property Ferias_PDEmp() As JoinCondition
            Get
                ' The Is Nothing test is the only guard. If TearOff ever yields Nothing, the field
                ' stays Nothing and the next read asks TearOff again rather than caching an empty
                ' result.
                If (Me._Ferias_PDEmp_J Is Nothing) Then
                    ' The assignment stores whatever TearOff returns, so this field and the
                    ' tear-off's own lookup end up holding one condition for the column, not two
                    ' separate ones.
                    Me._Ferias_PDEmp_J = Me.TearOff.Ferias_PDEmp
                End If
                ' The field is returned even when it was just filled. This gives one exit path, so
                ' the first read and later reads return exactly the same reference.
                Return Me._Ferias_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' Example: three reads of PensaoAl_PDEmp make one call into TearOff. The second and third
        ''' reads return the reference held in _PensaoAl_PDEmp_J, so all three callers share one
        ''' condition.
        ''' </summary>
        Public ReadOnly Property PensaoAl_PDEmp() As JoinCondition
            Get
                If (Me._PensaoAl_PDEmp_J Is Nothing) Then
                    Me._PensaoAl_PDEmp_J = Me.TearOff.PensaoAl_PDEmp
                End If
                Return Me._PensaoAl_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' The property is ReadOnly and has no setter, so no caller can swap in a different
        ''' condition for ContSindical_PDEmp once the field is filled.
        ''' </summary>
        Public ReadOnly Property ContSindical_PDEmp() As JoinCondition
            Get
                If (Me._ContSindical_PDEmp_J Is Nothing) Then
                    Me._ContSindical_PDEmp_J = Me.TearOff.ContSindical_PDEmp
                End If
                Return Me._ContSindical_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' The field name is the property name plus _J, and the TearOff member has the same name as
        ''' the property. When adding a column, keep these three spellings aligned, or a getter will
        ''' cache one column's condition under another column's property.
        ''' </summary>
        Public ReadOnly Property BaseAdtoQuinz_PDEmp() As JoinCondition
            Get
                If (Me._BaseAdtoQuinz_PDEmp_J Is Nothing) Then
                    Me._BaseAdtoQuinz_PDEmp_J = Me.TearOff.BaseAdtoQuinz_PDEmp
                End If
                Return Me._BaseAdtoQuinz_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' AtInat_PDEmp follows the same lazy pattern. A JoinClause that is never asked for this
        ''' column never calls TearOff for it, so no condition for AtInat_PDEmp is created by this
        ''' class.
        ''' </summary>
        Public ReadOnly Property AtInat_PDEmp() As JoinCondition
            Get
                If (Me._AtInat_PDEmp_J Is Nothing) Then
                    Me._AtInat_PDEmp_J = Me.TearOff.AtInat_PDEmp
                End If
                Return Me._AtInat_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' Because creation happens only on demand, the set of conditions present after building a
        ''' query is exactly the set of columns whose properties were read, here VerbaIrrf_PDEmp
        ''' among them.
        ''' </summary>
        Public ReadOnly Property VerbaIrrf_PDEmp() As JoinCondition
            Get
                If (Me._VerbaIrrf_PDEmp_J Is Nothing) Then
                    Me._VerbaIrrf_PDEmp_J = Me.TearOff.VerbaIrrf_PDEmp
                End If
                Return Me._VerbaIrrf_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property VerbaDec_PDEmp() As JoinCondition
            Get
                If (Me._VerbaDec_PDEmp_J Is Nothing) Then
                    Me._VerbaDec_PDEmp_J = Me.TearOff.VerbaDec_PDEmp
                End If
                Return Me._VerbaDec_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' VerbaInss_PDEmp has its own backing field, so reading it neither fills nor consults the
        ''' fields of the other Verba columns above.
        ''' </summary>
        Public ReadOnly Property VerbaInss_PDEmp() As JoinCondition
            Get
                If (Me._VerbaInss_PDEmp_J Is Nothing) Then
                    Me._VerbaInss_PDEmp_J = Me.TearOff.VerbaInss_PDEmp
                End If
                Return Me._VerbaInss_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Fixo_PDEmp() As JoinCondition
            Get
                If (Me._Fixo_PDEmp_J Is Nothing) Then
                    Me._Fixo_PDEmp_J = Me.TearOff.Fixo_PDEmp
                End If
                Return Me._Fixo_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' The same pattern holds for ValorLimite_PDEmp. Reading ValorExterno_PDEmp next adds a
        ''' second, separate cached condition, because each property checks only its own _J field.
        ''' </summary>
        Public ReadOnly Property ValorLimite_PDEmp() As JoinCondition
            Get
                If (Me._ValorLimite_PDEmp_J Is Nothing) Then
                    Me._ValorLimite_PDEmp_J = Me.TearOff.ValorLimite_PDEmp
                End If
                Return Me._ValorLimite_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property ValorExterno_PDEmp() As JoinCondition
            Get
                If (Me._ValorExterno_PDEmp_J Is Nothing) Then
                    Me._ValorExterno_PDEmp_J = Me.TearOff.ValorExterno_PDEmp
                End If
                Return Me._ValorExterno_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Instituto_PDEmp() As JoinCondition
            Get
                If (Me._Instituto_PDEmp_J Is Nothing) Then
                    Me._Instituto_PDEmp_J = Me.TearOff.Instituto_PDEmp
                End If
                Return Me._Instituto_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_PDEmp is cached per JoinClause instance. A second JoinClause has its own fields,
        ''' so its first read goes to its own TearOff.
        ''' </summary>
        Public ReadOnly Property UsrCad_PDEmp() As JoinCondition
            Get
                If (Me._UsrCad_PDEmp_J Is Nothing) Then
                    Me._UsrCad_PDEmp_J = Me.TearOff.UsrCad_PDEmp
                End If
                Return Me._UsrCad_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' DataCad_PDEmp is handled like every other column here. The getter does nothing specific
        ''' to dates; any type handling belongs to the condition obtained from TearOff.
        ''' </summary>
        Public ReadOnly Property DataCad_PDEmp() As JoinCondition
            Get
                If (Me._DataCad_PDEmp_J Is Nothing) Then
                    Me._DataCad_PDEmp_J = Me.TearOff.DataCad_PDEmp
                End If
                Return Me._DataCad_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CodEntidade_PDEmp() As JoinCondition
            Get
                If (Me._CodEntidade_PDEmp_J Is Nothing) Then
                    Me._CodEntidade_PDEmp_J = Me.TearOff.CodEntidade_PDEmp
                End If
                Return Me._CodEntidade_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Cap_PDEmp() As JoinCondition
            Get
                If (Me._Cap_PDEmp_J Is Nothing) Then
                    Me._Cap_PDEmp_J = Me.TearOff.Cap_PDEmp
                End If
                Return Me._Cap_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_PDEmp() As JoinCondition
            Get
                If (Me._UsrAlt_PDEmp_J Is Nothing) Then
                    Me._UsrAlt_PDEmp_J = Me.TearOff.UsrAlt_PDEmp
                End If
                Return Me._UsrAlt_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' DataAlt_PDEmp is cached by reference like the rest. The getter copies nothing, so what
        ''' the caller receives is the object held in _DataAlt_PDEmp_J.
        ''' </summary>
        Public ReadOnly Property DataAlt_PDEmp() As JoinCondition
            Get
                If (Me._DataAlt_PDEmp_J Is Nothing) Then
                    Me._DataAlt_PDEmp_J = Me.TearOff.DataAlt_PDEmp
                End If
                Return Me._DataAlt_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Retencao_PDEmp() As JoinCondition
            Get
                If (Me._Retencao_PDEmp_J Is Nothing) Then
                    Me._Retencao_PDEmp_J = Me.TearOff.Retencao_PDEmp
                End If
                Return Me._Retencao_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CodTv_PDEmp() As JoinCondition
            Get
                If (Me._CodTv_PDEmp_J Is Nothing) Then
                    Me._CodTv_PDEmp_J = Me.TearOff.CodTv_PDEmp
                End If
                Return Me._CodTv_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CodPesFav_PDEmp() As JoinCondition
            Get
                If (Me._CodPesFav_PDEmp_J Is Nothing) Then
                    Me._CodPesFav_PDEmp_J = Me.TearOff.CodPesFav_PDEmp
                End If
                Return Me._CodPesFav_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_PDEmp() As JoinCondition
            Get
                If (Me._ChequeNominal_PDEmp_J Is Nothing) Then
                    Me._ChequeNominal_PDEmp_J = Me.TearOff.ChequeNominal_PDEmp
                End If
                Return Me._ChequeNominal_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' DiasTrab_PDEmp and the later DiasTrabDesc properties are independent entries. A read of
        ''' one never creates the others, even though their names share a prefix.
        ''' </summary>
        Public ReadOnly Property DiasTrab_PDEmp() As JoinCondition
            Get
                If (Me._DiasTrab_PDEmp_J Is Nothing) Then
                    Me._DiasTrab_PDEmp_J = Me.TearOff.DiasTrab_PDEmp
                End If
                Return Me._DiasTrab_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CodEventoRes_PDEmp() As JoinCondition
            Get
                If (Me._CodEventoRes_PDEmp_J Is Nothing) Then
                    Me._CodEventoRes_PDEmp_J = Me.TearOff.CodEventoRes_PDEmp
                End If
                Return Me._CodEventoRes_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CodEventoPonto_PDEmp() As JoinCondition
            Get
                If (Me._CodEventoPonto_PDEmp_J Is Nothing) Then
                    Me._CodEventoPonto_PDEmp_J = Me.TearOff.CodEventoPonto_PDEmp
                End If
                Return Me._CodEventoPonto_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Anexos_PDEmp() As JoinCondition
            Get
                If (Me._Anexos_PDEmp_J Is Nothing) Then
                    Me._Anexos_PDEmp_J = Me.TearOff.Anexos_PDEmp
                End If
                Return Me._Anexos_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Salario_PDEmp() As JoinCondition
            Get
                If (Me._Salario_PDEmp_J Is Nothing) Then
                    Me._Salario_PDEmp_J = Me.TearOff.Salario_PDEmp
                End If
                Return Me._Salario_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Natureza_PDEmp() As JoinCondition
            Get
                If (Me._Natureza_PDEmp_J Is Nothing) Then
                    Me._Natureza_PDEmp_J = Me.TearOff.Natureza_PDEmp
                End If
                Return Me._Natureza_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' NumProcINSS_PDEmp, NumProcIRRF_PDEmp and NumProcFGTS_PDEmp each go through TearOff once.
        ''' Reading all three leaves three cached conditions in this JoinClause.
        ''' </summary>
        Public ReadOnly Property NumProcINSS_PDEmp() As JoinCondition
            Get
                If (Me._NumProcINSS_PDEmp_J Is Nothing) Then
                    Me._NumProcINSS_PDEmp_J = Me.TearOff.NumProcINSS_PDEmp
                End If
                Return Me._NumProcINSS_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property NumProcIRRF_PDEmp() As JoinCondition
            Get
                If (Me._NumProcIRRF_PDEmp_J Is Nothing) Then
                    Me._NumProcIRRF_PDEmp_J = Me.TearOff.NumProcIRRF_PDEmp
                End If
                Return Me._NumProcIRRF_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property NumProcFGTS_PDEmp() As JoinCondition
            Get
                If (Me._NumProcFGTS_PDEmp_J Is Nothing) Then
                    Me._NumProcFGTS_PDEmp_J = Me.TearOff.NumProcFGTS_PDEmp
                End If
                Return Me._NumProcFGTS_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property VerbaIrrfPlr_PDEmp() As JoinCondition
            Get
                If (Me._VerbaIrrfPlr_PDEmp_J Is Nothing) Then
                    Me._VerbaIrrfPlr_PDEmp_J = Me.TearOff.VerbaIrrfPlr_PDEmp
                End If
                Return Me._VerbaIrrfPlr_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property DiasHoras_PDEmp() As JoinCondition
            Get
                If (Me._DiasHoras_PDEmp_J Is Nothing) Then
                    Me._DiasHoras_PDEmp_J = Me.TearOff.DiasHoras_PDEmp
                End If
                Return Me._DiasHoras_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' Like every getter in this class, CodIncINSS_PDEmp takes no arguments and performs no
        ''' checks beyond the Nothing test. Any condition options are set on the returned object
        ''' after the read.
        ''' </summary>
        Public ReadOnly Property CodIncINSS_PDEmp() As JoinCondition
            Get
                If (Me._CodIncINSS_PDEmp_J Is Nothing) Then
                    Me._CodIncINSS_PDEmp_J = Me.TearOff.CodIncINSS_PDEmp
                End If
                Return Me._CodIncINSS_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CodIncIRRF_PDEmp() As JoinCondition
            Get
                If (Me._CodIncIRRF_PDEmp_J Is Nothing) Then
                    Me._CodIncIRRF_PDEmp_J = Me.TearOff.CodIncIRRF_PDEmp
                End If
                Return Me._CodIncIRRF_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CodIncFGTS_PDEmp() As JoinCondition
            Get
                If (Me._CodIncFGTS_PDEmp_J Is Nothing) Then
                    Me._CodIncFGTS_PDEmp_J = Me.TearOff.CodIncFGTS_PDEmp
                End If
                Return Me._CodIncFGTS_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property ExtensaoDecisao_PDEmp() As JoinCondition
            Get
                If (Me._ExtensaoDecisao_PDEmp_J Is Nothing) Then
                    Me._ExtensaoDecisao_PDEmp_J = Me.TearOff.ExtensaoDecisao_PDEmp
                End If
                Return Me._ExtensaoDecisao_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' InicioValidade_PDEmp and TerminoValidade_PDEmp are separate conditions. Reading both
        ''' gives two objects, each reused on later reads of its own property.
        ''' </summary>
        Public ReadOnly Property InicioValidade_PDEmp() As JoinCondition
            Get
                If (Me._InicioValidade_PDEmp_J Is Nothing) Then
                    Me._InicioValidade_PDEmp_J = Me.TearOff.InicioValidade_PDEmp
                End If
                Return Me._InicioValidade_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property TerminoValidade_PDEmp() As JoinCondition
            Get
                If (Me._TerminoValidade_PDEmp_J Is Nothing) Then
                    Me._TerminoValidade_PDEmp_J = Me.TearOff.TerminoValidade_PDEmp
                End If
                Return Me._TerminoValidade_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescFolha_PDEmp() As JoinCondition
            Get
                If (Me._DiasTrabDescFolha_PDEmp_J Is Nothing) Then
                    Me._DiasTrabDescFolha_PDEmp_J = Me.TearOff.DiasTrabDescFolha_PDEmp
                End If
                Return Me._DiasTrabDescFolha_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As JoinCondition
            Get
                If (Me._DiasTrabDescAdiant_PDEmp_J Is Nothing) Then
                    Me._DiasTrabDescAdiant_PDEmp_J = Me.TearOff.DiasTrabDescAdiant_PDEmp
                End If
                Return Me._DiasTrabDescAdiant_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As JoinCondition
            Get
                If (Me._DiasTrabDescRescisao_PDEmp_J Is Nothing) Then
                    Me._DiasTrabDescRescisao_PDEmp_J = Me.TearOff.DiasTrabDescRescisao_PDEmp
                End If
                Return Me._DiasTrabDescRescisao_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property CapEstorno_PDEmp() As JoinCondition
            Get
                If (Me._CapEstorno_PDEmp_J Is Nothing) Then
                    Me._CapEstorno_PDEmp_J = Me.TearOff.CapEstorno_PDEmp
                End If
                Return Me._CapEstorno_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' Observacao_PDEmp uses the same lazy cache. The condition is built the first time this
        ''' property is read, not when the JoinClause is created.
        ''' </summary>
        Public ReadOnly Property Observacao_PDEmp() As JoinCondition
            Get
                If (Me._Observacao_PDEmp_J Is Nothing) Then
                    Me._Observacao_PDEmp_J = Me.TearOff.Observacao_PDEmp
                End If
                Return Me._Observacao_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_PDEmp() As JoinCondition
            Get
                If (Me._DataInicio_PDEmp_J Is Nothing) Then
                    Me._DataInicio_PDEmp_J = Me.TearOff.DataInicio_PDEmp
                End If
                Return Me._DataInicio_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_PDEmp() As JoinCondition
            Get
                If (Me._DataTermino_PDEmp_J Is Nothing) Then
                    Me._DataTermino_PDEmp_J = Me.TearOff.DataTermino_PDEmp
                End If
                Return Me._DataTermino_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Acao_PDEmp() As JoinCondition
            Get
                If (Me._Acao_PDEmp_J Is Nothing) Then
                    Me._Acao_PDEmp_J = Me.TearOff.Acao_PDEmp
                End If
                Return Me._Acao_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' CodEvento_PDEmp is distinct from CodEventoRes_PDEmp and CodEventoPonto_PDEmp above. Each
        ''' has its own field and TearOff member, so the three never share a condition.
        ''' </summary>
        Public ReadOnly Property CodEvento_PDEmp() As JoinCondition
            Get
                If (Me._CodEvento_PDEmp_J Is Nothing) Then
                    Me._CodEvento_PDEmp_J = Me.TearOff.CodEvento_PDEmp
                End If
                Return Me._CodEvento_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property Alocacao_PDEmp() As JoinCondition
            Get
                If (Me._Alocacao_PDEmp_J Is Nothing) Then
                    Me._Alocacao_PDEmp_J = Me.TearOff.Alocacao_PDEmp
                End If
                Return Me._Alocacao_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' AlocacaoDiasTrabDesc_PDEmp keeps its own field apart from Alocacao_PDEmp. Reading
        ''' Alocacao_PDEmp first does not satisfy this property's Nothing test.
        ''' </summary>
        Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As JoinCondition
            Get
                If (Me._AlocacaoDiasTrabDesc_PDEmp_J Is Nothing) Then
                    Me._AlocacaoDiasTrabDesc_PDEmp_J = Me.TearOff.AlocacaoDiasTrabDesc_PDEmp
                End If
                Return Me._AlocacaoDiasTrabDesc_PDEmp_J
            End Get
        End Property

        Public ReadOnly Property TipoHistorico_PDEmp() As JoinCondition
            Get
                If (Me._TipoHistorico_PDEmp_J Is Nothing) Then
                    Me._TipoHistorico_PDEmp_J = Me.TearOff.TipoHistorico_PDEmp
                End If
                Return Me._TipoHistorico_PDEmp_J
            End Get
        End Property

        ''' <summary>
        ''' IncImp_PDEmp is the last cached property in this part. A new column added here needs a
        ''' matching _J field and a same-named member on TearOff.
        ''' </summary>
        Public ReadOnly Property IncImp_PDEmp() As JoinCondition
            Get
                If (Me._IncImp_PDEmp_J Is Nothing) Then
                    Me._IncImp_PDEmp_J = Me.TearOff.IncImp_PDEmp
                End If
                Return Me._IncImp_PDEmp_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' The JoinParameter every property reads and writes. All conditions created here are
            ''' added to its JoinConditions, so the tear-off itself holds no per-column state.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' The constructor only stores the reference and does no Nothing check. A Nothing
            ''' clause raises a NullReferenceException on the first property read, when
            ''' JoinConditions is accessed.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Find-or-create: a hit in JoinConditions returns the stored condition unchanged, and
            ''' a miss builds one, adds it and returns it. For example, reading Num_PDEmp on a
            ''' clause that lacks that key adds one condition, while reading it when the key is
            ''' present adds nothing.
            ''' </summary>
            Public ReadOnly Property Num_PDEmp() As JoinCondition
                Get
                    ' The string tested here is the same literal given as the new condition's name
                    ' below. Changing one without the other makes this check look for a different
                    ' entry from the one the Else branch creates.
                    If (Me._clause.JoinConditions.ContainsKey("Num_PDEmp")) Then
                        Return Me._clause.JoinConditions("Num_PDEmp")
                    Else
                        ' The arguments are the column name, the matching member of
                        ' _HistoricoProvDescEmp.Parameters, an empty string,
                        ' WhereParameter.Operand.Equal, False, Nothing and the string
                        ' HistoricoProvDescEmp. Every property in this class passes these same
                        ' values apart from the column name and the parameter.
                        Dim where As JoinCondition = New JoinCondition("Num_PDEmp", _HistoricoProvDescEmp.Parameters.Num_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        ' The condition is registered before it is returned, so simply reading the
                        ' property leaves a new condition in the clause, even if the caller
                        ' ignores the result.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' CodProvDesc_PDEmp has the same shape as Num_PDEmp but passes
            ''' _HistoricoProvDescEmp.Parameters.CodProvDesc_PDEmp. The name and the parameter given
            ''' to the constructor must refer to the same column.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("CodProvDesc_PDEmp")) Then
                        Return Me._clause.JoinConditions("CodProvDesc_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodProvDesc_PDEmp", _HistoricoProvDescEmp.Parameters.CodProvDesc_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Each property tests only its own key. Reading CodEmp_PDEmp after Num_PDEmp leaves
            ''' two entries in the clause, and neither replaces the other.
            ''' </summary>
            Public ReadOnly Property CodEmp_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("CodEmp_PDEmp")) Then
                        Return Me._clause.JoinConditions("CodEmp_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodEmp_PDEmp", _HistoricoProvDescEmp.Parameters.CodEmp_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Descricao_PDEmp is also built with Operand.Equal. No property here chooses a
            ''' different operand for its column.
            ''' </summary>
            Public ReadOnly Property Descricao_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Descricao_PDEmp")) Then
                        Return Me._clause.JoinConditions("Descricao_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Descricao_PDEmp", _HistoricoProvDescEmp.Parameters.Descricao_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A repeated read of Tipo_PDEmp takes the ContainsKey branch and returns the existing
            ''' entry. No second AddJoinCondition call happens for this column.
            ''' </summary>
            Public ReadOnly Property Tipo_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Tipo_PDEmp")) Then
                        Return Me._clause.JoinConditions("Tipo_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Tipo_PDEmp", _HistoricoProvDescEmp.Parameters.Tipo_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' TipoCalculo_PDEmp is a separate key from Tipo_PDEmp. The ContainsKey test compares
            ''' the full string, so a shared prefix does not make the two columns collide.
            ''' </summary>
            Public ReadOnly Property TipoCalculo_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("TipoCalculo_PDEmp")) Then
                        Return Me._clause.JoinConditions("TipoCalculo_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoCalculo_PDEmp", _HistoricoProvDescEmp.Parameters.TipoCalculo_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The new condition for QtdeValor_PDEmp receives the shared parameter object from
            ''' _HistoricoProvDescEmp.Parameters.QtdeValor_PDEmp, not a copy made here.
            ''' </summary>
            Public ReadOnly Property QtdeValor_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("QtdeValor_PDEmp")) Then
                        Return Me._clause.JoinConditions("QtdeValor_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("QtdeValor_PDEmp", _HistoricoProvDescEmp.Parameters.QtdeValor_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Porcentual_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Porcentual_PDEmp")) Then
                        Return Me._clause.JoinConditions("Porcentual_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Porcentual_PDEmp", _HistoricoProvDescEmp.Parameters.Porcentual_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' BaseCalculo_PDEmp follows the same find-or-create body. Whichever path is taken, the
            ''' caller gets the condition for this column as held by the clause.
            ''' </summary>
            Public ReadOnly Property BaseCalculo_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("BaseCalculo_PDEmp")) Then
                        Return Me._clause.JoinConditions("BaseCalculo_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("BaseCalculo_PDEmp", _HistoricoProvDescEmp.Parameters.BaseCalculo_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' HoraExtraDSR_PDEmp and PorcDSR_PDEmp, which follows, are checked under different
            ''' keys. Reading both adds two conditions to the clause.
            ''' </summary>
            Public ReadOnly Property HoraExtraDSR_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("HoraExtraDSR_PDEmp")) Then
                        Return Me._clause.JoinConditions("HoraExtraDSR_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("HoraExtraDSR_PDEmp", _HistoricoProvDescEmp.Parameters.HoraExtraDSR_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcDSR_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("PorcDSR_PDEmp")) Then
                        Return Me._clause.JoinConditions("PorcDSR_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PorcDSR_PDEmp", _HistoricoProvDescEmp.Parameters.PorcDSR_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Like every property in this class, RAIS_PDEmp passes Nothing and False in the same
            ''' positions. Per-condition settings are made on the returned object.
            ''' </summary>
            Public ReadOnly Property RAIS_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("RAIS_PDEmp")) Then
                        Return Me._clause.JoinConditions("RAIS_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("RAIS_PDEmp", _HistoricoProvDescEmp.Parameters.RAIS_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CategDirf_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("CategDirf_PDEmp")) Then
                        Return Me._clause.JoinConditions("CategDirf_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CategDirf_PDEmp", _HistoricoProvDescEmp.Parameters.CategDirf_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Rescisao_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Rescisao_PDEmp")) Then
                        Return Me._clause.JoinConditions("Rescisao_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Rescisao_PDEmp", _HistoricoProvDescEmp.Parameters.Rescisao_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Irrf_PDEmp, Inss_PDEmp and Fgts_PDEmp each add at most one condition per
            ''' JoinParameter through this tear-off. The second read of any of them takes the lookup
            ''' branch.
            ''' </summary>
            Public ReadOnly Property Irrf_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Irrf_PDEmp")) Then
                        Return Me._clause.JoinConditions("Irrf_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Irrf_PDEmp", _HistoricoProvDescEmp.Parameters.Irrf_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Inss_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Inss_PDEmp")) Then
                        Return Me._clause.JoinConditions("Inss_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Inss_PDEmp", _HistoricoProvDescEmp.Parameters.Inss_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Fgts_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Fgts_PDEmp")) Then
                        Return Me._clause.JoinConditions("Fgts_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Fgts_PDEmp", _HistoricoProvDescEmp.Parameters.Fgts_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' DecTerceiro_PDEmp follows the same find-or-create pattern, keyed by its own name in
            ''' JoinConditions.
            ''' </summary>
            Public ReadOnly Property DecTerceiro_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("DecTerceiro_PDEmp")) Then
                        Return Me._clause.JoinConditions("DecTerceiro_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DecTerceiro_PDEmp", _HistoricoProvDescEmp.Parameters.DecTerceiro_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' JoinClause.Ferias_PDEmp reads a member of this name from TearOff and caches the
            ''' result. When that TearOff is this tear-off, the entry added here is the one the
            ''' JoinClause field then holds.
            ''' </summary>
            Public ReadOnly Property Ferias_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("Ferias_PDEmp")) Then
                        Return Me._clause.JoinConditions("Ferias_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Ferias_PDEmp", _HistoricoProvDescEmp.Parameters.Ferias_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' PensaoAl_PDEmp is the last column in this part. Adding a column means adding a
            ''' property here with the same find-or-create body, plus a cached property and _J field
            ''' in JoinClause if it is to be reached from there.
            ''' </summary>
            Public ReadOnly Property PensaoAl_PDEmp() As JoinCondition
                Get
                    If (Me._clause.JoinConditions.ContainsKey("PensaoAl_PDEmp")) Then
                        Return Me._clause.JoinConditions("PensaoAl_PDEmp")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PensaoAl_PDEmp", _HistoricoProvDescEmp.Parameters.PensaoAl_PDEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
