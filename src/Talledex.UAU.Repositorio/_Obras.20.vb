' Builds equality join conditions for a fixed set of columns, each tagged with the literal
' "Obras", and caches them so a query builder can ask for a column's condition by property name.
' The nested TearOffJoinParameter wraps one JoinParameter. For each column it either returns the
' condition already in that parameter's JoinConditions collection, or it creates one with
' Operand.Equal, registers it through AddJoinCondition and returns it. The JoinClause properties
' sit in front of that: each keeps its own backing field, fills it from the TearOff member of the
' same name on first read and returns the field afterwards. Reading any of these properties
' therefore changes the join as a side effect, and the JoinParameter's collection is the state
' every TearOffJoinParameter getter shares.
Partial Public MustInherit Class _Obras
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class JoinClause
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' The JoinParameter this wrapper works on. Its JoinConditions collection serves as
            ''' both lookup cache and result: each getter below reads it and, on a miss, adds to it.
            ''' The field is set once in the constructor and never replaced, so every condition
            ''' created through one wrapper goes to the same join.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter

            ''' <summary>
            ''' Wraps an existing JoinParameter without adding anything to it, so no condition
            ''' exists until a property is read. Two wrappers built on the same JoinParameter share
            ''' its conditions, because the wrapper keeps no state apart from this reference.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                ' A Nothing clause is accepted here and only fails later, when the first property
                ' dereferences JoinConditions and raises NullReferenceException.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create accessor for the Cod_obr condition. The first read builds the
            ''' condition and attaches it to the wrapped join; later reads find it by key and return
            ''' it without building another. Merely reading the property puts the equality condition
            ''' into the join, so code that only inspects it still changes the query.
            ''' </summary>
            Public ReadOnly Property Cod_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The key tested here is the same literal that is passed as the condition's
                    ' name below. When a column is renamed, change both together in the same
                    ' block, otherwise the lookup key and the name given to the new condition
                    ' diverge.
                    If Me._clause.JoinConditions.ContainsKey("Cod_obr") Then
                        ' Hit path: CType converts the stored entry to JoinCondition. If an entry
                        ' of an unrelated type were stored under this key, the conversion would
                        ' throw InvalidCastException rather than fall through to the create path.
                        Return CType(Me._clause.JoinConditions("Cod_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        ' Miss path: every condition in this wrapper is built the same way,
                        ' varying only the column name and its entry from Parameters. The
                        ' remaining arguments are always an empty string, Operand.Equal, False,
                        ' Nothing and the literal "Obras".
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Cod_obr", Parameters.Cod_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        ' Registering before returning is what makes the condition part of the
                        ' join even if the caller discards the result. Without it the returned
                        ' condition would be detached, and the next read would miss again and
                        ' build another.
                        Me._clause.AddJoinCondition(where)
                        ' The object handed back is the one just passed to AddJoinCondition, so
                        ' the caller receives the newly registered instance rather than a copy
                        ' made here.
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Worked trace for Fisc_obr: with an empty JoinConditions collection, the first read
            ''' finds no "Fisc_obr" key, builds one condition and passes it to AddJoinCondition.
            ''' Once that key is present, a second read takes the hit branch and adds nothing.
            ''' </summary>
            Public ReadOnly Property Fisc_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Fisc_obr") Then
                        Return CType(Me._clause.JoinConditions("Fisc_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Fisc_obr", Parameters.Fisc_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Conditions for different columns are independent. Reading Cod_obr and then Descr_obr
            ''' makes two separate AddJoinCondition calls, one per key, and each new condition
            ''' compares with Equal.
            ''' </summary>
            Public ReadOnly Property Descr_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Descr_obr") Then
                        Return CType(Me._clause.JoinConditions("Descr_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Descr_obr", Parameters.Descr_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Ender_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The ContainsKey test and the lookup that follows are two separate reads of
                    ' the collection. None of these getters removes entries, so once the key is
                    ' present this wrapper keeps taking the hit path.
                    If Me._clause.JoinConditions.ContainsKey("Ender_obr") Then
                        Return CType(Me._clause.JoinConditions("Ender_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Ender_obr", Parameters.Ender_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Conditions are created per wrapped JoinParameter, not per class. A second
            ''' TearOffJoinParameter over a different JoinParameter builds its own Setor_obr
            ''' condition on its first read.
            ''' </summary>
            Public ReadOnly Property Setor_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Setor_obr") Then
                        Return CType(Me._clause.JoinConditions("Setor_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Setor_obr", Parameters.Setor_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Cid_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Cid_obr") Then
                        Return CType(Me._clause.JoinConditions("Cid_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Cid_obr", Parameters.Cid_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Uf_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Uf_obr") Then
                        Return CType(Me._clause.JoinConditions("Uf_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Uf_obr", Parameters.Uf_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Cep_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Cep_obr") Then
                        Return CType(Me._clause.JoinConditions("Cep_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Cep_obr", Parameters.Cep_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The start-date column is built with Operand.Equal just like the text columns. This
            ''' getter offers no other operand, so a first read always yields an equality condition
            ''' on the date.
            ''' </summary>
            Public ReadOnly Property Dtini_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Dtini_obr") Then
                        Return CType(Me._clause.JoinConditions("Dtini_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Dtini_obr", Parameters.Dtini_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading both Dtini_obr and Dtfim_obr creates two separate equality conditions, one
            ''' per date column. They are not combined into a range here.
            ''' </summary>
            Public ReadOnly Property Dtfim_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Dtfim_obr") Then
                        Return CType(Me._clause.JoinConditions("Dtfim_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Dtfim_obr", Parameters.Dtfim_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create contract as the other properties. The Parameters.Status_obr entry
            ''' passed on the miss path is the only column-specific input besides the name, so
            ''' changing which parameter this column uses is done on that line.
            ''' </summary>
            Public ReadOnly Property Status_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Status_obr") Then
                        Return CType(Me._clause.JoinConditions("Status_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Status_obr", Parameters.Status_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Fone_obr and Fax_obr follow the identical pattern. A new column needs a copy of one
            ''' of these blocks with the key, the name argument and the Parameters member changed
            ''' together, and all three must refer to the same column.
            ''' </summary>
            Public ReadOnly Property Fone_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Fone_obr") Then
                        Return CType(Me._clause.JoinConditions("Fone_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Fone_obr", Parameters.Fone_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Fax_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Fax_obr") Then
                        Return CType(Me._clause.JoinConditions("Fax_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("Fax_obr", Parameters.Fax_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CodGrupo_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodGrupo_obr") Then
                        Return CType(Me._clause.JoinConditions("CodGrupo_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CodGrupo_obr", Parameters.CodGrupo_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoObra_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoObra_obr") Then
                        Return CType(Me._clause.JoinConditions("TipoObra_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TipoObra_obr", Parameters.TipoObra_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property FiscRec_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("FiscRec_obr") Then
                        Return CType(Me._clause.JoinConditions("FiscRec_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("FiscRec_obr", Parameters.FiscRec_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Columns whose names contain Entr use keys that differ from their counterparts
            ''' without it. EnderEntr_obr and Ender_obr therefore never return each other's
            ''' condition.
            ''' </summary>
            Public ReadOnly Property EnderEntr_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EnderEntr_obr") Then
                        Return CType(Me._clause.JoinConditions("EnderEntr_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("EnderEntr_obr", Parameters.EnderEntr_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property SetorEntr_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("SetorEntr_obr") Then
                        Return CType(Me._clause.JoinConditions("SetorEntr_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("SetorEntr_obr", Parameters.SetorEntr_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CidEntr_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CidEntr_obr") Then
                        Return CType(Me._clause.JoinConditions("CidEntr_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CidEntr_obr", Parameters.CidEntr_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Uf_obr and UfEntr_obr are looked up under different keys. Reading one creates
            ''' nothing for the other.
            ''' </summary>
            Public ReadOnly Property UfEntr_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UfEntr_obr") Then
                        Return CType(Me._clause.JoinConditions("UfEntr_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("UfEntr_obr", Parameters.UfEntr_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CepEntr_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CepEntr_obr") Then
                        Return CType(Me._clause.JoinConditions("CepEntr_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("CepEntr_obr", Parameters.CepEntr_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoOC_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoOC_obr") Then
                        Return CType(Me._clause.JoinConditions("TipoOC_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("TipoOC_obr", Parameters.TipoOC_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Last get-or-create accessor in this wrapper. It behaves like Cod_obr, including the
            ''' side effect of registering the condition on the first read.
            ''' </summary>
            Public ReadOnly Property EmpPaga_obr() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmpPaga_obr") Then
                        Return CType(Me._clause.JoinConditions("EmpPaga_obr"), Talledex.UAU.DAL.JoinCondition)
                    Else
                        Dim where As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition("EmpPaga_obr", Parameters.EmpPaga_obr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Obras")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Lazy, cached accessor on JoinClause. The first read delegates to the TearOff member of
        ''' the same name and keeps the result in _NumeroBancoAdm_obr_J. Every later read returns
        ''' that field without touching TearOff again, so TearOff is asked once per JoinClause
        ''' instance for this column.
        ''' </summary>
        Public ReadOnly Property NumeroBancoAdm_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The cache test is on Nothing. If a TearOff call yields Nothing, the field stays
                ' empty and the next read calls TearOff again instead of caching the empty result.
                If _NumeroBancoAdm_obr_J Is Nothing Then
                    ' This first read is where the condition is obtained from TearOff. The field
                    ' then holds the same reference that TearOff returned.
                    _NumeroBancoAdm_obr_J = TearOff.NumeroBancoAdm_obr
                End If
                ' Returns the cached reference, so repeated reads give callers the same object,
                ' and anything done through one of those references is visible through the others.
                Return _NumeroBancoAdm_obr_J
            End Get
        End Property

        ''' <summary>
        ''' Same two-level caching as NumeroBancoAdm_obr: the backing field here short-circuits
        ''' later reads, and TearOff does its own lookup only on the first.
        ''' </summary>
        Public ReadOnly Property ContaBancoAdm_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ContaBancoAdm_obr_J Is Nothing Then
                    _ContaBancoAdm_obr_J = TearOff.ContaBancoAdm_obr
                End If
                Return _ContaBancoAdm_obr_J
            End Get
        End Property

        Public ReadOnly Property CarteiraAdm_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CarteiraAdm_obr_J Is Nothing Then
                    _CarteiraAdm_obr_J = TearOff.CarteiraAdm_obr
                End If
                Return _CarteiraAdm_obr_J
            End Get
        End Property

        ''' <summary>
        ''' VB identifiers are case-insensitive, so the mixed _Obr and _obr suffixes in this class
        ''' do not affect which field or TearOff member binds. The string keys in
        ''' TearOffJoinParameter are literals, though, and keep exactly the case written there.
        ''' </summary>
        Public ReadOnly Property ValidaFeriado_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValidaFeriado_Obr_J Is Nothing Then
                    _ValidaFeriado_Obr_J = TearOff.ValidaFeriado_Obr
                End If
                Return _ValidaFeriado_Obr_J
            End Get
        End Property

        ''' <summary>
        ''' Cached like the others. Once set, the field is cleared only by
        ''' ClearJoinConditions, so the same condition is returned until then.
        ''' </summary>
        Public ReadOnly Property NumSet_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumSet_obr_J Is Nothing Then
                    _NumSet_obr_J = TearOff.NumSet_obr
                End If
                Return _NumSet_obr_J
            End Get
        End Property

        ''' <summary>
        ''' Until some caller reads this property, this getter does not ask TearOff for the
        ''' NumContEmpree_obr condition. The first read is what triggers its creation.
        ''' </summary>
        Public ReadOnly Property NumContEmpree_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumContEmpree_obr_J Is Nothing Then
                    _NumContEmpree_obr_J = TearOff.NumContEmpree_obr
                End If
                Return _NumContEmpree_obr_J
            End Get
        End Property

        Public ReadOnly Property NumEmpree_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumEmpree_obr_J Is Nothing Then
                    _NumEmpree_obr_J = TearOff.NumEmpree_obr
                End If
                Return _NumEmpree_obr_J
            End Get
        End Property

        Public ReadOnly Property ReajusteAnual_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ReajusteAnual_obr_J Is Nothing Then
                    _ReajusteAnual_obr_J = TearOff.ReajusteAnual_obr
                End If
                Return _ReajusteAnual_obr_J
            End Get
        End Property

        ''' <summary>
        ''' Worked trace: on a fresh JoinClause, _DataLancamento_obr_J is Nothing, so the first read
        ''' calls TearOff.DataLancamento_obr and stores the result. A second read finds the field
        ''' set and returns it directly, making one TearOff call in total for two reads.
        ''' </summary>
        Public ReadOnly Property DataLancamento_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataLancamento_obr_J Is Nothing Then
                    _DataLancamento_obr_J = TearOff.DataLancamento_obr
                End If
                Return _DataLancamento_obr_J
            End Get
        End Property

        Public ReadOnly Property NumCreci_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCreci_obr_J Is Nothing Then
                    _NumCreci_obr_J = TearOff.NumCreci_obr
                End If
                Return _NumCreci_obr_J
            End Get
        End Property

        Public ReadOnly Property TipoCreci_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoCreci_obr_J Is Nothing Then
                    _TipoCreci_obr_J = TearOff.TipoCreci_obr
                End If
                Return _TipoCreci_obr_J
            End Get
        End Property

        Public ReadOnly Property FimAnuncio_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _FimAnuncio_obr_J Is Nothing Then
                    _FimAnuncio_obr_J = TearOff.FimAnuncio_obr
                End If
                Return _FimAnuncio_obr_J
            End Get
        End Property

        ''' <summary>
        ''' Nothing in this getter looks at the column's value. It only obtains and caches the
        ''' condition object, so what the column means is decided where the condition is used.
        ''' </summary>
        Public ReadOnly Property DiaUtil_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DiaUtil_Obr_J Is Nothing Then
                    _DiaUtil_Obr_J = TearOff.DiaUtil_Obr
                End If
                Return _DiaUtil_Obr_J
            End Get
        End Property

        Public ReadOnly Property EmpresaIntermediadora_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EmpresaIntermediadora_Obr_J Is Nothing Then
                    _EmpresaIntermediadora_Obr_J = TearOff.EmpresaIntermediadora_Obr
                End If
                Return _EmpresaIntermediadora_Obr_J
            End Get
        End Property

        Public ReadOnly Property EmpSet_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EmpSet_obr_J Is Nothing Then
                    _EmpSet_obr_J = TearOff.EmpSet_obr
                End If
                Return _EmpSet_obr_J
            End Get
        End Property

        Public ReadOnly Property CustoDesembolso_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CustoDesembolso_Obr_J Is Nothing Then
                    _CustoDesembolso_Obr_J = TearOff.CustoDesembolso_Obr
                End If
                Return _CustoDesembolso_Obr_J
            End Get
        End Property

        ''' <summary>
        ''' The four DDD properties are independent, each with its own backing field. Reading
        ''' DDDFone_Obr caches nothing for DDDFoneEntr_Obr, DDDFax_Obr or DDDFaxEnt_Obr.
        ''' </summary>
        Public ReadOnly Property DDDFone_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DDDFone_Obr_J Is Nothing Then
                    _DDDFone_Obr_J = TearOff.DDDFone_Obr
                End If
                Return _DDDFone_Obr_J
            End Get
        End Property

        Public ReadOnly Property DDDFoneEntr_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DDDFoneEntr_Obr_J Is Nothing Then
                    _DDDFoneEntr_Obr_J = TearOff.DDDFoneEntr_Obr
                End If
                Return _DDDFoneEntr_Obr_J
            End Get
        End Property

        Public ReadOnly Property DDDFax_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DDDFax_Obr_J Is Nothing Then
                    _DDDFax_Obr_J = TearOff.DDDFax_Obr
                End If
                Return _DDDFax_Obr_J
            End Get
        End Property

        Public ReadOnly Property DDDFaxEnt_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DDDFaxEnt_Obr_J Is Nothing Then
                    _DDDFaxEnt_Obr_J = TearOff.DDDFaxEnt_Obr
                End If
                Return _DDDFaxEnt_Obr_J
            End Get
        End Property

        Public ReadOnly Property BoletoDetalhado_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _BoletoDetalhado_obr_J Is Nothing Then
                    _BoletoDetalhado_obr_J = TearOff.BoletoDetalhado_obr
                End If
                Return _BoletoDetalhado_obr_J
            End Get
        End Property

        ''' <summary>
        ''' No order of reads is required among these JoinClause properties. Each getter depends
        ''' only on its own backing field and on TearOff, so they can be read in any sequence.
        ''' </summary>
        Public ReadOnly Property PorcTxAdm_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcTxAdm_Obr_J Is Nothing Then
                    _PorcTxAdm_Obr_J = TearOff.PorcTxAdm_Obr
                End If
                Return _PorcTxAdm_Obr_J
            End Get
        End Property

        Public ReadOnly Property FecharMesAutomatico_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _FecharMesAutomatico_obr_J Is Nothing Then
                    _FecharMesAutomatico_obr_J = TearOff.FecharMesAutomatico_obr
                End If
                Return _FecharMesAutomatico_obr_J
            End Get
        End Property

        Public ReadOnly Property TipoCaucaoTxAdm_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoCaucaoTxAdm_Obr_J Is Nothing Then
                    _TipoCaucaoTxAdm_Obr_J = TearOff.TipoCaucaoTxAdm_Obr
                End If
                Return _TipoCaucaoTxAdm_Obr_J
            End Get
        End Property

        Public ReadOnly Property CaucaoTxAdm_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CaucaoTxAdm_Obr_J Is Nothing Then
                    _CaucaoTxAdm_Obr_J = TearOff.CaucaoTxAdm_Obr
                End If
                Return _CaucaoTxAdm_Obr_J
            End Get
        End Property

        Public ReadOnly Property ImpostosTxAdm_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ImpostosTxAdm_Obr_J Is Nothing Then
                    _ImpostosTxAdm_Obr_J = TearOff.ImpostosTxAdm_Obr
                End If
                Return _ImpostosTxAdm_Obr_J
            End Get
        End Property

        ''' <summary>
        ''' NumPcbObra_obr, NumPcbAdm_obr, NumPcbAvulso_obr and NumPcbAvulsoPIX_obr each keep a
        ''' separate backing field. The PIX variant near the end of the class is therefore cached
        ''' independently of NumPcbAvulso_obr.
        ''' </summary>
        Public ReadOnly Property NumPcbObra_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPcbObra_obr_J Is Nothing Then
                    _NumPcbObra_obr_J = TearOff.NumPcbObra_obr
                End If
                Return _NumPcbObra_obr_J
            End Get
        End Property

        Public ReadOnly Property NumPcbAdm_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPcbAdm_obr_J Is Nothing Then
                    _NumPcbAdm_obr_J = TearOff.NumPcbAdm_obr
                End If
                Return _NumPcbAdm_obr_J
            End Get
        End Property

        Public ReadOnly Property NumPcbAvulso_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPcbAvulso_obr_J Is Nothing Then
                    _NumPcbAvulso_obr_J = TearOff.NumPcbAvulso_obr
                End If
                Return _NumPcbAvulso_obr_J
            End Get
        End Property

        ''' <summary>
        ''' Reading this property twice on the same JoinClause returns the identical object both
        ''' times. Callers can hold on to the result or read the property again interchangeably.
        ''' </summary>
        Public ReadOnly Property AtInat_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtInat_obr_J Is Nothing Then
                    _AtInat_obr_J = TearOff.AtInat_obr
                End If
                Return _AtInat_obr_J
            End Get
        End Property

        Public ReadOnly Property TipoTxAdm_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoTxAdm_Obr_J Is Nothing Then
                    _TipoTxAdm_Obr_J = TearOff.TipoTxAdm_Obr
                End If
                Return _TipoTxAdm_Obr_J
            End Get
        End Property

        Public ReadOnly Property ApropriarCustoDtPgto_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ApropriarCustoDtPgto_Obr_J Is Nothing Then
                    _ApropriarCustoDtPgto_Obr_J = TearOff.ApropriarCustoDtPgto_Obr
                End If
                Return _ApropriarCustoDtPgto_Obr_J
            End Get
        End Property

        Public ReadOnly Property ProcessoPago_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ProcessoPago_Obr_J Is Nothing Then
                    _ProcessoPago_Obr_J = TearOff.ProcessoPago_Obr
                End If
                Return _ProcessoPago_Obr_J
            End Get
        End Property

        ''' <summary>
        ''' Cached apart from NumeroBancoAdm_obr. The two bank-number properties use different
        ''' backing fields and different TearOff members, so filling one leaves the other at
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property NumeroBancoBI_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumeroBancoBI_obr_J Is Nothing Then
                    _NumeroBancoBI_obr_J = TearOff.NumeroBancoBI_obr
                End If
                Return _NumeroBancoBI_obr_J
            End Get
        End Property

        Public ReadOnly Property ContaBi_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ContaBi_obr_J Is Nothing Then
                    _ContaBi_obr_J = TearOff.ContaBi_obr
                End If
                Return _ContaBi_obr_J
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnit_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcTotPrecoUnit_Obr_J Is Nothing Then
                    _PorcTotPrecoUnit_Obr_J = TearOff.PorcTotPrecoUnit_Obr
                End If
                Return _PorcTotPrecoUnit_Obr_J
            End Get
        End Property

        Public ReadOnly Property ApontSiAplic_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ApontSiAplic_obr_J Is Nothing Then
                    _ApontSiAplic_obr_J = TearOff.ApontSiAplic_obr
                End If
                Return _ApontSiAplic_obr_J
            End Get
        End Property

        Public ReadOnly Property ControlaEstornoPL_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ControlaEstornoPL_obr_J Is Nothing Then
                    _ControlaEstornoPL_obr_J = TearOff.ControlaEstornoPL_obr
                End If
                Return _ControlaEstornoPL_obr_J
            End Get
        End Property

        Public ReadOnly Property FiscFolha_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _FiscFolha_obr_J Is Nothing Then
                    _FiscFolha_obr_J = TearOff.FiscFolha_obr
                End If
                Return _FiscFolha_obr_J
            End Get
        End Property

        Public ReadOnly Property ParcCustaAdm_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ParcCustaAdm_obr_J Is Nothing Then
                    _ParcCustaAdm_obr_J = TearOff.ParcCustaAdm_obr
                End If
                Return _ParcCustaAdm_obr_J
            End Get
        End Property

        Public ReadOnly Property ConvenioBancoPg_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ConvenioBancoPg_obr_J Is Nothing Then
                    _ConvenioBancoPg_obr_J = TearOff.ConvenioBancoPg_obr
                End If
                Return _ConvenioBancoPg_obr_J
            End Get
        End Property

        Public ReadOnly Property ControlaValorLimite_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ControlaValorLimite_obr_J Is Nothing Then
                    _ControlaValorLimite_obr_J = TearOff.ControlaValorLimite_obr
                End If
                Return _ControlaValorLimite_obr_J
            End Get
        End Property

        Public ReadOnly Property PorcInadimp_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcInadimp_obr_J Is Nothing Then
                    _PorcInadimp_obr_J = TearOff.PorcInadimp_obr
                End If
                Return _PorcInadimp_obr_J
            End Get
        End Property

        Public ReadOnly Property ControleSolicitacao_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ControleSolicitacao_obr_J Is Nothing Then
                    _ControleSolicitacao_obr_J = TearOff.ControleSolicitacao_obr
                End If
                Return _ControleSolicitacao_obr_J
            End Get
        End Property

        Public ReadOnly Property ObraTipoDepart_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ObraTipoDepart_Obr_J Is Nothing Then
                    _ObraTipoDepart_Obr_J = TearOff.ObraTipoDepart_Obr
                End If
                Return _ObraTipoDepart_Obr_J
            End Get
        End Property

        ''' <summary>
        ''' Not the same property as CodGrupo_obr in TearOffJoinParameter. Reading one neither fills
        ''' nor reuses the other's condition.
        ''' </summary>
        Public ReadOnly Property CodGrupoContabil_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodGrupoContabil_obr_J Is Nothing Then
                    _CodGrupoContabil_obr_J = TearOff.CodGrupoContabil_obr
                End If
                Return _CodGrupoContabil_obr_J
            End Get
        End Property

        Public ReadOnly Property ControlaServExterno_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ControlaServExterno_obr_J Is Nothing Then
                    _ControlaServExterno_obr_J = TearOff.ControlaServExterno_obr
                End If
                Return _ControlaServExterno_obr_J
            End Get
        End Property

        Public ReadOnly Property MaxParcelamento_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _MaxParcelamento_obr_J Is Nothing Then
                    _MaxParcelamento_obr_J = TearOff.MaxParcelamento_obr
                End If
                Return _MaxParcelamento_obr_J
            End Get
        End Property

        Public ReadOnly Property ModalidadesCartao_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ModalidadesCartao_obr_J Is Nothing Then
                    _ModalidadesCartao_obr_J = TearOff.ModalidadesCartao_obr
                End If
                Return _ModalidadesCartao_obr_J
            End Get
        End Property

        Public ReadOnly Property FiscControleFin_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _FiscControleFin_obr_J Is Nothing Then
                    _FiscControleFin_obr_J = TearOff.FiscControleFin_obr
                End If
                Return _FiscControleFin_obr_J
            End Get
        End Property

        Public ReadOnly Property CodPesObra_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodPesObra_obr_J Is Nothing Then
                    _CodPesObra_obr_J = TearOff.CodPesObra_obr
                End If
                Return _CodPesObra_obr_J
            End Get
        End Property

        ''' <summary>
        ''' Cached apart from PorcTotPrecoUnit_Obr despite the shared prefix. The backing fields are
        ''' distinct, so each column's condition is fetched on its own first read.
        ''' </summary>
        Public ReadOnly Property PorcTotPrecoUnitReducao_Obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcTotPrecoUnitReducao_Obr_J Is Nothing Then
                    _PorcTotPrecoUnitReducao_Obr_J = TearOff.PorcTotPrecoUnitReducao_Obr
                End If
                Return _PorcTotPrecoUnitReducao_Obr_J
            End Get
        End Property

        ''' <summary>
        ''' Last cached accessor in this class, following the same rule as the rest: TearOff is
        ''' consulted only while the backing field is Nothing.
        ''' </summary>
        Public ReadOnly Property NumPcbAvulsoPIX_obr() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPcbAvulsoPIX_obr_J Is Nothing Then
                    _NumPcbAvulsoPIX_obr_J = TearOff.NumPcbAvulsoPIX_obr
                End If
                Return _NumPcbAvulsoPIX_obr_J
            End Get
        End Property

    End Class

End Class
