' Supplies typed accessors for building join conditions on the ParcProcIntegracao columns in the
' dynamic query layer. JoinClause has one read-only property per column; on first read it fetches
' a JoinCondition through TearOff and keeps it in the matching _..._J field for later reads.
' TearOffJoinParameter wraps a JoinParameter. For each column it returns the condition already
' registered under that column's name, or it creates one with the Equal operand and registers it
' through AddJoinCondition. JoinsProxy is the entry point by alias. It finds the entry in its
' ListJoinsParameter base and passes it to a new JoinClause, or yields Nothing when the alias is
' absent.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ParcProcIntegracao
    Inherits SqlClientEntity


    Partial Public Class JoinClause

        ''' <summary>
        ''' Lazy getter: TearOff is consulted only while _CategMovFin_Proc_J is Nothing. After that
        ''' the cached object is returned, even if TearOff would now give a different one.
        ''' </summary>
        Public ReadOnly Property CategMovFin_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Nothing stands for "not fetched yet". A caller that stores Nothing back into
                ' this field makes the next read go to TearOff again.
                If _CategMovFin_Proc_J Is Nothing Then
                    _CategMovFin_Proc_J = TearOff.CategMovFin_Proc
                End If
                ' Callers that set an operand or value on this object change the instance that
                ' later reads of this property return. So two uses of the same JoinClause share
                ' one condition per column.
                Return _CategMovFin_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read pattern as CategMovFin_Proc. The object comes from
        ''' TearOff.HistLancPago_Proc and is held in _HistLancPago_Proc_J.
        ''' </summary>
        Public ReadOnly Property HistLancPago_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Checks the backing field, not TearOff. The TearOff lookup therefore runs at most
                ' once per JoinClause instance, as long as the field keeps its value.
                If _HistLancPago_Proc_J Is Nothing Then
                    _HistLancPago_Proc_J = TearOff.HistLancPago_Proc
                End If
                Return _HistLancPago_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Returns the UsrConfDt_Proc join condition. The first read fills _UsrConfDt_Proc_J from
        ''' TearOff, and every later read on this instance reuses it.
        ''' </summary>
        Public ReadOnly Property UsrConfDt_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrConfDt_Proc_J Is Nothing Then
                    _UsrConfDt_Proc_J = TearOff.UsrConfDt_Proc
                End If
                Return _UsrConfDt_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for UsrConfVl_Proc. The cache lives in this JoinClause, so a new
        ''' JoinClause built for the same alias starts with an empty field and asks TearOff again.
        ''' </summary>
        Public ReadOnly Property UsrConfVl_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrConfVl_Proc_J Is Nothing Then
                    _UsrConfVl_Proc_J = TearOff.UsrConfVl_Proc
                End If
                Return _UsrConfVl_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for UsrConfQdade_Proc. The property name, the backing field and the
        ''' TearOff member must stay spelled alike, or the getter reads or fills the wrong slot.
        ''' </summary>
        Public ReadOnly Property UsrConfQdade_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrConfQdade_Proc_J Is Nothing Then
                    _UsrConfQdade_Proc_J = TearOff.UsrConfQdade_Proc
                End If
                Return _UsrConfQdade_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for Banco_Proc, following the same fetch-once rule as the properties
        ''' above.
        ''' </summary>
        Public ReadOnly Property Banco_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Banco_Proc_J Is Nothing Then
                    _Banco_Proc_J = TearOff.Banco_Proc
                End If
                Return _Banco_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for Conta_Proc. The first read stores the TearOff result in
        ''' _Conta_Proc_J, and the second read returns that same reference without touching TearOff.
        ''' </summary>
        Public ReadOnly Property Conta_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Conta_Proc_J Is Nothing Then
                    _Conta_Proc_J = TearOff.Conta_Proc
                End If
                Return _Conta_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for TipoChq_Proc.
        ''' </summary>
        Public ReadOnly Property TipoChq_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoChq_Proc_J Is Nothing Then
                    _TipoChq_Proc_J = TearOff.TipoChq_Proc
                End If
                Return _TipoChq_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for EspecieDoc_proc. The name ends in lowercase "_proc", and the field
        ''' and TearOff member follow that casing exactly.
        ''' </summary>
        Public ReadOnly Property EspecieDoc_proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EspecieDoc_proc_J Is Nothing Then
                    _EspecieDoc_proc_J = TearOff.EspecieDoc_proc
                End If
                Return _EspecieDoc_proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for FormaPgto_proc, lowercase suffix as in EspecieDoc_proc.
        ''' </summary>
        Public ReadOnly Property FormaPgto_proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _FormaPgto_proc_J Is Nothing Then
                    _FormaPgto_proc_J = TearOff.FormaPgto_proc
                End If
                Return _FormaPgto_proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for TipoPgto_proc.
        ''' </summary>
        Public ReadOnly Property TipoPgto_proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoPgto_proc_J Is Nothing Then
                    _TipoPgto_proc_J = TearOff.TipoPgto_proc
                End If
                Return _TipoPgto_proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for CodigoBarra_proc.
        ''' </summary>
        Public ReadOnly Property CodigoBarra_proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodigoBarra_proc_J Is Nothing Then
                    _CodigoBarra_proc_J = TearOff.CodigoBarra_proc
                End If
                Return _CodigoBarra_proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for ConvenioConta_Proc, with an uppercase "_Proc" suffix unlike its
        ''' neighbours; the name is kept exactly as the other members use it.
        ''' </summary>
        Public ReadOnly Property ConvenioConta_Proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ConvenioConta_Proc_J Is Nothing Then
                    _ConvenioConta_Proc_J = TearOff.ConvenioConta_Proc
                End If
                Return _ConvenioConta_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for CodPesNovoBeneficiario_proc.
        ''' </summary>
        Public ReadOnly Property CodPesNovoBeneficiario_proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodPesNovoBeneficiario_proc_J Is Nothing Then
                    _CodPesNovoBeneficiario_proc_J = TearOff.CodPesNovoBeneficiario_proc
                End If
                Return _CodPesNovoBeneficiario_proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for PixCopiaCola_proc.
        ''' </summary>
        Public ReadOnly Property PixCopiaCola_proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PixCopiaCola_proc_J Is Nothing Then
                    _PixCopiaCola_proc_J = TearOff.PixCopiaCola_proc
                End If
                Return _PixCopiaCola_proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached accessor for PixTxid_proc, the last per-column accessor of JoinClause in this
        ''' file.
        ''' </summary>
        Public ReadOnly Property PixTxid_proc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PixTxid_proc_J Is Nothing Then
                    _PixTxid_proc_J = TearOff.PixTxid_proc
                End If
                Return _PixTxid_proc_J
            End Get
        End Property

        ''' <summary>
        ''' ComVisible(False) keeps this nested helper out of COM type exposure, as done for
        ''' JoinsProxy below.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The wrapped JoinParameter is the single store that every property below reads from
            ''' and adds to. Conditions created here therefore outlive this wrapper as long as the
            ''' JoinParameter is kept.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter

            ''' <summary>
            ''' No Nothing check is made. Passing Nothing succeeds here, but the first property read
            ''' then raises a NullReferenceException when it touches JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create accessor. If "Empresa_Proc" is already a key in the clause's
            ''' JoinConditions, that condition is returned; otherwise a new Equal condition is
            ''' built, registered and returned.
            ''' </summary>
            Public ReadOnly Property Empresa_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' Worked case: on a first read, ContainsKey("Empresa_Proc") is False, so the
                    ' Else branch adds one condition. On a second read it is True, and the same
                    ' object comes back with no second entry.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_Proc") Then
                        where = Me._clause.JoinConditions("Empresa_Proc")
                    Else
                        ' The first argument must equal the key tested above. If they differed,
                        ' the lookup would never match and every read would add another condition.
                        where = New Talledex.UAU.DAL.JoinCondition("Empresa_Proc", _ParcProcIntegracao.Parameters.Empresa_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        ' Registering before returning is what makes the ContainsKey branch
                        ' succeed on the next read, and what puts the condition into the
                        ' JoinParameter's set.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for Num_Proc under the key "Num_Proc". It is built with
            ''' Parameters.Num_Proc and Operand.Equal when absent.
            ''' </summary>
            Public ReadOnly Property Num_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' A condition already present under "Num_Proc" is returned as is, with
                    ' whatever operand or value a caller has since set on it. The Equal default
                    ' applies only at creation.
                    If Me._clause.JoinConditions.ContainsKey("Num_Proc") Then
                        where = Me._clause.JoinConditions("Num_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Num_Proc", _ParcProcIntegracao.Parameters.Num_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for Obra_Proc. Reading it alone adds a condition to the
            ''' clause, so reading a property only to inspect it still changes the JoinParameter.
            ''' </summary>
            Public ReadOnly Property Obra_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Obra_Proc") Then
                        where = Me._clause.JoinConditions("Obra_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Obra_Proc", _ParcProcIntegracao.Parameters.Obra_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for NumParc_Proc, keyed "NumParc_Proc".
            ''' </summary>
            Public ReadOnly Property NumParc_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumParc_Proc") Then
                        where = Me._clause.JoinConditions("NumParc_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumParc_Proc", _ParcProcIntegracao.Parameters.NumParc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for DtVencParc_Proc. The new condition takes its parameter
            ''' object from _ParcProcIntegracao.Parameters.DtVencParc_Proc.
            ''' </summary>
            Public ReadOnly Property DtVencParc_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DtVencParc_Proc") Then
                        where = Me._clause.JoinConditions("DtVencParc_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DtVencParc_Proc", _ParcProcIntegracao.Parameters.DtVencParc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for DtPagParc_Proc.
            ''' </summary>
            Public ReadOnly Property DtPagParc_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DtPagParc_Proc") Then
                        where = Me._clause.JoinConditions("DtPagParc_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DtPagParc_Proc", _ParcProcIntegracao.Parameters.DtPagParc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for ValorParc_Proc.
            ''' </summary>
            Public ReadOnly Property ValorParc_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValorParc_Proc") Then
                        where = Me._clause.JoinConditions("ValorParc_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValorParc_Proc", _ParcProcIntegracao.Parameters.ValorParc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for ProvParc_Proc.
            ''' </summary>
            Public ReadOnly Property ProvParc_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ProvParc_Proc") Then
                        where = Me._clause.JoinConditions("ProvParc_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ProvParc_Proc", _ParcProcIntegracao.Parameters.ProvParc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for ChqNome_Proc.
            ''' </summary>
            Public ReadOnly Property ChqNome_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ChqNome_Proc") Then
                        where = Me._clause.JoinConditions("ChqNome_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ChqNome_Proc", _ParcProcIntegracao.Parameters.ChqNome_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for AcrescParc_Proc.
            ''' </summary>
            Public ReadOnly Property AcrescParc_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("AcrescParc_Proc") Then
                        where = Me._clause.JoinConditions("AcrescParc_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("AcrescParc_Proc", _ParcProcIntegracao.Parameters.AcrescParc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for DescParc_Proc.
            ''' </summary>
            Public ReadOnly Property DescParc_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DescParc_Proc") Then
                        where = Me._clause.JoinConditions("DescParc_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DescParc_Proc", _ParcProcIntegracao.Parameters.DescParc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for ObsPag_Proc.
            ''' </summary>
            Public ReadOnly Property ObsPag_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ObsPag_Proc") Then
                        where = Me._clause.JoinConditions("ObsPag_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ObsPag_Proc", _ParcProcIntegracao.Parameters.ObsPag_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for ObsEntreg_Proc.
            ''' </summary>
            Public ReadOnly Property ObsEntreg_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ObsEntreg_Proc") Then
                        where = Me._clause.JoinConditions("ObsEntreg_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ObsEntreg_Proc", _ParcProcIntegracao.Parameters.ObsEntreg_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for ObraFisc_Proc.
            ''' </summary>
            Public ReadOnly Property ObraFisc_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ObraFisc_Proc") Then
                        where = Me._clause.JoinConditions("ObraFisc_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ObraFisc_Proc", _ParcProcIntegracao.Parameters.ObraFisc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for EndEntr_Proc.
            ''' </summary>
            Public ReadOnly Property EndEntr_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("EndEntr_Proc") Then
                        where = Me._clause.JoinConditions("EndEntr_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("EndEntr_Proc", _ParcProcIntegracao.Parameters.EndEntr_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for EndPag_Proc.
            ''' </summary>
            Public ReadOnly Property EndPag_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("EndPag_Proc") Then
                        where = Me._clause.JoinConditions("EndPag_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("EndPag_Proc", _ParcProcIntegracao.Parameters.EndPag_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for HistLanc_Proc, distinct from HistLancPago_Proc below.
            ''' Each has its own key, so both can coexist in one clause.
            ''' </summary>
            Public ReadOnly Property HistLanc_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("HistLanc_Proc") Then
                        where = Me._clause.JoinConditions("HistLanc_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("HistLanc_Proc", _ParcProcIntegracao.Parameters.HistLanc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for CategMovFin_Proc. This is the tear-off counterpart of the
            ''' cached JoinClause property of the same name.
            ''' </summary>
            Public ReadOnly Property CategMovFin_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CategMovFin_Proc") Then
                        where = Me._clause.JoinConditions("CategMovFin_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CategMovFin_Proc", _ParcProcIntegracao.Parameters.CategMovFin_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for HistLancPago_Proc.
            ''' </summary>
            Public ReadOnly Property HistLancPago_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("HistLancPago_Proc") Then
                        where = Me._clause.JoinConditions("HistLancPago_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("HistLancPago_Proc", _ParcProcIntegracao.Parameters.HistLancPago_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for UsrConfDt_Proc.
            ''' </summary>
            Public ReadOnly Property UsrConfDt_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("UsrConfDt_Proc") Then
                        where = Me._clause.JoinConditions("UsrConfDt_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrConfDt_Proc", _ParcProcIntegracao.Parameters.UsrConfDt_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for UsrConfVl_Proc.
            ''' </summary>
            Public ReadOnly Property UsrConfVl_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("UsrConfVl_Proc") Then
                        where = Me._clause.JoinConditions("UsrConfVl_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrConfVl_Proc", _ParcProcIntegracao.Parameters.UsrConfVl_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for UsrConfQdade_Proc.
            ''' </summary>
            Public ReadOnly Property UsrConfQdade_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("UsrConfQdade_Proc") Then
                        where = Me._clause.JoinConditions("UsrConfQdade_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrConfQdade_Proc", _ParcProcIntegracao.Parameters.UsrConfQdade_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for Banco_Proc.
            ''' </summary>
            Public ReadOnly Property Banco_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Banco_Proc") Then
                        where = Me._clause.JoinConditions("Banco_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Banco_Proc", _ParcProcIntegracao.Parameters.Banco_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for Conta_Proc.
            ''' </summary>
            Public ReadOnly Property Conta_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Conta_Proc") Then
                        where = Me._clause.JoinConditions("Conta_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Conta_Proc", _ParcProcIntegracao.Parameters.Conta_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for TipoChq_Proc.
            ''' </summary>
            Public ReadOnly Property TipoChq_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoChq_Proc") Then
                        where = Me._clause.JoinConditions("TipoChq_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoChq_Proc", _ParcProcIntegracao.Parameters.TipoChq_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for EspecieDoc_proc. Both the key and the constructor name
            ''' use the lowercase "_proc" spelling, so they match each other.
            ''' </summary>
            Public ReadOnly Property EspecieDoc_proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("EspecieDoc_proc") Then
                        where = Me._clause.JoinConditions("EspecieDoc_proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("EspecieDoc_proc", _ParcProcIntegracao.Parameters.EspecieDoc_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for FormaPgto_proc.
            ''' </summary>
            Public ReadOnly Property FormaPgto_proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("FormaPgto_proc") Then
                        where = Me._clause.JoinConditions("FormaPgto_proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("FormaPgto_proc", _ParcProcIntegracao.Parameters.FormaPgto_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for TipoPgto_proc.
            ''' </summary>
            Public ReadOnly Property TipoPgto_proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoPgto_proc") Then
                        where = Me._clause.JoinConditions("TipoPgto_proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoPgto_proc", _ParcProcIntegracao.Parameters.TipoPgto_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for CodigoBarra_proc.
            ''' </summary>
            Public ReadOnly Property CodigoBarra_proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodigoBarra_proc") Then
                        where = Me._clause.JoinConditions("CodigoBarra_proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodigoBarra_proc", _ParcProcIntegracao.Parameters.CodigoBarra_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for ConvenioConta_Proc.
            ''' </summary>
            Public ReadOnly Property ConvenioConta_Proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ConvenioConta_Proc") Then
                        where = Me._clause.JoinConditions("ConvenioConta_Proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ConvenioConta_Proc", _ParcProcIntegracao.Parameters.ConvenioConta_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for CodPesNovoBeneficiario_proc.
            ''' </summary>
            Public ReadOnly Property CodPesNovoBeneficiario_proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodPesNovoBeneficiario_proc") Then
                        where = Me._clause.JoinConditions("CodPesNovoBeneficiario_proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodPesNovoBeneficiario_proc", _ParcProcIntegracao.Parameters.CodPesNovoBeneficiario_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for PixCopiaCola_proc.
            ''' </summary>
            Public ReadOnly Property PixCopiaCola_proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("PixCopiaCola_proc") Then
                        where = Me._clause.JoinConditions("PixCopiaCola_proc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PixCopiaCola_proc", _ParcProcIntegracao.Parameters.PixCopiaCola_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Get-or-create accessor for PixTxid_proc. It follows the same rule as every column
            ''' above: the key string, the constructor name and the Parameters member share one
            ''' spelling.
            ''' </summary>
            Public ReadOnly Property PixTxid_proc() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' Example: after PixCopiaCola_proc and PixTxid_proc have each been read once,
                    ' JoinConditions holds one entry under each of those two keys, however often
                    ' either is read again.
                    If Me._clause.JoinConditions.ContainsKey("PixTxid_proc") Then
                        where = Me._clause.JoinConditions("PixTxid_proc")
                    Else
                        ' The trailing "ParcProcIntegracao" argument is the same literal for every
                        ' column in this class, so all the conditions built here carry the same
                        ' value in that position.
                        where = New Talledex.UAU.DAL.JoinCondition("PixTxid_proc", _ParcProcIntegracao.Parameters.PixTxid_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ParcProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class


    End Class

    ''' <summary>
    ''' Alias-indexed collection of joins for this entity. It builds on ListJoinsParameter and adds
    ''' a typed indexer that returns JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter


        ''' <summary>
        ''' Adds no state of its own. All storage and the Contains and Item lookups come from
        ''' ListJoinsParameter.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Default property, so callers can write proxy("alias"). A new JoinClause is made on each
        ''' call, so any _..._J caching lasts only while the caller holds the returned object.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first so that an unknown alias yields Nothing instead of
                ' reaching MyBase.Item. Callers must test the result for Nothing before using its
                ' properties.
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' Reached only when Contains returned False. An unknown or mistyped alias
                ' therefore shows up as Nothing here, not as an exception.
                Return Nothing
            End Get
        End Property

    End Class

End Class
