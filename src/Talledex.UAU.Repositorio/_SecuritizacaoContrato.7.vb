' Gives typed, per-column access to join conditions on SecuritizacaoContrato. TearOffJoinParameter
' wraps one JoinParameter. For each column it returns the condition stored under that column's
' name, or creates an Equal condition and registers it, so the clause's JoinConditions collection
' is the state all its properties share. JoinClause exposes ten of those columns through
' properties that keep whatever TearOff returns in fields on first read. JoinsProxy looks up a
' join by alias in the base ListJoinsParameter and wraps the stored entry in a fresh JoinClause on
' every read. Reading a column property can add a condition, so reads must happen before the join
' is built for them to take effect.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _SecuritizacaoContrato
    Inherits SqlClientEntity

    Partial Public Class JoinClause

        ''' <summary>
        ''' Returns the same JoinCondition on every read once TearOff has supplied one, so
        ''' settings made on it persist until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property ItemProc_sec() As JoinCondition
            Get
                ' Caches whatever TearOff.ItemProc_sec returns on the first read, and later
                ' reads return that same object without asking TearOff again. If TearOff
                ' returns Nothing, nothing is cached and the next read asks again. The same
                ' rule holds for the other nine properties below.
                If (_ItemProc_sec_J Is Nothing) Then
                    ' Only this line reaches TearOff. If the TearOff member is renamed, this
                    ' line and the matching property in TearOffJoinParameter must change
                    ' together.
                    _ItemProc_sec_J = TearOff.ItemProc_sec
                End If
                ' The cached field is returned even when TearOff gave Nothing, so a caller that
                ' sets values on the result must test it first.
                Return _ItemProc_sec_J
            End Get
        End Property

        ''' <summary>
        ''' TearOffJoinParameter.CapPgto_sec looks the condition up in its clause on every read.
        ''' This property instead keeps the first result in _CapPgto_sec_J and does not consult
        ''' TearOff again while that field is set.
        ''' </summary>
        Public ReadOnly Property CapPgto_sec() As JoinCondition
            Get
                ' The field itself is the only marker of a cached value. There is no separate
                ' flag, so the cache is empty exactly when the field is Nothing.
                If (_CapPgto_sec_J Is Nothing) Then
                    ' Trace: the first read finds the field Nothing, calls TearOff.CapPgto_sec and
                    ' stores the result. A second read finds the field set and skips this line.
                    _CapPgto_sec_J = TearOff.CapPgto_sec
                End If
                ' Repeated reads hand back one object, so an operand or value set on it through
                ' one read is what a later read sees.
                Return _CapPgto_sec_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as ItemProc_sec, with _CodigoCmf_sec_J as the field. TearOff is read
        ''' here only while that field is Nothing.
        ''' </summary>
        Public ReadOnly Property CodigoCmf_sec() As JoinCondition
            Get
                If (_CodigoCmf_sec_J Is Nothing) Then
                    ' Reads the TearOff member of the same name. Pairing a JoinClause property
                    ' with a differently named TearOff member would cache another column's
                    ' condition under this name.
                    _CodigoCmf_sec_J = TearOff.CodigoCmf_sec
                End If
                Return _CodigoCmf_sec_J
            End Get
        End Property

        ''' <summary>
        ''' CapContrato_sec is a separate column from CapPgto_sec, with its own field and its own
        ''' TearOff member, so filling one cache does not fill the other.
        ''' </summary>
        Public ReadOnly Property CapContrato_sec() As JoinCondition
            Get
                If (_CapContrato_sec_J Is Nothing) Then
                    ' Assigned at most once while the field stays set. Whatever TearOff returns at
                    ' that moment is what every later read on this JoinClause returns.
                    _CapContrato_sec_J = TearOff.CapContrato_sec
                End If
                Return _CapContrato_sec_J
            End Get
        End Property

        ''' <summary>
        ''' The mixed-case PGTO in this name has to match the TearOff member it reads exactly, since
        ''' the call is bound by name.
        ''' </summary>
        Public ReadOnly Property HistLancFluxoPGTO_sec() As JoinCondition
            Get
                If (_HistLancFluxoPGTO_sec_J Is Nothing) Then
                    _HistLancFluxoPGTO_sec_J = TearOff.HistLancFluxoPGTO_sec
                End If
                Return _HistLancFluxoPGTO_sec_J
            End Get
        End Property

        ''' <summary>
        ''' HistLancContrato_sec and HistLancFluxoPGTO_sec differ only in their middle part. Each
        ''' reads and caches through its own TearOff member and field.
        ''' </summary>
        Public ReadOnly Property HistLancContrato_sec() As JoinCondition
            Get
                If (_HistLancContrato_sec_J Is Nothing) Then
                    _HistLancContrato_sec_J = TearOff.HistLancContrato_sec
                End If
                Return _HistLancContrato_sec_J
            End Get
        End Property

        ''' <summary>
        ''' The JoinsProxy indexer builds a new JoinClause on each call, so this cache lasts only as
        ''' long as the caller keeps the JoinClause it got back.
        ''' </summary>
        Public ReadOnly Property ObraProc_sec() As JoinCondition
            Get
                If (_ObraProc_sec_J Is Nothing) Then
                    _ObraProc_sec_J = TearOff.ObraProc_sec
                End If
                Return _ObraProc_sec_J
            End Get
        End Property

        ''' <summary>
        ''' The three Carencia properties follow the same caching rule as ItemProc_sec. Each has
        ''' its own field, so filling one leaves the others untouched.
        ''' </summary>
        Public ReadOnly Property CarenciaPrincipal_sec() As JoinCondition
            Get
                ' Each Carencia field is tested on its own. Reading CarenciaPrincipal_sec first
                ' and CarenciaJuros_sec later therefore makes two separate TearOff calls.
                If (_CarenciaPrincipal_sec_J Is Nothing) Then
                    _CarenciaPrincipal_sec_J = TearOff.CarenciaPrincipal_sec
                End If
                Return _CarenciaPrincipal_sec_J
            End Get
        End Property

        Public ReadOnly Property CarenciaJuros_sec() As JoinCondition
            Get
                If (_CarenciaJuros_sec_J Is Nothing) Then
                    ' Trace: on a fresh JoinClause, reading CarenciaJuros_sec five times makes one
                    ' call to TearOff.CarenciaJuros_sec and returns the same object five times.
                    _CarenciaJuros_sec_J = TearOff.CarenciaJuros_sec
                End If
                Return _CarenciaJuros_sec_J
            End Get
        End Property

        Public ReadOnly Property CarenciaCorrecao_sec() As JoinCondition
            Get
                ' Last of the ten cached properties. A new cached column needs its own field, a
                ' matching TearOff member and this same Nothing test.
                If (_CarenciaCorrecao_sec_J Is Nothing) Then
                    _CarenciaCorrecao_sec_J = TearOff.CarenciaCorrecao_sec
                End If
                Return _CarenciaCorrecao_sec_J
            End Get
        End Property

        ''' <summary>
        ''' Wraps one JoinParameter and exposes each column of SecuritizacaoContrato as a join
        ''' condition. Reading a property has a side effect: the first read for a column adds a
        ''' new condition to the wrapped clause. Merely touching a property therefore changes
        ''' the join that gets built.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The only state in the wrapper, set only in the constructor. Every property reads and
            ''' adds to this clause's JoinConditions, so all conditions from one instance land in
            ''' one clause.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' The clause is not checked here. A Nothing argument only fails later, with a
            ''' NullReferenceException on the first property read.
            ''' </summary>
            Public Sub New(clause As JoinParameter)
                ' Every property dereferences _clause, so this assignment is what makes any of
                ' them usable.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each column follows the same find-or-create pattern. The column name literal
            ''' appears twice, and the matching member of _SecuritizacaoContrato.Parameters
            ''' once; all three must name the same column.
            ''' </summary>
            Public ReadOnly Property Num_sec() As JoinCondition
                Get
                    ' Both branches below assign where, so the result is only Nothing if the
                    ' entry already stored under the key is Nothing.
                    Dim where As JoinCondition = Nothing
                    ' Reuses a condition already registered under this column name. Repeated
                    ' reads, and conditions set up elsewhere on the same clause, all get the
                    ' same object, so the clause keeps one condition per column.
                    If (Me._clause.JoinConditions.ContainsKey("Num_sec")) Then
                        ' ContainsKey has just confirmed the key, so this read targets an entry
                        ' that is present. The stored condition comes back unchanged, whatever
                        ' operand it was given.
                        where = Me._clause.JoinConditions("Num_sec")
                    Else
                        ' New conditions always compare with Operand.Equal. A different
                        ' comparison needs a condition registered under this key before the
                        ' first read. The key tested by ContainsKey and the first constructor
                        ' argument are the same literal. Keep them identical when adding or
                        ' renaming a column, because the reuse check only finds a condition
                        ' under the key it tests.
                        where = New JoinCondition("Num_sec", _SecuritizacaoContrato.Parameters.Num_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        ' The condition is registered before it is returned. The first read
                        ' therefore alters the clause even if the caller ignores the returned
                        ' condition.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' In both branches the caller gets either the object found in the clause or
                    ' the one just passed to AddJoinCondition. Changes made to it therefore affect
                    ' the condition the clause holds for this column.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' On a clause that has no Anexos_sec entry, reading this property registers one even
            ''' if the caller never sets a value on it.
            ''' </summary>
            Public ReadOnly Property Anexos_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' Trace: on an empty clause ContainsKey is False, so the Else branch creates
                    ' and registers the condition. The next read finds the key and takes the first
                    ' branch.
                    If (Me._clause.JoinConditions.ContainsKey("Anexos_sec")) Then
                        where = Me._clause.JoinConditions("Anexos_sec")
                    Else
                        where = New JoinCondition("Anexos_sec", _SecuritizacaoContrato.Parameters.Anexos_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Lookup is by name, so a condition registered under Identificador_sec by other code
            ''' on the same JoinParameter is returned here as is, including its own operand.
            ''' </summary>
            Public ReadOnly Property Identificador_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Identificador_sec")) Then
                        where = Me._clause.JoinConditions("Identificador_sec")
                    Else
                        ' The last constructor argument is the same literal in every condition
                        ' this class creates, so all of them name SecuritizacaoContrato whatever
                        ' clause they are added to.
                        where = New JoinCondition("Identificador_sec", _SecuritizacaoContrato.Parameters.Identificador_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading Descricao_sec twice on one wrapper leaves a single entry in the clause. Two
            ''' wrappers over the same JoinParameter also leave one, since both look up the same
            ''' key.
            ''' </summary>
            Public ReadOnly Property Descricao_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Descricao_sec")) Then
                        where = Me._clause.JoinConditions("Descricao_sec")
                    Else
                        where = New JoinCondition("Descricao_sec", _SecuritizacaoContrato.Parameters.Descricao_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter never removes or replaces an existing entry, so an operand changed on the
            ''' Empresa_sec condition survives later reads.
            ''' </summary>
            Public ReadOnly Property Empresa_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Empresa_sec")) Then
                        where = Me._clause.JoinConditions("Empresa_sec")
                    Else
                        ' Operand.Equal and the literal False are fixed for every column. Only the
                        ' key and the Parameters member vary from one property to the next.
                        where = New JoinCondition("Empresa_sec", _SecuritizacaoContrato.Parameters.Empresa_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A new condition takes Parameters.DataEmissao_sec at the moment it is created. A
            ''' reused condition keeps whatever parameter it was built with.
            ''' </summary>
            Public ReadOnly Property DataEmissao_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataEmissao_sec")) Then
                        where = Me._clause.JoinConditions("DataEmissao_sec")
                    Else
                        where = New JoinCondition("DataEmissao_sec", _SecuritizacaoContrato.Parameters.DataEmissao_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdePapeis_sec and QtdeParcela_sec are separate columns with separate keys, so
            ''' reading one never finds or creates the other's condition.
            ''' </summary>
            Public ReadOnly Property QtdePapeis_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' This test is the only guard against adding the same column twice.
                    ' AddJoinCondition is reached only when it fails.
                    If (Me._clause.JoinConditions.ContainsKey("QtdePapeis_sec")) Then
                        where = Me._clause.JoinConditions("QtdePapeis_sec")
                    Else
                        where = New JoinCondition("QtdePapeis_sec", _SecuritizacaoContrato.Parameters.QtdePapeis_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The first read of ValorPreco_sec decides which object represents this column in the
            ''' clause. Later reads, and any other code using this key, get that same object.
            ''' </summary>
            Public ReadOnly Property ValorPreco_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("ValorPreco_sec")) Then
                        where = Me._clause.JoinConditions("ValorPreco_sec")
                    Else
                        where = New JoinCondition("ValorPreco_sec", _SecuritizacaoContrato.Parameters.ValorPreco_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeParcela_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("QtdeParcela_sec")) Then
                        where = Me._clause.JoinConditions("QtdeParcela_sec")
                    Else
                        ' Trace: after QtdePapeis_sec has been read, ContainsKey for
                        ' QtdeParcela_sec is still False, so this line still runs on the first
                        ' read of this column.
                        where = New JoinCondition("QtdeParcela_sec", _SecuritizacaoContrato.Parameters.QtdeParcela_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TxJuros_sec is distinct from TxJurosAtraso_sec further down. The keys differ, so
            ''' each column gets its own condition.
            ''' </summary>
            Public ReadOnly Property TxJuros_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("TxJuros_sec")) Then
                        where = Me._clause.JoinConditions("TxJuros_sec")
                    Else
                        where = New JoinCondition("TxJuros_sec", _SecuritizacaoContrato.Parameters.TxJuros_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Retroacao_sec uses the same literal in the lookup and in the constructor, which is
            ''' what lets a later read find the condition this read registers.
            ''' </summary>
            Public ReadOnly Property Retroacao_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Retroacao_sec")) Then
                        where = Me._clause.JoinConditions("Retroacao_sec")
                    Else
                        where = New JoinCondition("Retroacao_sec", _SecuritizacaoContrato.Parameters.Retroacao_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The hit path makes two lookups, ContainsKey and then the indexer. The miss path
            ''' makes one lookup and one AddJoinCondition call. No result is held in the wrapper
            ''' between reads.
            ''' </summary>
            Public ReadOnly Property DataPrimeiraParcela_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataPrimeiraParcela_sec")) Then
                        where = Me._clause.JoinConditions("DataPrimeiraParcela_sec")
                    Else
                        where = New JoinCondition("DataPrimeiraParcela_sec", _SecuritizacaoContrato.Parameters.DataPrimeiraParcela_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTarifaAnalise_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("ValorTarifaAnalise_sec")) Then
                        where = Me._clause.JoinConditions("ValorTarifaAnalise_sec")
                    Else
                        where = New JoinCondition("ValorTarifaAnalise_sec", _SecuritizacaoContrato.Parameters.ValorTarifaAnalise_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Trace: with only TxJuros_sec registered, reading TxAdicional_sec tests its own key,
            ''' finds nothing and adds a second condition, so the clause then holds two entries.
            ''' </summary>
            Public ReadOnly Property TxAdicional_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("TxAdicional_sec")) Then
                        where = Me._clause.JoinConditions("TxAdicional_sec")
                    Else
                        where = New JoinCondition("TxAdicional_sec", _SecuritizacaoContrato.Parameters.TxAdicional_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoVenc_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("TipoVenc_sec")) Then
                        where = Me._clause.JoinConditions("TipoVenc_sec")
                    Else
                        where = New JoinCondition("TipoVenc_sec", _SecuritizacaoContrato.Parameters.TipoVenc_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The properties are ReadOnly, so the condition for Reajuste_sec cannot be swapped
            ''' through the wrapper. Only the object it returns can be changed.
            ''' </summary>
            Public ReadOnly Property Reajuste_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Reajuste_sec")) Then
                        where = Me._clause.JoinConditions("Reajuste_sec")
                    Else
                        where = New JoinCondition("Reajuste_sec", _SecuritizacaoContrato.Parameters.Reajuste_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Securitizadora_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Securitizadora_sec")) Then
                        where = Me._clause.JoinConditions("Securitizadora_sec")
                    Else
                        where = New JoinCondition("Securitizadora_sec", _SecuritizacaoContrato.Parameters.Securitizadora_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmissorHipotecario_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("EmissorHipotecario_sec")) Then
                        where = Me._clause.JoinConditions("EmissorHipotecario_sec")
                    Else
                        where = New JoinCondition("EmissorHipotecario_sec", _SecuritizacaoContrato.Parameters.EmissorHipotecario_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Banco_sec, Agencia_sec and Conta_sec are three independent keys. Setting up all
            ''' three takes three reads, and each adds one Equal condition on its first use.
            ''' </summary>
            Public ReadOnly Property Banco_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Banco_sec")) Then
                        where = Me._clause.JoinConditions("Banco_sec")
                    Else
                        where = New JoinCondition("Banco_sec", _SecuritizacaoContrato.Parameters.Banco_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No column is skipped or treated differently by the wrapper, so UsrCad_sec and
            ''' DataCad_sec become part of the join as soon as they are read, like any other column.
            ''' </summary>
            Public ReadOnly Property UsrCad_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("UsrCad_sec")) Then
                        where = Me._clause.JoinConditions("UsrCad_sec")
                    Else
                        where = New JoinCondition("UsrCad_sec", _SecuritizacaoContrato.Parameters.UsrCad_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataCad_sec")) Then
                        where = Me._clause.JoinConditions("DataCad_sec")
                    Else
                        where = New JoinCondition("DataCad_sec", _SecuritizacaoContrato.Parameters.DataCad_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Amortizacao_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Amortizacao_sec")) Then
                        where = Me._clause.JoinConditions("Amortizacao_sec")
                    Else
                        where = New JoinCondition("Amortizacao_sec", _SecuritizacaoContrato.Parameters.Amortizacao_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataInicioJuros_sec and DataInicioCorrecao_sec are separate keys, so a condition on
            ''' one never answers a read of the other.
            ''' </summary>
            Public ReadOnly Property DataInicioJuros_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataInicioJuros_sec")) Then
                        where = Me._clause.JoinConditions("DataInicioJuros_sec")
                    Else
                        where = New JoinCondition("DataInicioJuros_sec", _SecuritizacaoContrato.Parameters.DataInicioJuros_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Agencia_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Agencia_sec")) Then
                        where = Me._clause.JoinConditions("Agencia_sec")
                    Else
                        where = New JoinCondition("Agencia_sec", _SecuritizacaoContrato.Parameters.Agencia_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Conta_sec")) Then
                        where = Me._clause.JoinConditions("Conta_sec")
                    Else
                        where = New JoinCondition("Conta_sec", _SecuritizacaoContrato.Parameters.Conta_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoJuros_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("TipoJuros_sec")) Then
                        where = Me._clause.JoinConditions("TipoJuros_sec")
                    Else
                        where = New JoinCondition("TipoJuros_sec", _SecuritizacaoContrato.Parameters.TipoJuros_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicioCorrecao_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataInicioCorrecao_sec")) Then
                        where = Me._clause.JoinConditions("DataInicioCorrecao_sec")
                    Else
                        where = New JoinCondition("DataInicioCorrecao_sec", _SecuritizacaoContrato.Parameters.DataInicioCorrecao_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Counts: reading TxJuros_sec, TxJurosAtraso_sec and TxMulta_sec once each on an empty
            ''' clause leaves three conditions. Reading them again adds none.
            ''' </summary>
            Public ReadOnly Property TxJurosAtraso_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("TxJurosAtraso_sec")) Then
                        where = Me._clause.JoinConditions("TxJurosAtraso_sec")
                    Else
                        where = New JoinCondition("TxJurosAtraso_sec", _SecuritizacaoContrato.Parameters.TxJurosAtraso_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TxMulta_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("TxMulta_sec")) Then
                        where = Me._clause.JoinConditions("TxMulta_sec")
                    Else
                        where = New JoinCondition("TxMulta_sec", _SecuritizacaoContrato.Parameters.TxMulta_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoFluxoPagamento_sec is the last column before the ten that JoinClause also
            ''' exposes.
            ''' </summary>
            Public ReadOnly Property TipoFluxoPagamento_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("TipoFluxoPagamento_sec")) Then
                        where = Me._clause.JoinConditions("TipoFluxoPagamento_sec")
                    Else
                        where = New JoinCondition("TipoFluxoPagamento_sec", _SecuritizacaoContrato.Parameters.TipoFluxoPagamento_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ItemProc_sec through CarenciaCorrecao_sec are the ten columns that JoinClause
            ''' also exposes through its own cached properties. The versions here look up or
            ''' create their condition on every read instead of holding it in a field.
            ''' </summary>
            Public ReadOnly Property ItemProc_sec() As JoinCondition
                Get
                    ' JoinClause.ItemProc_sec returns whatever its TearOff supplies and caches it.
                    ' This property returns the clause entry under ItemProc_sec, found or created
                    ' on this read.
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("ItemProc_sec")) Then
                        where = Me._clause.JoinConditions("ItemProc_sec")
                    Else
                        where = New JoinCondition("ItemProc_sec", _SecuritizacaoContrato.Parameters.ItemProc_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No field caches the result here. Two reads of CapPgto_sec cost two ContainsKey calls
            ''' but return the same registered object.
            ''' </summary>
            Public ReadOnly Property CapPgto_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CapPgto_sec")) Then
                        where = Me._clause.JoinConditions("CapPgto_sec")
                    Else
                        where = New JoinCondition("CapPgto_sec", _SecuritizacaoContrato.Parameters.CapPgto_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Identical in shape to every other property here. Adding a column means copying this
            ''' block and changing its key literals and Parameters member together.
            ''' </summary>
            Public ReadOnly Property CodigoCmf_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CodigoCmf_sec")) Then
                        where = Me._clause.JoinConditions("CodigoCmf_sec")
                    Else
                        where = New JoinCondition("CodigoCmf_sec", _SecuritizacaoContrato.Parameters.CodigoCmf_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapContrato_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CapContrato_sec")) Then
                        where = Me._clause.JoinConditions("CapContrato_sec")
                    Else
                        where = New JoinCondition("CapContrato_sec", _SecuritizacaoContrato.Parameters.CapContrato_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLancFluxoPGTO_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("HistLancFluxoPGTO_sec")) Then
                        where = Me._clause.JoinConditions("HistLancFluxoPGTO_sec")
                    Else
                        where = New JoinCondition("HistLancFluxoPGTO_sec", _SecuritizacaoContrato.Parameters.HistLancFluxoPGTO_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter consults only the clause and never the JoinClause cache fields, so it
            ''' does not see or fill those caches.
            ''' </summary>
            Public ReadOnly Property HistLancContrato_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("HistLancContrato_sec")) Then
                        where = Me._clause.JoinConditions("HistLancContrato_sec")
                    Else
                        where = New JoinCondition("HistLancContrato_sec", _SecuritizacaoContrato.Parameters.HistLancContrato_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ObraProc_sec and ItemProc_sec share a suffix but are separate keys with separate
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property ObraProc_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("ObraProc_sec")) Then
                        where = Me._clause.JoinConditions("ObraProc_sec")
                    Else
                        where = New JoinCondition("ObraProc_sec", _SecuritizacaoContrato.Parameters.ObraProc_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CarenciaPrincipal_sec is found by its own key, so its result does not depend on
            ''' whether CarenciaJuros_sec or CarenciaCorrecao_sec have been read.
            ''' </summary>
            Public ReadOnly Property CarenciaPrincipal_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CarenciaPrincipal_sec")) Then
                        where = Me._clause.JoinConditions("CarenciaPrincipal_sec")
                    Else
                        where = New JoinCondition("CarenciaPrincipal_sec", _SecuritizacaoContrato.Parameters.CarenciaPrincipal_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaJuros_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CarenciaJuros_sec")) Then
                        where = Me._clause.JoinConditions("CarenciaJuros_sec")
                    Else
                        where = New JoinCondition("CarenciaJuros_sec", _SecuritizacaoContrato.Parameters.CarenciaJuros_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last column. A new column added after it needs the same block here and, only if
            ''' JoinClause should cache it, a field and property there as well.
            ''' </summary>
            Public ReadOnly Property CarenciaCorrecao_sec() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CarenciaCorrecao_sec")) Then
                        where = Me._clause.JoinConditions("CarenciaCorrecao_sec")
                    Else
                        where = New JoinCondition("CarenciaCorrecao_sec", _SecuritizacaoContrato.Parameters.CarenciaCorrecao_sec, "", WhereParameter.Operand.Equal, False, Nothing, "SecuritizacaoContrato")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Typed view over DynamicQuery.ListJoinsParameter that hands back each joined alias as a
    ''' SecuritizacaoContrato JoinClause. Like TearOffJoinParameter, it is hidden from COM.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Left empty, since JoinsProxy declares no fields of its own and every alias lookup
        ''' goes through the base list.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing when no join is registered under the alias, so callers must test the
        ''' result before reading a condition from it. When the alias exists, every read builds
        ''' a new JoinClause around the stored entry. The lazily filled fields in JoinClause
        ''' therefore start empty on each indexer call and are not shared between two reads of
        ''' the same alias.
        ''' </summary>
        Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _SecuritizacaoContrato.JoinClause
            Get
                ' Contains and the base indexer receive the same alias string, so which aliases
                ' match is decided by the base list for both calls.
                If MyBase.Contains(JoinedAlias) Then
                    ' MyBase.Item is required to reach the base collection's entry. An
                    ' unqualified Item call with a String argument would resolve to this
                    ' property again and recurse.
                    Return New _SecuritizacaoContrato.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' A missing alias yields Nothing rather than an exception. An expression such
                    ' as proxy(alias).ItemProc_sec throws NullReferenceException when that alias
                    ' is not registered.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

End Class
