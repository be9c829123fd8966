' Provides typed accessors that hand out join conditions for the HistFuncionario columns of a
' query's join. Each JoinClause property fetches its condition from TearOff on first read and
' keeps it in a per-property field, so later reads return that same object. TearOffJoinParameter
' wraps one JoinParameter. For each column it looks the condition up by the column's name in that
' parameter's JoinConditions. When no entry exists, it creates an Equal-operand condition bound to
' the matching Parameters member and registers it. Reading a property can therefore change the
' join it belongs to, and the name string used for the lookup must match the one given to the new
' condition.
#Region "Imports..."
Imports System
Imports Talledex.UAU.DAL
Imports AUI = UAUADODB.Interface
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.ComponentModel.Design
#End Region

Partial Public MustInherit Class _HistFuncionario
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        ''' <summary>
        ''' Fetch-once accessor for the DataSalario_HistFunc condition. The first read asks TearOff
        ''' for it and stores the result in the backing field, and every later read returns that
        ''' stored object. Repeated reads therefore let callers work on one instance rather than on
        ''' a fresh one each time.
        ''' </summary>
        Public ReadOnly Property DataSalario_HistFunc() As JoinCondition
            Get
                ' The field starts as Nothing, so this test passes only until something is stored.
                ' If TearOff itself yields Nothing, the field stays empty and the next read asks
                ' TearOff again instead of caching the miss.
                If Me._DataSalario_HistFunc_J Is Nothing Then
                    ' Once filled, the field is what every later read returns, even if TearOff
                    ' would by then hand out a different object for this column.
                    Me._DataSalario_HistFunc_J = TearOff.DataSalario_HistFunc
                End If
                ' Worked case: the first read finds the field empty, stores TearOff's result and
                ' returns it. A second read skips the assignment and returns the same reference.
                Return Me._DataSalario_HistFunc_J
            End Get
        End Property

        ''' <summary>
        ''' Same fetch-once pattern as the accessor above. The backing field and the TearOff member
        ''' are spelled per column, so a new column needs its own field, getter and TearOff member,
        ''' all named alike.
        ''' </summary>
        Public ReadOnly Property Sexo_HistFunc() As JoinCondition
            Get
                If Me._Sexo_HistFunc_J Is Nothing Then
                    Me._Sexo_HistFunc_J = TearOff.Sexo_HistFunc
                End If
                Return Me._Sexo_HistFunc_J
            End Get
        End Property

        ''' <summary>
        ''' Whatever TearOff does to produce this condition runs at most once per JoinClause
        ''' instance, as long as it returns something other than Nothing. This layer only memoises
        ''' that answer.
        ''' </summary>
        Public ReadOnly Property NomeMae_HistFunc() As JoinCondition
            Get
                If Me._NomeMae_HistFunc_J Is Nothing Then
                    Me._NomeMae_HistFunc_J = TearOff.NomeMae_HistFunc
                End If
                Return Me._NomeMae_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property RegistroDoc_HistFunc() As JoinCondition
            Get
                If Me._RegistroDoc_HistFunc_J Is Nothing Then
                    Me._RegistroDoc_HistFunc_J = TearOff.RegistroDoc_HistFunc
                End If
                Return Me._RegistroDoc_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property OrgaoEmissorDoc_HistFunc() As JoinCondition
            Get
                If Me._OrgaoEmissorDoc_HistFunc_J Is Nothing Then
                    Me._OrgaoEmissorDoc_HistFunc_J = TearOff.OrgaoEmissorDoc_HistFunc
                End If
                Return Me._OrgaoEmissorDoc_HistFunc_J
            End Get
        End Property

        ''' <summary>
        ''' Each JoinClause instance keeps its own fields, so two instances cache separately.
        ''' Whether they end up holding the same condition depends entirely on what TearOff returns
        ''' to each.
        ''' </summary>
        Public ReadOnly Property NacaoDoc_HistFunc() As JoinCondition
            Get
                If Me._NacaoDoc_HistFunc_J Is Nothing Then
                    Me._NacaoDoc_HistFunc_J = TearOff.NacaoDoc_HistFunc
                End If
                Return Me._NacaoDoc_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property UFDoc_HistFunc() As JoinCondition
            Get
                If Me._UFDoc_HistFunc_J Is Nothing Then
                    Me._UFDoc_HistFunc_J = TearOff.UFDoc_HistFunc
                End If
                Return Me._UFDoc_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property DataDoc_HistFunc() As JoinCondition
            Get
                If Me._DataDoc_HistFunc_J Is Nothing Then
                    Me._DataDoc_HistFunc_J = TearOff.DataDoc_HistFunc
                End If
                Return Me._DataDoc_HistFunc_J
            End Get
        End Property

        ''' <summary>
        ''' Reading the property is the only trigger for the fetch. A JoinClause whose
        ''' Email_HistFunc is never read never asks TearOff for it, so untouched columns cost no
        ''' work here.
        ''' </summary>
        Public ReadOnly Property Email_HistFunc() As JoinCondition
            Get
                If Me._Email_HistFunc_J Is Nothing Then
                    Me._Email_HistFunc_J = TearOff.Email_HistFunc
                End If
                Return Me._Email_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property NumBanco_HistFunc() As JoinCondition
            Get
                If Me._NumBanco_HistFunc_J Is Nothing Then
                    Me._NumBanco_HistFunc_J = TearOff.NumBanco_HistFunc
                End If
                Return Me._NumBanco_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property Agencia_HistFunc() As JoinCondition
            Get
                If Me._Agencia_HistFunc_J Is Nothing Then
                    Me._Agencia_HistFunc_J = TearOff.Agencia_HistFunc
                End If
                Return Me._Agencia_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property Conta_HistFunc() As JoinCondition
            Get
                If Me._Conta_HistFunc_J Is Nothing Then
                    Me._Conta_HistFunc_J = TearOff.Conta_HistFunc
                End If
                Return Me._Conta_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property DigitoConta_HistFunc() As JoinCondition
            Get
                If Me._DigitoConta_HistFunc_J Is Nothing Then
                    Me._DigitoConta_HistFunc_J = TearOff.DigitoConta_HistFunc
                End If
                Return Me._DigitoConta_HistFunc_J
            End Get
        End Property

        ''' <summary>
        ''' The property is ReadOnly, so outside code can use the returned condition but cannot swap
        ''' a different one into this slot through the property.
        ''' </summary>
        Public ReadOnly Property Endereco_HistFunc() As JoinCondition
            Get
                If Me._Endereco_HistFunc_J Is Nothing Then
                    Me._Endereco_HistFunc_J = TearOff.Endereco_HistFunc
                End If
                Return Me._Endereco_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property NumEnd_HistFunc() As JoinCondition
            Get
                If Me._NumEnd_HistFunc_J Is Nothing Then
                    Me._NumEnd_HistFunc_J = TearOff.NumEnd_HistFunc
                End If
                Return Me._NumEnd_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property ComplementoEnd_HistFunc() As JoinCondition
            Get
                If Me._ComplementoEnd_HistFunc_J Is Nothing Then
                    Me._ComplementoEnd_HistFunc_J = TearOff.ComplementoEnd_HistFunc
                End If
                Return Me._ComplementoEnd_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property SetorEnd_HistFunc() As JoinCondition
            Get
                If Me._SetorEnd_HistFunc_J Is Nothing Then
                    Me._SetorEnd_HistFunc_J = TearOff.SetorEnd_HistFunc
                End If
                Return Me._SetorEnd_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property CidadeEnd_HistFunc() As JoinCondition
            Get
                If Me._CidadeEnd_HistFunc_J Is Nothing Then
                    Me._CidadeEnd_HistFunc_J = TearOff.CidadeEnd_HistFunc
                End If
                Return Me._CidadeEnd_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property NacaoEnd_HistFunc() As JoinCondition
            Get
                If Me._NacaoEnd_HistFunc_J Is Nothing Then
                    Me._NacaoEnd_HistFunc_J = TearOff.NacaoEnd_HistFunc
                End If
                Return Me._NacaoEnd_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property UFEnd_HistFunc() As JoinCondition
            Get
                If Me._UFEnd_HistFunc_J Is Nothing Then
                    Me._UFEnd_HistFunc_J = TearOff.UFEnd_HistFunc
                End If
                Return Me._UFEnd_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property CepEnd_HistFunc() As JoinCondition
            Get
                If Me._CepEnd_HistFunc_J Is Nothing Then
                    Me._CepEnd_HistFunc_J = TearOff.CepEnd_HistFunc
                End If
                Return Me._CepEnd_HistFunc_J
            End Get
        End Property

        ''' <summary>
        ''' Read order among these accessors does not matter to this class. Each field is
        ''' independent, so reading FoneResidencial_HistFunc before or after FoneCelular_HistFunc
        ''' yields the same two cached objects.
        ''' </summary>
        Public ReadOnly Property FoneResidencial_HistFunc() As JoinCondition
            Get
                If Me._FoneResidencial_HistFunc_J Is Nothing Then
                    Me._FoneResidencial_HistFunc_J = TearOff.FoneResidencial_HistFunc
                End If
                Return Me._FoneResidencial_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property FoneCelular_HistFunc() As JoinCondition
            Get
                If Me._FoneCelular_HistFunc_J Is Nothing Then
                    Me._FoneCelular_HistFunc_J = TearOff.FoneCelular_HistFunc
                End If
                Return Me._FoneCelular_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property EstadoCivil_HistFunc() As JoinCondition
            Get
                If Me._EstadoCivil_HistFunc_J Is Nothing Then
                    Me._EstadoCivil_HistFunc_J = TearOff.EstadoCivil_HistFunc
                End If
                Return Me._EstadoCivil_HistFunc_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_HistFunc() As JoinCondition
            Get
                If Me._DataAlt_HistFunc_J Is Nothing Then
                    Me._DataAlt_HistFunc_J = TearOff.DataAlt_HistFunc
                End If
                Return Me._DataAlt_HistFunc_J
            End Get
        End Property

        ''' <summary>
        ''' Follows the same check, fetch, store and return steps. As with the other accessors, an
        ''' exception thrown while reading TearOff leaves the field empty, and the next read repeats
        ''' the attempt.
        ''' </summary>
        Public ReadOnly Property UsrAlt_HistFunc() As JoinCondition
            Get
                If Me._UsrAlt_HistFunc_J Is Nothing Then
                    Me._UsrAlt_HistFunc_J = TearOff.UsrAlt_HistFunc
                End If
                Return Me._UsrAlt_HistFunc_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter that every getter reads and adds to. The constructor sets it
            ''' without a check, so a Nothing passed in surfaces as a NullReferenceException on the
            ''' first property read, not at construction.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' The wrapper holds no conditions of its own, only the clause it was given. Two
            ''' wrappers around the same JoinParameter therefore find each other's entries once
            ''' those are in JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Get-or-create for NumCapRH_HistFunc: an entry already stored under that key is
            ''' returned unchanged, and otherwise a new equality condition is built and added to the
            ''' clause. Reading this property is not free of side effects, because the first read
            ''' grows the clause's set of conditions.
            ''' </summary>
            Public ReadOnly Property NumCapRH_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' This key string must equal the name passed to the JoinCondition below. If
                    ' AddJoinCondition filed the condition under a different key, this test would
                    ' fail on every read, and each read would add yet another condition.
                    If Me._clause.JoinConditions.ContainsKey("NumCapRH_HistFunc") Then
                        ' Returning the stored entry keeps whatever state it already has. The
                        ' defaults below apply only when the condition is first made, never on
                        ' later reads.
                        e = Me._clause.JoinConditions("NumCapRH_HistFunc")
                    Else
                        ' Defaults for a new condition are the column name, the matching
                        ' Parameters member, an empty third argument,
                        ' WhereParameter.Operand.Equal, False, Nothing and the HistFuncionario
                        ' table name. Every getter in this class passes these same defaults apart
                        ' from the name and the Parameters member.
                        e = New JoinCondition("NumCapRH_HistFunc", Parameters.NumCapRH_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        ' Registration follows construction so that the next read's ContainsKey
                        ' finds this entry. Without this call, every read would hand out a fresh
                        ' condition that never reached the clause.
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Trace on an empty clause: the first read misses the key, builds e, adds it
                    ' and returns it. A second read hits the key and returns that same e, so both
                    ' reads refer to one object.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Num_HistFunc and NumCapRH_HistFunc are distinct keys, so each getter manages only
            ''' its own entry even though the names share a prefix.
            ''' </summary>
            Public ReadOnly Property Num_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Num_HistFunc") Then
                        e = Me._clause.JoinConditions("Num_HistFunc")
                    Else
                        e = New JoinCondition("Num_HistFunc", Parameters.Num_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The clause receives its entries in the order the getters are first read, not the
            ''' order they are declared. Reading Data_HistFunc after Empresa_HistFunc adds
            ''' Empresa_HistFunc's entry first.
            ''' </summary>
            Public ReadOnly Property Data_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Data_HistFunc") Then
                        e = Me._clause.JoinConditions("Data_HistFunc")
                    Else
                        e = New JoinCondition("Data_HistFunc", Parameters.Data_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Empresa_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_HistFunc") Then
                        e = Me._clause.JoinConditions("Empresa_HistFunc")
                    Else
                        e = New JoinCondition("Empresa_HistFunc", Parameters.Empresa_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Only the first read can change the clause. Once Obra_HistFunc is present, each read
            ''' is just two lookups by key: ContainsKey, then the indexer.
            ''' </summary>
            Public ReadOnly Property Obra_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_HistFunc") Then
                        e = Me._clause.JoinConditions("Obra_HistFunc")
                    Else
                        e = New JoinCondition("Obra_HistFunc", Parameters.Obra_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property DataAdmissao_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAdmissao_HistFunc") Then
                        e = Me._clause.JoinConditions("DataAdmissao_HistFunc")
                    Else
                        e = New JoinCondition("DataAdmissao_HistFunc", Parameters.DataAdmissao_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' An entry stored under this key by any other means is returned as it is. It keeps
            ''' whatever operand and parameter binding it was given there, not the defaults below.
            ''' </summary>
            Public ReadOnly Property DataDemissao_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataDemissao_HistFunc") Then
                        e = Me._clause.JoinConditions("DataDemissao_HistFunc")
                    Else
                        e = New JoinCondition("DataDemissao_HistFunc", Parameters.DataDemissao_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property PisPasep_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PisPasep_HistFunc") Then
                        e = Me._clause.JoinConditions("PisPasep_HistFunc")
                    Else
                        e = New JoinCondition("PisPasep_HistFunc", Parameters.PisPasep_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The key appears as a literal three times, in ContainsKey, the indexer and the
            ''' constructor, alongside the Parameters member of the same name. Renaming a column
            ''' means changing the property, all three strings and that Parameters reference
            ''' together.
            ''' </summary>
            Public ReadOnly Property CPF_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CPF_HistFunc") Then
                        e = Me._clause.JoinConditions("CPF_HistFunc")
                    Else
                        e = New JoinCondition("CPF_HistFunc", Parameters.CPF_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Nome_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Nome_HistFunc") Then
                        e = Me._clause.JoinConditions("Nome_HistFunc")
                    Else
                        e = New JoinCondition("Nome_HistFunc", Parameters.Nome_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Equality is the starting operand here, as for every column in this class. Nothing in
            ''' the getter varies that starting point by column.
            ''' </summary>
            Public ReadOnly Property Matricula_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Matricula_HistFunc") Then
                        e = Me._clause.JoinConditions("Matricula_HistFunc")
                    Else
                        e = New JoinCondition("Matricula_HistFunc", Parameters.Matricula_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Cargo_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Cargo_HistFunc") Then
                        e = Me._clause.JoinConditions("Cargo_HistFunc")
                    Else
                        e = New JoinCondition("Cargo_HistFunc", Parameters.Cargo_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' e is declared without a value and assigned on both branches. It is Nothing on return
            ''' only if the clause's stored entry itself is Nothing.
            ''' </summary>
            Public ReadOnly Property DataCargo_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCargo_HistFunc") Then
                        e = Me._clause.JoinConditions("DataCargo_HistFunc")
                    Else
                        e = New JoinCondition("DataCargo_HistFunc", Parameters.DataCargo_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Funcao_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Funcao_HistFunc") Then
                        e = Me._clause.JoinConditions("Funcao_HistFunc")
                    Else
                        e = New JoinCondition("Funcao_HistFunc", Parameters.Funcao_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The HistFuncionario literal passed last is identical in every getter. A condition
            ''' made here carries it no matter which JoinParameter the wrapper holds.
            ''' </summary>
            Public ReadOnly Property DataNascimento_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataNascimento_HistFunc") Then
                        e = Me._clause.JoinConditions("DataNascimento_HistFunc")
                    Else
                        e = New JoinCondition("DataNascimento_HistFunc", Parameters.DataNascimento_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Situacao_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Situacao_HistFunc") Then
                        e = Me._clause.JoinConditions("Situacao_HistFunc")
                    Else
                        e = New JoinCondition("Situacao_HistFunc", Parameters.Situacao_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Worked case with two keys: an empty clause read first as DataSituacao_HistFunc and
            ''' then as Situacao_HistFunc ends with two entries. Reading Situacao_HistFunc again
            ''' leaves the count at two.
            ''' </summary>
            Public ReadOnly Property DataSituacao_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataSituacao_HistFunc") Then
                        e = Me._clause.JoinConditions("DataSituacao_HistFunc")
                    Else
                        e = New JoinCondition("DataSituacao_HistFunc", Parameters.DataSituacao_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Departamento_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Departamento_HistFunc") Then
                        e = Me._clause.JoinConditions("Departamento_HistFunc")
                    Else
                        e = New JoinCondition("Departamento_HistFunc", Parameters.Departamento_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' If the clause's conditions were emptied, the next read would build a new condition.
            ''' A reference kept from an earlier read would then no longer be the one in the clause.
            ''' </summary>
            Public ReadOnly Property MotivoDemissao_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MotivoDemissao_HistFunc") Then
                        e = Me._clause.JoinConditions("MotivoDemissao_HistFunc")
                    Else
                        e = New JoinCondition("MotivoDemissao_HistFunc", Parameters.MotivoDemissao_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property TipoVinculo_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoVinculo_HistFunc") Then
                        e = Me._clause.JoinConditions("TipoVinculo_HistFunc")
                    Else
                        e = New JoinCondition("TipoVinculo_HistFunc", Parameters.TipoVinculo_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Salario_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Salario_HistFunc") Then
                        e = Me._clause.JoinConditions("Salario_HistFunc")
                    Else
                        e = New JoinCondition("Salario_HistFunc", Parameters.Salario_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property DataSalario_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataSalario_HistFunc") Then
                        e = Me._clause.JoinConditions("DataSalario_HistFunc")
                    Else
                        e = New JoinCondition("DataSalario_HistFunc", Parameters.DataSalario_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' The getter does no validation of the clause or of the stored entry. It only decides
            ''' between reusing an entry and creating one.
            ''' </summary>
            Public ReadOnly Property Sexo_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Sexo_HistFunc") Then
                        e = Me._clause.JoinConditions("Sexo_HistFunc")
                    Else
                        e = New JoinCondition("Sexo_HistFunc", Parameters.Sexo_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property NomeMae_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NomeMae_HistFunc") Then
                        e = Me._clause.JoinConditions("NomeMae_HistFunc")
                    Else
                        e = New JoinCondition("NomeMae_HistFunc", Parameters.NomeMae_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property RegistroDoc_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("RegistroDoc_HistFunc") Then
                        e = Me._clause.JoinConditions("RegistroDoc_HistFunc")
                    Else
                        e = New JoinCondition("RegistroDoc_HistFunc", Parameters.RegistroDoc_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Keys are literal strings, so matching follows whatever comparer the JoinConditions
            ''' collection uses. Each getter passes the exact casing of its property name.
            ''' </summary>
            Public ReadOnly Property OrgaoEmissorDoc_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("OrgaoEmissorDoc_HistFunc") Then
                        e = Me._clause.JoinConditions("OrgaoEmissorDoc_HistFunc")
                    Else
                        e = New JoinCondition("OrgaoEmissorDoc_HistFunc", Parameters.OrgaoEmissorDoc_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property NacaoDoc_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NacaoDoc_HistFunc") Then
                        e = Me._clause.JoinConditions("NacaoDoc_HistFunc")
                    Else
                        e = New JoinCondition("NacaoDoc_HistFunc", Parameters.NacaoDoc_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property UFDoc_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UFDoc_HistFunc") Then
                        e = Me._clause.JoinConditions("UFDoc_HistFunc")
                    Else
                        e = New JoinCondition("UFDoc_HistFunc", Parameters.UFDoc_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property DataDoc_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataDoc_HistFunc") Then
                        e = Me._clause.JoinConditions("DataDoc_HistFunc")
                    Else
                        e = New JoinCondition("DataDoc_HistFunc", Parameters.DataDoc_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Unlike the JoinClause accessors, this wrapper caches nothing itself. Each read goes
            ''' back to the clause, so an entry replaced there is what the next read returns.
            ''' </summary>
            Public ReadOnly Property Email_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Email_HistFunc") Then
                        e = Me._clause.JoinConditions("Email_HistFunc")
                    Else
                        e = New JoinCondition("Email_HistFunc", Parameters.Email_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property NumBanco_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumBanco_HistFunc") Then
                        e = Me._clause.JoinConditions("NumBanco_HistFunc")
                    Else
                        e = New JoinCondition("NumBanco_HistFunc", Parameters.NumBanco_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Agencia_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Agencia_HistFunc") Then
                        e = Me._clause.JoinConditions("Agencia_HistFunc")
                    Else
                        e = New JoinCondition("Agencia_HistFunc", Parameters.Agencia_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            Public ReadOnly Property Conta_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Conta_HistFunc") Then
                        e = Me._clause.JoinConditions("Conta_HistFunc")
                    Else
                        e = New JoinCondition("Conta_HistFunc", Parameters.Conta_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Conta_HistFunc and DigitoConta_HistFunc are independent entries. A join on both
            ''' needs both properties read, since reading one adds nothing for the other.
            ''' </summary>
            Public ReadOnly Property DigitoConta_HistFunc() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DigitoConta_HistFunc") Then
                        e = Me._clause.JoinConditions("DigitoConta_HistFunc")
                    Else
                        e = New JoinCondition("DigitoConta_HistFunc", Parameters.DigitoConta_HistFunc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
