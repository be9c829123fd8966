' Builds join conditions on the PixTransacaoCob columns for the data layer, and is compiled only
' when the _CODEJOIN symbol is defined and _DOJOIN is not. JoinClause has one read-only property
' per column: on the first read it fetches a JoinCondition from its TearOff member and keeps it in
' a backing field, so later reads skip TearOff. TearOffJoinParameter wraps a single JoinParameter.
' For each column it returns the condition already filed under the column's name, or it builds an
' equality condition bound to the matching entry of _PixTransacaoCob.Parameters and passes it to
' AddJoinCondition. The wrapped JoinParameter is the shared state: a second read of a column
' returns the object that ContainsKey finds there, not a new one.
#If _CODEJOIN and Not _DOJOIN Then
#Region "SAFCOMP_CODE"
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _PixTransacaoCob
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class JoinClause
        ' code join GENÉRICO
        Public ReadOnly Property NumRevisao_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The Nothing test makes the TearOff lookup run at most once per JoinClause
                ' instance while it succeeds. After that the field holds the condition, and
                ' nothing in this file clears it.
                If Me._NumRevisao_Ptc_J Is Nothing Then
                    ' Whatever TearOff.NumRevisao_Ptc returns is stored as is. If that were
                    ' Nothing, the field would stay Nothing and the next read would ask TearOff
                    ' again.
                    Me._NumRevisao_Ptc_J = TearOff.NumRevisao_Ptc
                End If

                ' Callers get the cached reference itself. Any change a caller makes on the
                ' returned condition is seen by every later reader of this property on the same
                ' JoinClause.
                Return Me._NumRevisao_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' The name ends in a lowercase "ptc". VB binds TearOff.EmpresaPixEmissor_ptc without
        ''' regard to case, but the string key in TearOffJoinParameter keeps this exact spelling. A
        ''' rename should change the identifier and the literal together.
        ''' </summary>
        Public ReadOnly Property EmpresaPixEmissor_ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Same once-per-instance fill as above. The backing field is the only place
                ' JoinClause remembers this condition, so a new JoinClause starts empty and asks
                ' TearOff again.
                If Me._EmpresaPixEmissor_ptc_J Is Nothing Then
                    Me._EmpresaPixEmissor_ptc_J = TearOff.EmpresaPixEmissor_ptc
                End If

                Return Me._EmpresaPixEmissor_ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Another lowercase "ptc" column. The caching rule is unchanged: the first read pays for
        ''' the TearOff call and every later read returns the stored object.
        ''' </summary>
        Public ReadOnly Property BancoPixEmissor_ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._BancoPixEmissor_ptc_J Is Nothing Then
                    ' The assignment happens only inside the Nothing branch, so an already filled
                    ' field is never overwritten by a second TearOff result.
                    Me._BancoPixEmissor_ptc_J = TearOff.BancoPixEmissor_ptc
                End If

                Return Me._BancoPixEmissor_ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Each property has its own backing field. Reading this column therefore never fills or
        ''' disturbs the cached condition of any other column.
        ''' </summary>
        Public ReadOnly Property ContaPixEmissor_ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ContaPixEmissor_ptc_J Is Nothing Then
                    Me._ContaPixEmissor_ptc_J = TearOff.ContaPixEmissor_ptc
                End If

                Return Me._ContaPixEmissor_ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Follows the same pattern. Reads of other properties do not touch _ChavePixEmissor_ptc_J.
        ''' </summary>
        Public ReadOnly Property ChavePixEmissor_ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ChavePixEmissor_ptc_J Is Nothing Then
                    Me._ChavePixEmissor_ptc_J = TearOff.ChavePixEmissor_ptc
                End If

                Return Me._ChavePixEmissor_ptc_J
            End Get
        End Property

        ''' <summary>
        ''' The lowercase-suffix columns (EmpresaPixEmissor, BancoPixEmissor, ContaPixEmissor,
        ''' ChavePixEmissor, UsrCad, DataCriacao) sit together. Their backing fields and string keys
        ''' keep that same spelling.
        ''' </summary>
        Public ReadOnly Property UsrCad_ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrCad_ptc_J Is Nothing Then
                    Me._UsrCad_ptc_J = TearOff.UsrCad_ptc
                End If

                Return Me._UsrCad_ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Distinct from DataCriacaoShort_Ptc further down. Each has its own field and its own
        ''' TearOff member, so caching one leaves the other unfetched.
        ''' </summary>
        Public ReadOnly Property DataCriacao_ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCriacao_ptc_J Is Nothing Then
                    Me._DataCriacao_ptc_J = TearOff.DataCriacao_ptc
                End If

                Return Me._DataCriacao_ptc_J
            End Get
        End Property

        ''' <summary>
        ''' From here on the suffix is "_Ptc" with a capital P. The pattern is the same: fetch from
        ''' TearOff on first read, then return the field.
        ''' </summary>
        Public ReadOnly Property StatusPixCob_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._StatusPixCob_Ptc_J Is Nothing Then
                    Me._StatusPixCob_Ptc_J = TearOff.StatusPixCob_Ptc
                End If

                Return Me._StatusPixCob_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' The returned condition is shared by reference. Adjusting it for one join changes it for
        ''' every later user of this JoinClause instance.
        ''' </summary>
        Public ReadOnly Property UrlPayloadLocation_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UrlPayloadLocation_Ptc_J Is Nothing Then
                    Me._UrlPayloadLocation_Ptc_J = TearOff.UrlPayloadLocation_Ptc
                End If

                Return Me._UrlPayloadLocation_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Lazy fill keeps a JoinClause that never reads this column from asking TearOff for it at
        ''' all.
        ''' </summary>
        Public ReadOnly Property JsonRegistro_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._JsonRegistro_Ptc_J Is Nothing Then
                    Me._JsonRegistro_Ptc_J = TearOff.JsonRegistro_Ptc
                End If

                Return Me._JsonRegistro_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Endtoendid_Ptc is spelled with lowercase "toendid" in the property, the field and the
        ''' key. Keep all three in step when renaming.
        ''' </summary>
        Public ReadOnly Property Endtoendid_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Endtoendid_Ptc_J Is Nothing Then
                    Me._Endtoendid_Ptc_J = TearOff.Endtoendid_Ptc
                End If

                Return Me._Endtoendid_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. Only the first read reaches TearOff.ValorPago_Ptc.
        ''' </summary>
        Public ReadOnly Property ValorPago_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValorPago_Ptc_J Is Nothing Then
                    Me._ValorPago_Ptc_J = TearOff.ValorPago_Ptc
                End If

                Return Me._ValorPago_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' The Nothing test is per field. This column's condition is fetched independently of the
        ''' date columns around it.
        ''' </summary>
        Public ReadOnly Property DataHoraPagamento_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataHoraPagamento_Ptc_J Is Nothing Then
                    Me._DataHoraPagamento_Ptc_J = TearOff.DataHoraPagamento_Ptc
                End If

                Return Me._DataHoraPagamento_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy fill as the others. The stored reference is what callers modify when they
        ''' shape this join.
        ''' </summary>
        Public ReadOnly Property InfoPagador_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._InfoPagador_Ptc_J Is Nothing Then
                    Me._InfoPagador_Ptc_J = TearOff.InfoPagador_Ptc
                End If

                Return Me._InfoPagador_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Only the first successful read calls TearOff; later reads are a field test and a return.
        ''' </summary>
        Public ReadOnly Property CpfCnpjPagador_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CpfCnpjPagador_Ptc_J Is Nothing Then
                    Me._CpfCnpjPagador_Ptc_J = TearOff.CpfCnpjPagador_Ptc
                End If

                Return Me._CpfCnpjPagador_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule. The field stays set for the life of the JoinClause instance.
        ''' </summary>
        Public ReadOnly Property NomePagador_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NomePagador_Ptc_J Is Nothing Then
                    Me._NomePagador_Ptc_J = TearOff.NomePagador_Ptc
                End If

                Return Me._NomePagador_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached independently of UsrCancelamento_Ptc below, so reading one does not fetch the
        ''' other.
        ''' </summary>
        Public ReadOnly Property DataCancelamento_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCancelamento_Ptc_J Is Nothing Then
                    Me._DataCancelamento_Ptc_J = TearOff.DataCancelamento_Ptc
                End If

                Return Me._DataCancelamento_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. Nothing here resets _UsrCancelamento_Ptc_J once it holds a condition.
        ''' </summary>
        Public ReadOnly Property UsrCancelamento_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrCancelamento_Ptc_J Is Nothing Then
                    Me._UsrCancelamento_Ptc_J = TearOff.UsrCancelamento_Ptc
                End If

                Return Me._UsrCancelamento_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as the other columns: one TearOff call, then the field is reused.
        ''' </summary>
        Public ReadOnly Property DataVencimento_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataVencimento_Ptc_J Is Nothing Then
                    Me._DataVencimento_Ptc_J = TearOff.DataVencimento_Ptc
                End If

                Return Me._DataVencimento_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Lazy fill as above. The condition type is JoinCondition like every other property here,
        ''' whatever the column's own data type is.
        ''' </summary>
        Public ReadOnly Property ExpiracaoSegundos_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ExpiracaoSegundos_Ptc_J Is Nothing Then
                    Me._ExpiracaoSegundos_Ptc_J = TearOff.ExpiracaoSegundos_Ptc
                End If

                Return Me._ExpiracaoSegundos_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. ClienteVen_Ptc is fetched from TearOff only on first access.
        ''' </summary>
        Public ReadOnly Property ClienteVen_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ClienteVen_Ptc_J Is Nothing Then
                    Me._ClienteVen_Ptc_J = TearOff.ClienteVen_Ptc
                End If

                Return Me._ClienteVen_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Has its own field and TearOff member, separate from DataCriacao_ptc. The two are cached
        ''' and reset independently.
        ''' </summary>
        Public ReadOnly Property DataCriacaoShort_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCriacaoShort_Ptc_J Is Nothing Then
                    Me._DataCriacaoShort_Ptc_J = TearOff.DataCriacaoShort_Ptc
                End If

                Return Me._DataCriacaoShort_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy fill. Only the reference to the condition is held here, not any column value.
        ''' </summary>
        Public ReadOnly Property QRCodeBase64_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._QRCodeBase64_Ptc_J Is Nothing Then
                    Me._QRCodeBase64_Ptc_J = TearOff.QRCodeBase64_Ptc
                End If

                Return Me._QRCodeBase64_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. Repeated reads return the identical object fetched the first time.
        ''' </summary>
        Public ReadOnly Property ValorTotalCob_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValorTotalCob_Ptc_J Is Nothing Then
                    Me._ValorTotalCob_Ptc_J = TearOff.ValorTotalCob_Ptc
                End If

                Return Me._ValorTotalCob_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' The Nothing check gates the TearOff call exactly as in the other properties.
        ''' </summary>
        Public ReadOnly Property NumPadraoCob_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumPadraoCob_Ptc_J Is Nothing Then
                    Me._NumPadraoCob_Ptc_J = TearOff.NumPadraoCob_Ptc
                End If

                Return Me._NumPadraoCob_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule applies to this column.
        ''' </summary>
        Public ReadOnly Property DescricaoInfoAdicionais_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DescricaoInfoAdicionais_Ptc_J Is Nothing Then
                    Me._DescricaoInfoAdicionais_Ptc_J = TearOff.DescricaoInfoAdicionais_Ptc
                End If

                Return Me._DescricaoInfoAdicionais_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern. The first read stores TearOff.PixCopiaCola_Ptc and later reads return it.
        ''' </summary>
        Public ReadOnly Property PixCopiaCola_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PixCopiaCola_Ptc_J Is Nothing Then
                    Me._PixCopiaCola_Ptc_J = TearOff.PixCopiaCola_Ptc
                End If

                Return Me._PixCopiaCola_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Once set, the field holds this condition for the remaining reads on this instance.
        ''' </summary>
        Public ReadOnly Property JsonRetornoPagamento_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._JsonRetornoPagamento_Ptc_J Is Nothing Then
                    Me._JsonRetornoPagamento_Ptc_J = TearOff.JsonRetornoPagamento_Ptc
                End If

                Return Me._JsonRetornoPagamento_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy fill. The value comes from the TearOff member of the same name.
        ''' </summary>
        Public ReadOnly Property DataCalculo_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCalculo_Ptc_J Is Nothing Then
                    Me._DataCalculo_Ptc_J = TearOff.DataCalculo_Ptc
                End If

                Return Me._DataCalculo_Ptc_J
            End Get
        End Property

        ''' <summary>
        ''' The last column in JoinClause. It follows the same fetch-once-then-return pattern as
        ''' every property above it.
        ''' </summary>
        Public ReadOnly Property TipoTransacao_Ptc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoTransacao_Ptc_J Is Nothing Then
                    Me._TipoTransacao_Ptc_J = TearOff.TipoTransacao_Ptc
                End If

                Return Me._TipoTransacao_Ptc_J
            End Get
        End Property


        <ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Every property of this class reads and registers through this one JoinParameter. Two
            ''' wrappers around the same parameter share their conditions; wrappers around different
            ''' parameters do not see each other's.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter


            ''' <summary>
            ''' No Nothing check is made. A Nothing clause is accepted here and fails only on the
            ''' first property read, when JoinConditions is dereferenced.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Id_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Holds either the existing condition or the newly built one. Both branches
                    ' assign it before the return.
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' This lookup decides between reuse and creation. Example: on a fresh clause,
                    ' the first read of Id_Ptc finds no "Id_Ptc" key, so it builds a condition and
                    ' registers it. Once AddJoinCondition has filed it under that name, a second
                    ' read takes this branch and returns the same object, so settings made on it
                    ' after the first read are kept.
                    If Me._clause.JoinConditions.ContainsKey("Id_Ptc") Then
                        ' Item is read only after ContainsKey has succeeded, so the indexer is
                        ' never asked for an absent key here.
                        where = Me._clause.JoinConditions.Item("Id_Ptc")
                    Else
                        ' The new condition is named after the column, bound to the Id_Ptc entry
                        ' of _PixTransacaoCob.Parameters, set to Operand.Equal and tagged with
                        ' "PixTransacaoCob". The empty string, False and Nothing arguments are
                        ' identical for every column in this class.
                        where = New Talledex.UAU.DAL.JoinCondition("Id_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.Id_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        ' Registering before returning is what lets the next read take the
                        ' ContainsKey branch. Without it, each read would hand out a fresh
                        ' condition that the clause never holds.
                        Me._clause.AddJoinCondition(where)
                    End If

                    ' The caller gets the same reference the clause holds. Changes made through it
                    ' affect the clause's own copy of the condition.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Txid_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' The "Txid_Ptc" literal appears three times: the key test, the indexer and
                    ' the constructor's name argument. If they drift apart, the lookup misses and
                    ' a new condition is built on each read.
                    If Me._clause.JoinConditions.ContainsKey("Txid_Ptc") Then
                        where = Me._clause.JoinConditions.Item("Txid_Ptc")
                    Else
                        ' Bound to Parameters.Txid_Ptc with Operand.Equal, like every other column
                        ' here. Only the name and the parameter change between properties.
                        where = New Talledex.UAU.DAL.JoinCondition("Txid_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.Txid_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRevisao_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Reuse depends on the key already being present. The first read of
                    ' NumRevisao_Ptc on a clause creates and registers the condition, and later
                    ' reads return it.
                    If Me._clause.JoinConditions.ContainsKey("NumRevisao_Ptc") Then
                        where = Me._clause.JoinConditions.Item("NumRevisao_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumRevisao_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.NumRevisao_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaPixEmissor_ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' The key keeps the lowercase "ptc" spelling of this column. A caller reading
                    ' EmpresaPixEmissor_ptc on a clause whose condition was filed under another
                    ' spelling would miss here.
                    If Me._clause.JoinConditions.ContainsKey("EmpresaPixEmissor_ptc") Then
                        where = Me._clause.JoinConditions.Item("EmpresaPixEmissor_ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("EmpresaPixEmissor_ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.EmpresaPixEmissor_ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        ' Adding the condition to the clause is the only way it takes part in the
                        ' join. A condition built but not added would simply be discarded.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoPixEmissor_ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Each property works on a separate key, so registering one column never
                    ' affects the lookup for another.
                    If Me._clause.JoinConditions.ContainsKey("BancoPixEmissor_ptc") Then
                        where = Me._clause.JoinConditions.Item("BancoPixEmissor_ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("BancoPixEmissor_ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.BancoPixEmissor_ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaPixEmissor_ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same find-or-create step. The first read registers the condition, and later
                    ' reads on the same clause get that object back.
                    If Me._clause.JoinConditions.ContainsKey("ContaPixEmissor_ptc") Then
                        where = Me._clause.JoinConditions.Item("ContaPixEmissor_ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ContaPixEmissor_ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.ContaPixEmissor_ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ChavePixEmissor_ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same lookup keyed by the column's exact name string.
                    If Me._clause.JoinConditions.ContainsKey("ChavePixEmissor_ptc") Then
                        where = Me._clause.JoinConditions.Item("ChavePixEmissor_ptc")
                    Else
                        ' The parameter comes from
                        ' _PixTransacaoCob.Parameters.ChavePixEmissor_ptc. Using another column's
                        ' parameter here would join on the wrong field while the key still said
                        ' ChavePixEmissor_ptc.
                        where = New Talledex.UAU.DAL.JoinCondition("ChavePixEmissor_ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.ChavePixEmissor_ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Lowercase "ptc" key again. The identifier, the key and the constructor name
                    ' must all agree.
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_ptc") Then
                        where = Me._clause.JoinConditions.Item("UsrCad_ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrCad_ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.UsrCad_ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCriacao_ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Kept separate from the DataCriacaoShort_Ptc key. The two columns get
                    ' distinct conditions on the same clause.
                    If Me._clause.JoinConditions.ContainsKey("DataCriacao_ptc") Then
                        where = Me._clause.JoinConditions.Item("DataCriacao_ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataCriacao_ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.DataCriacao_ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusPixCob_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same find-or-create rule. Operand.Equal is fixed when the condition is
                    ' built, so a different comparison has to be set on the returned object.
                    If Me._clause.JoinConditions.ContainsKey("StatusPixCob_Ptc") Then
                        where = Me._clause.JoinConditions.Item("StatusPixCob_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("StatusPixCob_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.StatusPixCob_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UrlPayloadLocation_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same keyed lookup; a hit returns the stored condition unchanged.
                    If Me._clause.JoinConditions.ContainsKey("UrlPayloadLocation_Ptc") Then
                        where = Me._clause.JoinConditions.Item("UrlPayloadLocation_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UrlPayloadLocation_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.UrlPayloadLocation_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property JsonRegistro_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same pattern. Reading this property on a clause that lacks the key adds one
                    ' condition as a side effect.
                    If Me._clause.JoinConditions.ContainsKey("JsonRegistro_Ptc") Then
                        where = Me._clause.JoinConditions.Item("JsonRegistro_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("JsonRegistro_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.JsonRegistro_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Endtoendid_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Key spelling "Endtoendid_Ptc" matches the JoinClause property name above.
                    If Me._clause.JoinConditions.ContainsKey("Endtoendid_Ptc") Then
                        where = Me._clause.JoinConditions.Item("Endtoendid_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Endtoendid_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.Endtoendid_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorPago_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Find-or-create keyed on "ValorPago_Ptc".
                    If Me._clause.JoinConditions.ContainsKey("ValorPago_Ptc") Then
                        where = Me._clause.JoinConditions.Item("ValorPago_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValorPago_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.ValorPago_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataHoraPagamento_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same keyed reuse. Only the first read on a given clause creates the
                    ' condition.
                    If Me._clause.JoinConditions.ContainsKey("DataHoraPagamento_Ptc") Then
                        where = Me._clause.JoinConditions.Item("DataHoraPagamento_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataHoraPagamento_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.DataHoraPagamento_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property InfoPagador_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same pattern; a hit skips construction entirely.
                    If Me._clause.JoinConditions.ContainsKey("InfoPagador_Ptc") Then
                        where = Me._clause.JoinConditions.Item("InfoPagador_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("InfoPagador_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.InfoPagador_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CpfCnpjPagador_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same lookup. A condition registered earlier under this key, by any code
                    ' sharing the clause, is returned instead of a new one.
                    If Me._clause.JoinConditions.ContainsKey("CpfCnpjPagador_Ptc") Then
                        where = Me._clause.JoinConditions.Item("CpfCnpjPagador_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CpfCnpjPagador_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.CpfCnpjPagador_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NomePagador_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same find-or-create step on key "NomePagador_Ptc".
                    If Me._clause.JoinConditions.ContainsKey("NomePagador_Ptc") Then
                        where = Me._clause.JoinConditions.Item("NomePagador_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NomePagador_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.NomePagador_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelamento_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Distinct key from UsrCancelamento_Ptc, so each has its own condition.
                    If Me._clause.JoinConditions.ContainsKey("DataCancelamento_Ptc") Then
                        where = Me._clause.JoinConditions.Item("DataCancelamento_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataCancelamento_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.DataCancelamento_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCancelamento_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same pattern keyed on "UsrCancelamento_Ptc".
                    If Me._clause.JoinConditions.ContainsKey("UsrCancelamento_Ptc") Then
                        where = Me._clause.JoinConditions.Item("UsrCancelamento_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrCancelamento_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.UsrCancelamento_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVencimento_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same find-or-create step. Reading the property is enough to add the
                    ' condition to the clause.
                    If Me._clause.JoinConditions.ContainsKey("DataVencimento_Ptc") Then
                        where = Me._clause.JoinConditions.Item("DataVencimento_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataVencimento_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.DataVencimento_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ExpiracaoSegundos_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same keyed reuse.
                    If Me._clause.JoinConditions.ContainsKey("ExpiracaoSegundos_Ptc") Then
                        where = Me._clause.JoinConditions.Item("ExpiracaoSegundos_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ExpiracaoSegundos_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.ExpiracaoSegundos_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ClienteVen_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same lookup keyed on "ClienteVen_Ptc".
                    If Me._clause.JoinConditions.ContainsKey("ClienteVen_Ptc") Then
                        where = Me._clause.JoinConditions.Item("ClienteVen_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ClienteVen_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.ClienteVen_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCriacaoShort_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Separate from "DataCriacao_ptc". Note the differing suffix case between the
                    ' two keys.
                    If Me._clause.JoinConditions.ContainsKey("DataCriacaoShort_Ptc") Then
                        where = Me._clause.JoinConditions.Item("DataCriacaoShort_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataCriacaoShort_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.DataCriacaoShort_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property QRCodeBase64_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same pattern. The condition refers to the column's parameter, not to any
                    ' stored value.
                    If Me._clause.JoinConditions.ContainsKey("QRCodeBase64_Ptc") Then
                        where = Me._clause.JoinConditions.Item("QRCodeBase64_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("QRCodeBase64_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.QRCodeBase64_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTotalCob_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same find-or-create rule on key "ValorTotalCob_Ptc".
                    If Me._clause.JoinConditions.ContainsKey("ValorTotalCob_Ptc") Then
                        where = Me._clause.JoinConditions.Item("ValorTotalCob_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValorTotalCob_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.ValorTotalCob_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPadraoCob_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same keyed lookup.
                    If Me._clause.JoinConditions.ContainsKey("NumPadraoCob_Ptc") Then
                        where = Me._clause.JoinConditions.Item("NumPadraoCob_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumPadraoCob_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.NumPadraoCob_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DescricaoInfoAdicionais_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same pattern on key "DescricaoInfoAdicionais_Ptc".
                    If Me._clause.JoinConditions.ContainsKey("DescricaoInfoAdicionais_Ptc") Then
                        where = Me._clause.JoinConditions.Item("DescricaoInfoAdicionais_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DescricaoInfoAdicionais_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.DescricaoInfoAdicionais_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PixCopiaCola_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' Same find-or-create step on key "PixCopiaCola_Ptc".
                    If Me._clause.JoinConditions.ContainsKey("PixCopiaCola_Ptc") Then
                        where = Me._clause.JoinConditions.Item("PixCopiaCola_Ptc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PixCopiaCola_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.PixCopiaCola_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property JsonRetornoPagamento_Ptc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    ' The last column handled by this wrapper. It uses the same key-based
                    ' find-or-create, so one clause holds at most the one condition this property
                    ' registers under "JsonRetornoPagamento_Ptc".
                    If Me._clause.JoinConditions.ContainsKey("JsonRetornoPagamento_Ptc") Then
                        where = Me._clause.JoinConditions.Item("JsonRetornoPagamento_Ptc")
                    Else
                        ' Built with the same fixed arguments as the others:
                        ' Parameters.JsonRetornoPagamento_Ptc, Operand.Equal and table tag
                        ' "PixTransacaoCob".
                        where = New Talledex.UAU.DAL.JoinCondition("JsonRetornoPagamento_Ptc", Talledex.UAU.Repositorio._PixTransacaoCob.Parameters.JsonRetornoPagamento_Ptc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PixTransacaoCob")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

        End Class

    End Class

End Class

#End Region
#End If
