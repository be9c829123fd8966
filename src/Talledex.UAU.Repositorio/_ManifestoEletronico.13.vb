' Exposes one read-only JoinCondition per ManifestoEletronico column on the join clause, creating
' each on demand and caching it in the owning clause's JoinConditions dictionary under the
' column's key. Every getter takes the same path: it looks the key up in _clause.JoinConditions
' and returns the stored condition if there is one. Otherwise it builds one from the matching
' Parameters member with the Equal operand and the "ManifestoEletronico" table name, registers it
' through AddJoinCondition and returns it. The clause is the only shared state, so reading a
' property changes it: the first read adds a condition and later reads return the stored one. The
' set of conditions on a clause therefore reflects which properties were read, not which were
' configured.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ManifestoEletronico
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Trace on a clause with no entries: the first read misses the key, builds the
            ''' condition, adds it and returns it, leaving one entry. A second read takes the
            ''' ContainsKey branch and returns the stored condition, so the count stays at one.
            ''' </summary>
            Public ReadOnly Property RNTRC_me() As JoinCondition
                Get
                    ' The key literal here, in the indexer below and as the constructor's first
                    ' argument must stay identical. If they drift, this check will not find the
                    ' condition under the name it was created with.
                    If Me._clause.JoinConditions.ContainsKey("RNTRC_me") Then
                        ' An existing entry wins even if other code on the same clause stored it
                        ' with a different operand. The Equal default below applies only when
                        ' nothing is stored yet.
                        Return Me._clause.JoinConditions("RNTRC_me")
                    Else
                        ' Only this branch constructs a condition. Apart from the key and the
                        ' Parameters member, the arguments are the same fixed values in every
                        ' getter of this class, so the properties differ only by column.
                        Dim where As JoinCondition = New JoinCondition("RNTRC_me", Parameters.RNTRC_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        ' Registering before returning is what sends the next read down the cached
                        ' path. Returning without adding would hand callers a condition the clause
                        ' never holds.
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-or-create pattern, keyed "CodAgendPorto_me". Reading it only to inspect
            ''' it still registers an Equal condition on the clause if none existed.
            ''' </summary>
            Public ReadOnly Property CodAgendPorto_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodAgendPorto_me") Then
                        Return Me._clause.JoinConditions("CodAgendPorto_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodAgendPorto_me", Parameters.CodAgendPorto_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed separately from CodigoInternoVeiculoReboque_me further down. The two never
            ''' share an entry, so reading both puts two independent conditions on the clause.
            ''' </summary>
            Public ReadOnly Property CodigoInternoVeiculo_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodigoInternoVeiculo_me") Then
                        Return Me._clause.JoinConditions("CodigoInternoVeiculo_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodigoInternoVeiculo_me", Parameters.CodigoInternoVeiculo_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' AddJoinCondition calls happen in the order the properties are first read. Reading
            ''' PlacaVeiculo_me before RNTRC_me adds its condition first, and later reads reorder
            ''' nothing.
            ''' </summary>
            Public ReadOnly Property PlacaVeiculo_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PlacaVeiculo_me") Then
                        Return Me._clause.JoinConditions("PlacaVeiculo_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PlacaVeiculo_me", Parameters.PlacaVeiculo_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' There is no setter. A different condition can only take this key if it is put into
            ''' the clause before the first read, after which this getter returns that one.
            ''' </summary>
            Public ReadOnly Property RenavanVeiculo_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("RenavanVeiculo_me") Then
                        Return Me._clause.JoinConditions("RenavanVeiculo_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("RenavanVeiculo_me", Parameters.RenavanVeiculo_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Built from Parameters.TaraVeiculo_me. A new column property needs a Parameters
            ''' member of the same name or the file will not compile.
            ''' </summary>
            Public ReadOnly Property TaraVeiculo_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TaraVeiculo_me") Then
                        Return Me._clause.JoinConditions("TaraVeiculo_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TaraVeiculo_me", Parameters.TaraVeiculo_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Distinct from CapacidadeM3Veiculo_me and CapacidadeKGVeiculoReboque_me, so each of
            ''' the three keys yields its own cached condition.
            ''' </summary>
            Public ReadOnly Property CapacidadeKGVeiculo_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapacidadeKGVeiculo_me") Then
                        Return Me._clause.JoinConditions("CapacidadeKGVeiculo_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapacidadeKGVeiculo_me", Parameters.CapacidadeKGVeiculo_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The cache is held by the clause in _clause, not by this object. Any accessor
            ''' pointing at the same clause sees the same stored condition for this key.
            ''' </summary>
            Public ReadOnly Property CapacidadeM3Veiculo_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapacidadeM3Veiculo_me") Then
                        Return Me._clause.JoinConditions("CapacidadeM3Veiculo_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapacidadeM3Veiculo_me", Parameters.CapacidadeM3Veiculo_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Like every getter here, this starts the condition at WhereParameter.Operand.Equal.
            ''' The getter itself never chooses another operand.
            ''' </summary>
            Public ReadOnly Property TipoCarroceria_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoCarroceria_me") Then
                        Return Me._clause.JoinConditions("TipoCarroceria_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoCarroceria_me", Parameters.TipoCarroceria_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the cached condition when one exists, so repeated reads in a loop add at
            ''' most one entry for this key.
            ''' </summary>
            Public ReadOnly Property TipoRodado_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoRodado_me") Then
                        Return Me._clause.JoinConditions("TipoRodado_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoRodado_me", Parameters.TipoRodado_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading it only in a branch that is not always taken means the clause gains this
            ''' condition only on runs where that branch executes.
            ''' </summary>
            Public ReadOnly Property ProprietarioNaoEhEmitente_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ProprietarioNaoEhEmitente_me") Then
                        Return Me._clause.JoinConditions("ProprietarioNaoEhEmitente_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ProprietarioNaoEhEmitente_me", Parameters.ProprietarioNaoEhEmitente_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' "RNTRC_me" and "RNTRCProprietario_me" share a prefix but are separate strings, so
            ''' the two properties keep separate entries.
            ''' </summary>
            Public ReadOnly Property RNTRCProprietario_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("RNTRCProprietario_me") Then
                        Return Me._clause.JoinConditions("RNTRCProprietario_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("RNTRCProprietario_me", Parameters.RNTRCProprietario_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The table-name argument "ManifestoEletronico" is the same literal in every getter,
            ''' so all conditions from this class name one table.
            ''' </summary>
            Public ReadOnly Property TipoProprietario_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoProprietario_me") Then
                        Return Me._clause.JoinConditions("TipoProprietario_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoProprietario_me", Parameters.TipoProprietario_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter validates neither the clause nor the parameter. It relies on _clause
            ''' being set before the first read, because both branches dereference it.
            ''' </summary>
            Public ReadOnly Property CodPesProprietario_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodPesProprietario_me") Then
                        Return Me._clause.JoinConditions("CodPesProprietario_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodPesProprietario_me", Parameters.CodPesProprietario_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Example: on an empty clause, reading ChaveMDFe_me and then Situacao_me adds two
            ''' conditions in that order. Reading ChaveMDFe_me again leaves the count at two.
            ''' </summary>
            Public ReadOnly Property ChaveMDFe_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ChaveMDFe_me") Then
                        Return Me._clause.JoinConditions("ChaveMDFe_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ChaveMDFe_me", Parameters.ChaveMDFe_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The dictionary lookup runs before any creation, so _clause.JoinConditions must be
            ''' available even when the condition already exists.
            ''' </summary>
            Public ReadOnly Property Situacao_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Situacao_me") Then
                        Return Me._clause.JoinConditions("Situacao_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Situacao_me", Parameters.Situacao_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Parameters.TotalNFe_me is read only on the creating path. Once the condition is
            ''' cached, later reads never consult Parameters again.
            ''' </summary>
            Public ReadOnly Property TotalNFe_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TotalNFe_me") Then
                        Return Me._clause.JoinConditions("TotalNFe_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TotalNFe_me", Parameters.TotalNFe_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Because reads change the clause, evaluating this property in a debugger watch or log
            ''' statement adds the condition just as ordinary code would.
            ''' </summary>
            Public ReadOnly Property ValorTotalMDFe_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ValorTotalMDFe_me") Then
                        Return Me._clause.JoinConditions("ValorTotalMDFe_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ValorTotalMDFe_me", Parameters.ValorTotalMDFe_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The property only adds and never deletes. Removing this condition means taking the
            ''' entry out of _clause.JoinConditions directly.
            ''' </summary>
            Public ReadOnly Property CodigoUnidadeMedida_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodigoUnidadeMedida_me") Then
                        Return Me._clause.JoinConditions("CodigoUnidadeMedida_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodigoUnidadeMedida_me", Parameters.CodigoUnidadeMedida_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A new column property is made by copying this block. Change the key in three places
            ''' and the Parameters member in one; an old literal left behind binds the property to
            ''' the wrong cached condition.
            ''' </summary>
            Public ReadOnly Property PesoTotalCarga_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PesoTotalCarga_me") Then
                        Return Me._clause.JoinConditions("PesoTotalCarga_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PesoTotalCarga_me", Parameters.PesoTotalCarga_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Separate key from InfoAdicionaisContribuinte_me below. The two properties look
            ''' alike, but neither ever returns the other's condition.
            ''' </summary>
            Public ReadOnly Property InfoAdicionaisFisco_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("InfoAdicionaisFisco_me") Then
                        Return Me._clause.JoinConditions("InfoAdicionaisFisco_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("InfoAdicionaisFisco_me", Parameters.InfoAdicionaisFisco_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same fixed argument set as its neighbours. Only the key literal and the Parameters
            ''' member tell these getters apart.
            ''' </summary>
            Public ReadOnly Property InfoAdicionaisContribuinte_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("InfoAdicionaisContribuinte_me") Then
                        Return Me._clause.JoinConditions("InfoAdicionaisContribuinte_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("InfoAdicionaisContribuinte_me", Parameters.InfoAdicionaisContribuinte_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Registered on first read like any other column here. The getter treats this key no
            ''' differently from code or numeric columns.
            ''' </summary>
            Public ReadOnly Property XML_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("XML_me") Then
                        Return Me._clause.JoinConditions("XML_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("XML_me", Parameters.XML_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The operand at creation is Equal, as in every getter in this class. This getter sets
            ''' no range operand for this column.
            ''' </summary>
            Public ReadOnly Property DataCadastro_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataCadastro_me") Then
                        Return Me._clause.JoinConditions("DataCadastro_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataCadastro_me", Parameters.DataCadastro_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the existing entry when present, so code that seeds the clause under
            ''' "UsrCad_me" decides which condition this getter hands out.
            ''' </summary>
            Public ReadOnly Property UsrCad_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_me") Then
                        Return Me._clause.JoinConditions("UsrCad_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsrCad_me", Parameters.UsrCad_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The lookup depends only on the key literal. A condition stored under "IdRegistro_me"
            ''' by any route, including another accessor on the same clause, is what this getter
            ''' returns.
            ''' </summary>
            Public ReadOnly Property IdRegistro_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("IdRegistro_me") Then
                        Return Me._clause.JoinConditions("IdRegistro_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("IdRegistro_me", Parameters.IdRegistro_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Creation and registration both sit inside the Else branch, so no path creates a
            ''' condition without adding it to the clause.
            ''' </summary>
            Public ReadOnly Property CodigoOrgaoRecepcao_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodigoOrgaoRecepcao_me") Then
                        Return Me._clause.JoinConditions("CodigoOrgaoRecepcao_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodigoOrgaoRecepcao_me", Parameters.CodigoOrgaoRecepcao_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The first read on a clause fixes the condition for this key. Nothing here resets it,
            ''' so every later read on that clause yields the same entry.
            ''' </summary>
            Public ReadOnly Property TipoAmbiente_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoAmbiente_me") Then
                        Return Me._clause.JoinConditions("TipoAmbiente_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoAmbiente_me", Parameters.TipoAmbiente_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Independent of TipoAmbiente_me and TipoProprietario_me; each of these keys caches
            ''' its own condition.
            ''' </summary>
            Public ReadOnly Property TipoEvento_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoEvento_me") Then
                        Return Me._clause.JoinConditions("TipoEvento_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoEvento_me", Parameters.TipoEvento_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed apart from ReciboEntregaEvento_me, so a condition on one does not make the
            ''' other's ContainsKey check succeed.
            ''' </summary>
            Public ReadOnly Property ReciboEntrega_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ReciboEntrega_me") Then
                        Return Me._clause.JoinConditions("ReciboEntrega_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ReciboEntrega_me", Parameters.ReciboEntrega_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading this property is enough to include an ObsMDFe_me condition among the
            ''' clause's join conditions.
            ''' </summary>
            Public ReadOnly Property ObsMDFe_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ObsMDFe_me") Then
                        Return Me._clause.JoinConditions("ObsMDFe_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ObsMDFe_me", Parameters.ObsMDFe_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Example: reading NumLote_me three times on a clause that lacked it runs the Else
            ''' branch once and the Then branch twice, leaving one entry.
            ''' </summary>
            Public ReadOnly Property NumLote_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumLote_me") Then
                        Return Me._clause.JoinConditions("NumLote_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("NumLote_me", Parameters.NumLote_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Separate from UFCarregamento_me further down. Both can be present on one clause as
            ''' two entries.
            ''' </summary>
            Public ReadOnly Property UFVeiculo_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UFVeiculo_me") Then
                        Return Me._clause.JoinConditions("UFVeiculo_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UFVeiculo_me", Parameters.UFVeiculo_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Pairs by name with CodNacaoCarregamento_me but shares nothing with it at runtime.
            ''' Each has its own key and Parameters member.
            ''' </summary>
            Public ReadOnly Property CodNacaoVeiculo_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodNacaoVeiculo_me") Then
                        Return Me._clause.JoinConditions("CodNacaoVeiculo_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodNacaoVeiculo_me", Parameters.CodNacaoVeiculo_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter does not look at other entries. It registers this condition on first read
            ''' whatever other conditions the clause already holds.
            ''' </summary>
            Public ReadOnly Property JustificativaCancelamento_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("JustificativaCancelamento_me") Then
                        Return Me._clause.JoinConditions("JustificativaCancelamento_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("JustificativaCancelamento_me", Parameters.JustificativaCancelamento_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading ReciboEntrega_me and then this property on an empty clause ends with two
            ''' entries, not one, because the keys differ.
            ''' </summary>
            Public ReadOnly Property ReciboEntregaEvento_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ReciboEntregaEvento_me") Then
                        Return Me._clause.JoinConditions("ReciboEntregaEvento_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ReciboEntregaEvento_me", Parameters.ReciboEntregaEvento_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same create-on-miss rule. The ContainsKey guard keeps repeated reads of this
            ''' property from adding a second condition for the key.
            ''' </summary>
            Public ReadOnly Property UFCarregamento_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UFCarregamento_me") Then
                        Return Me._clause.JoinConditions("UFCarregamento_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UFCarregamento_me", Parameters.UFCarregamento_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A misspelt Parameters member would fail to compile, but a misspelt key literal would
            ''' not. The strings need the closer check when editing.
            ''' </summary>
            Public ReadOnly Property CodNacaoCarregamento_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodNacaoCarregamento_me") Then
                        Return Me._clause.JoinConditions("CodNacaoCarregamento_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodNacaoCarregamento_me", Parameters.CodNacaoCarregamento_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns whatever is cached. Once the key exists, callers cannot get a fresh,
            ''' unmodified condition from this property.
            ''' </summary>
            Public ReadOnly Property ProtocoloAutorizacao_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ProtocoloAutorizacao_me") Then
                        Return Me._clause.JoinConditions("ProtocoloAutorizacao_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ProtocoloAutorizacao_me", Parameters.ProtocoloAutorizacao_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The table name "ManifestoEletronico" is the argument that ties this column's
            ''' condition to the manifest table in the join.
            ''' </summary>
            Public ReadOnly Property CategoriaCombVeicular_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CategoriaCombVeicular_me") Then
                        Return Me._clause.JoinConditions("CategoriaCombVeicular_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CategoriaCombVeicular_me", Parameters.CategoriaCombVeicular_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Start of the Reboque-suffixed keys. Each mirrors a property above but caches under
            ''' its own name, as this one does against CodigoInternoVeiculo_me.
            ''' </summary>
            Public ReadOnly Property CodigoInternoVeiculoReboque_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodigoInternoVeiculoReboque_me") Then
                        Return Me._clause.JoinConditions("CodigoInternoVeiculoReboque_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodigoInternoVeiculoReboque_me", Parameters.CodigoInternoVeiculoReboque_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' On an empty clause, reading PlacaVeiculo_me and PlacaVeiculoReboque_me leaves two
            ''' entries, one per key, each built from its own Parameters member.
            ''' </summary>
            Public ReadOnly Property PlacaVeiculoReboque_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PlacaVeiculoReboque_me") Then
                        Return Me._clause.JoinConditions("PlacaVeiculoReboque_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PlacaVeiculoReboque_me", Parameters.PlacaVeiculoReboque_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Uses Parameters.RenavanVeiculoReboque_me, not the non-Reboque member, so the two
            ''' conditions are built from different parameter definitions.
            ''' </summary>
            Public ReadOnly Property RenavanVeiculoReboque_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("RenavanVeiculoReboque_me") Then
                        Return Me._clause.JoinConditions("RenavanVeiculoReboque_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("RenavanVeiculoReboque_me", Parameters.RenavanVeiculoReboque_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading it alongside TaraVeiculo_me adds two conditions stored under separate keys.
            ''' Each one is found and returned independently.
            ''' </summary>
            Public ReadOnly Property TaraVeiculoReboque_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TaraVeiculoReboque_me") Then
                        Return Me._clause.JoinConditions("TaraVeiculoReboque_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TaraVeiculoReboque_me", Parameters.TaraVeiculoReboque_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Like the rest, this getter touches nothing but _clause.JoinConditions and the
            ''' clause's AddJoinCondition method.
            ''' </summary>
            Public ReadOnly Property CapacidadeKGVeiculoReboque_me() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CapacidadeKGVeiculoReboque_me") Then
                        Return Me._clause.JoinConditions("CapacidadeKGVeiculoReboque_me")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CapacidadeKGVeiculoReboque_me", Parameters.CapacidadeKGVeiculoReboque_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
