' Extends two nested query-building classes of the _HistFuncionario entity.
' TearOffAggregateParameter exposes one read-only property per column. Each read builds an
' AggregateParameter and registers it with the owning entity's query before returning it.
' JoinClause wraps a JoinParameter passed to its constructor. It forwards result-column requests
' to that parameter, builds join conditions keyed by column name without duplicates, and caches
' per-column JoinCondition objects fetched lazily through a TearOffJoinParameter that shares the
' same JoinParameter. ClearJoinConditions empties the parameter's condition collection and resets
' every cached field in one step, so the two stay in step.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB


Partial Public MustInherit Class _HistFuncionario
    Inherits SqlClientEntity
    Partial Public Class AggregateClause

#Region "HistFuncionario.DataDemissao_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' This getter has a side effect: reading it registers a new aggregate parameter with
            ''' the query. The registration happens even if the caller discards the result, so this
            ''' property should be read only when the column is meant to join the aggregate.
            ''' </summary>
            Public ReadOnly Property DataDemissao_HistFunc() As AggregateParameter
                Get
                    ' The literal column name and the Parameters member must name the same column,
                    ' as "DataDemissao_HistFunc" with Parameters.DataDemissao_HistFunc here. The
                    ' string is fixed text and is not taken from the property name, so renaming
                    ' the property leaves the registered name unchanged.
                    Dim where As AggregateParameter = New AggregateParameter("DataDemissao_HistFunc", Parameters.DataDemissao_HistFunc)
                    ' Registration goes through _clause._entity.Query, so the parameter lands on
                    ' the query of the entity that owns this clause. Nothing is cached: two reads
                    ' of this property pass two separate AggregateParameter objects to
                    ' AddAggregateParameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller gets back the very instance that was just passed to
                    ' AddAggregateParameter.
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.PisPasep_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Follows the same build, register and return sequence as DataDemissao_HistFunc, with
            ''' no caching field, so each read hands a new object to the query.
            ''' </summary>
            Public ReadOnly Property PisPasep_HistFunc() As AggregateParameter
                Get
                    ' The name "PisPasep_HistFunc" and Parameters.PisPasep_HistFunc must be edited
                    ' together if the column is renamed.
                    Dim where As AggregateParameter = New AggregateParameter("PisPasep_HistFunc", Parameters.PisPasep_HistFunc)
                    ' The object is constructed before _clause is dereferenced. If _clause or its
                    ' _entity were Nothing, the read would throw a NullReferenceException here and
                    ' nothing would be registered.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.CPF_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this property twice, for example once to test and once to configure,
            ''' registers two aggregate parameters for the same column.
            ''' </summary>
            Public ReadOnly Property CPF_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CPF_HistFunc", Parameters.CPF_HistFunc)
                    ' AddAggregateParameter calls reach the query in the order the properties are
                    ' read. Reading Nome_HistFunc and then CPF_HistFunc registers them in that
                    ' order, not in the order they are declared here.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Nome_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Same pattern: a fresh AggregateParameter pairing the literal name with
            ''' Parameters.Nome_HistFunc, registered at once.
            ''' </summary>
            Public ReadOnly Property Nome_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Nome_HistFunc", Parameters.Nome_HistFunc)
                    ' The entity is reached through the clause that owns this tear-off object, so
                    ' the tear-off has no query of its own.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Matricula_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Read-only with no setter; the column this property adds cannot be changed through
            ''' it.
            ''' </summary>
            Public ReadOnly Property Matricula_HistFunc() As AggregateParameter
                Get
                    ' Both constructor arguments are fixed for this property. Only the returned
                    ' object can be adjusted after registration.
                    Dim where As AggregateParameter = New AggregateParameter("Matricula_HistFunc", Parameters.Matricula_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Cargo_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read is one call to AddAggregateParameter; there is no flag that tracks whether
            ''' this column was already added.
            ''' </summary>
            Public ReadOnly Property Cargo_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cargo_HistFunc", Parameters.Cargo_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.DataCargo_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Pairs the literal "DataCargo_HistFunc" with Parameters.DataCargo_HistFunc, then
            ''' registers and returns the result.
            ''' </summary>
            Public ReadOnly Property DataCargo_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCargo_HistFunc", Parameters.DataCargo_HistFunc)
                    ' Registration precedes the return, so the query already holds the parameter
                    ' by the time the caller sees it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Funcao_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Same build, register and return sequence as the other properties in this class.
            ''' </summary>
            Public ReadOnly Property Funcao_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Funcao_HistFunc", Parameters.Funcao_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.DataNascimento_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' A fresh object per read, registered on the owning entity's query.
            ''' </summary>
            Public ReadOnly Property DataNascimento_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataNascimento_HistFunc", Parameters.DataNascimento_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Situacao_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The name string must match the Parameters member exactly, here Situacao_HistFunc in
            ''' both places.
            ''' </summary>
            Public ReadOnly Property Situacao_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Situacao_HistFunc", Parameters.Situacao_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.DataSituacao_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this in a loop registers one aggregate parameter per pass.
            ''' </summary>
            Public ReadOnly Property DataSituacao_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataSituacao_HistFunc", Parameters.DataSituacao_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Departamento_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Built from the literal name and Parameters.Departamento_HistFunc, then added to the
            ''' query.
            ''' </summary>
            Public ReadOnly Property Departamento_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Departamento_HistFunc", Parameters.Departamento_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.MotivoDemissao_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' No cache field backs this property. JoinClause, further down, caches its per-column
            ''' objects, but these aggregate getters do not.
            ''' </summary>
            Public ReadOnly Property MotivoDemissao_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("MotivoDemissao_HistFunc", Parameters.MotivoDemissao_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.TipoVinculo_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Same pattern: construct, register on _clause._entity.Query, return.
            ''' </summary>
            Public ReadOnly Property TipoVinculo_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoVinculo_HistFunc", Parameters.TipoVinculo_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Salario_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read passes a new AggregateParameter for "Salario_HistFunc" to
            ''' AddAggregateParameter.
            ''' </summary>
            Public ReadOnly Property Salario_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Salario_HistFunc", Parameters.Salario_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.DataSalario_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The string and the Parameters member both name DataSalario_HistFunc; keep them
            ''' identical.
            ''' </summary>
            Public ReadOnly Property DataSalario_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataSalario_HistFunc", Parameters.DataSalario_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Sexo_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Construct, register and return, with the registration happening inside the getter.
            ''' </summary>
            Public ReadOnly Property Sexo_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Sexo_HistFunc", Parameters.Sexo_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.NomeMae_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' A read has the side effect of adding "NomeMae_HistFunc" to the entity's aggregate
            ''' parameters.
            ''' </summary>
            Public ReadOnly Property NomeMae_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NomeMae_HistFunc", Parameters.NomeMae_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.RegistroDoc_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Same build, register and return sequence, keyed on the literal
            ''' "RegistroDoc_HistFunc".
            ''' </summary>
            Public ReadOnly Property RegistroDoc_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RegistroDoc_HistFunc", Parameters.RegistroDoc_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.OrgaoEmissorDoc_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read adds one more parameter for this column to the owning query.
            ''' </summary>
            Public ReadOnly Property OrgaoEmissorDoc_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrgaoEmissorDoc_HistFunc", Parameters.OrgaoEmissorDoc_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.NacaoDoc_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Pairs "NacaoDoc_HistFunc" with Parameters.NacaoDoc_HistFunc.
            ''' </summary>
            Public ReadOnly Property NacaoDoc_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NacaoDoc_HistFunc", Parameters.NacaoDoc_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.UFDoc_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Built, registered on the owning entity's query, then returned.
            ''' </summary>
            Public ReadOnly Property UFDoc_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UFDoc_HistFunc", Parameters.UFDoc_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.DataDoc_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' No caching; repeated reads register repeated objects.
            ''' </summary>
            Public ReadOnly Property DataDoc_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataDoc_HistFunc", Parameters.DataDoc_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Email_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Same pattern as every other property in this class, for "Email_HistFunc".
            ''' </summary>
            Public ReadOnly Property Email_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Email_HistFunc", Parameters.Email_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.NumBanco_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The literal name and the Parameters member must stay in step if the column is
            ''' renamed.
            ''' </summary>
            Public ReadOnly Property NumBanco_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumBanco_HistFunc", Parameters.NumBanco_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Agencia_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Construct, register, return.
            ''' </summary>
            Public ReadOnly Property Agencia_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Agencia_HistFunc", Parameters.Agencia_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Conta_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read is one AddAggregateParameter call for "Conta_HistFunc".
            ''' </summary>
            Public ReadOnly Property Conta_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Conta_HistFunc", Parameters.Conta_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.DigitoConta_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Pairs "DigitoConta_HistFunc" with its Parameters member, then registers the new
            ''' object.
            ''' </summary>
            Public ReadOnly Property DigitoConta_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DigitoConta_HistFunc", Parameters.DigitoConta_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.Endereco_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' A read has the side effect of adding this column to the owning query.
            ''' </summary>
            Public ReadOnly Property Endereco_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Endereco_HistFunc", Parameters.Endereco_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.NumEnd_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Same build, register and return sequence, for "NumEnd_HistFunc".
            ''' </summary>
            Public ReadOnly Property NumEnd_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumEnd_HistFunc", Parameters.NumEnd_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.ComplementoEnd_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Built fresh on each read and registered before it is returned.
            ''' </summary>
            Public ReadOnly Property ComplementoEnd_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ComplementoEnd_HistFunc", Parameters.ComplementoEnd_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.SetorEnd_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Pairs the literal "SetorEnd_HistFunc" with Parameters.SetorEnd_HistFunc.
            ''' </summary>
            Public ReadOnly Property SetorEnd_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("SetorEnd_HistFunc", Parameters.SetorEnd_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.CidadeEnd_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read adds another parameter for this column to the query.
            ''' </summary>
            Public ReadOnly Property CidadeEnd_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CidadeEnd_HistFunc", Parameters.CidadeEnd_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.NacaoEnd_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Construct, register on _clause._entity.Query, return.
            ''' </summary>
            Public ReadOnly Property NacaoEnd_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NacaoEnd_HistFunc", Parameters.NacaoEnd_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.UFEnd_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Same pattern, for "UFEnd_HistFunc".
            ''' </summary>
            Public ReadOnly Property UFEnd_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UFEnd_HistFunc", Parameters.UFEnd_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.CepEnd_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The name string and the Parameters member both name CepEnd_HistFunc and must match.
            ''' </summary>
            Public ReadOnly Property CepEnd_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CepEnd_HistFunc", Parameters.CepEnd_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.FoneResidencial_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' One AddAggregateParameter call per read.
            ''' </summary>
            Public ReadOnly Property FoneResidencial_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("FoneResidencial_HistFunc", Parameters.FoneResidencial_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.FoneCelular_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Built, registered, then returned to the caller.
            ''' </summary>
            Public ReadOnly Property FoneCelular_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("FoneCelular_HistFunc", Parameters.FoneCelular_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.EstadoCivil_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Same pattern, for "EstadoCivil_HistFunc".
            ''' </summary>
            Public ReadOnly Property EstadoCivil_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EstadoCivil_HistFunc", Parameters.EstadoCivil_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.DataAlt_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read registers a new object for "DataAlt_HistFunc".
            ''' </summary>
            Public ReadOnly Property DataAlt_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAlt_HistFunc", Parameters.DataAlt_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

#Region "HistFuncionario.UsrAlt_HistFunc"

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The last aggregate property in this class. Like the others, reading it registers a
            ''' new parameter with the owning entity's query.
            ''' </summary>
            Public ReadOnly Property UsrAlt_HistFunc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAlt_HistFunc", Parameters.UsrAlt_HistFunc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

#End Region

    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

        '/// <summary>
        '/// Adds a ResultColumn to the JoinClause.  If you add any ResultColumns to the
        '/// JoinClause then it changes the SELECT clause of the SQL to only include the 
        '/// columns specifically added (including those from the main table).  In this
        '/// way you can perform optimized queries (only pull back the columns you need.
        '/// </summary>
        '/// <param name="ColumnName">The column name</param>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Delegates to the JoinParameter given to the constructor. The column name is passed
            ' through exactly as given, with no brackets or alias added, unlike the names that
            ' AddJoinCondition builds.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the result columns added through AddResultColumn by delegating to the same
        ''' JoinParameter. Join conditions and the cached per-column fields are left untouched;
        ''' ClearJoinConditions handles those.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The cached per-column fields are also reset here. After a clear, properties
            ' such as CPF_HistFunc build fresh JoinCondition objects on their next read.
            Me._joinparameter.JoinConditions.Clear()
            ' Every field in this class with the _J suffix is reset, in declaration order. A field
            ' left out here would keep returning the JoinCondition it cached before the clear, so
            ' any new cached field needs a matching line here.
            Me._NumCapRH_HistFunc_J = Nothing
            Me._Num_HistFunc_J = Nothing
            Me._Data_HistFunc_J = Nothing
            Me._Empresa_HistFunc_J = Nothing
            Me._Obra_HistFunc_J = Nothing
            Me._DataAdmissao_HistFunc_J = Nothing
            Me._DataDemissao_HistFunc_J = Nothing
            Me._PisPasep_HistFunc_J = Nothing
            Me._CPF_HistFunc_J = Nothing
            Me._Nome_HistFunc_J = Nothing
            Me._Matricula_HistFunc_J = Nothing
            Me._Cargo_HistFunc_J = Nothing
            Me._DataCargo_HistFunc_J = Nothing
            Me._Funcao_HistFunc_J = Nothing
            Me._DataNascimento_HistFunc_J = Nothing
            Me._Situacao_HistFunc_J = Nothing
            Me._DataSituacao_HistFunc_J = Nothing
            Me._Departamento_HistFunc_J = Nothing
            Me._MotivoDemissao_HistFunc_J = Nothing
            Me._TipoVinculo_HistFunc_J = Nothing
            Me._Salario_HistFunc_J = Nothing
            Me._DataSalario_HistFunc_J = Nothing
            Me._Sexo_HistFunc_J = Nothing
            Me._NomeMae_HistFunc_J = Nothing
            Me._RegistroDoc_HistFunc_J = Nothing
            Me._OrgaoEmissorDoc_HistFunc_J = Nothing
            Me._NacaoDoc_HistFunc_J = Nothing
            Me._UFDoc_HistFunc_J = Nothing
            Me._DataDoc_HistFunc_J = Nothing
            Me._Email_HistFunc_J = Nothing
            Me._NumBanco_HistFunc_J = Nothing
            Me._Agencia_HistFunc_J = Nothing
            Me._Conta_HistFunc_J = Nothing
            Me._DigitoConta_HistFunc_J = Nothing
            Me._Endereco_HistFunc_J = Nothing
            Me._NumEnd_HistFunc_J = Nothing
            Me._ComplementoEnd_HistFunc_J = Nothing
            Me._SetorEnd_HistFunc_J = Nothing
            Me._CidadeEnd_HistFunc_J = Nothing
            Me._NacaoEnd_HistFunc_J = Nothing
            Me._UFEnd_HistFunc_J = Nothing
            Me._CepEnd_HistFunc_J = Nothing
            Me._FoneResidencial_HistFunc_J = Nothing
            Me._FoneCelular_HistFunc_J = Nothing
            Me._EstadoCivil_HistFunc_J = Nothing
            Me._DataAlt_HistFunc_J = Nothing
            Me._UsrAlt_HistFunc_J = Nothing
        End Sub


#Region "HistFuncionario.NumCapRH_HistFunc"

        ''' <summary>
        ''' Cache for NumCapRH_HistFunc. Nothing means the property has not been read since
        ''' construction or since the last ClearJoinConditions.
        ''' </summary>
        Private _NumCapRH_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' First read fetches the condition from TearOff and stores it; later reads return the same
        ''' object without calling TearOff again. For example, two reads in a row call
        ''' TearOff.NumCapRH_HistFunc once. After ClearJoinConditions, the next read calls it again.
        ''' </summary>
        Public ReadOnly Property NumCapRH_HistFunc() As JoinCondition
            Get
                If _NumCapRH_HistFunc_J Is Nothing Then
                    ' If TearOff itself has not been built yet, this first access also creates the
                    ' TearOffJoinParameter over the shared JoinParameter.
                    _NumCapRH_HistFunc_J = TearOff.NumCapRH_HistFunc
                End If
                Return _NumCapRH_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Num_HistFunc"

        ''' <summary>
        ''' Cache for Num_HistFunc, reset to Nothing by ClearJoinConditions.
        ''' </summary>
        Private _Num_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Lazily filled from TearOff.Num_HistFunc on the first read, then returned as is until a
        ''' clear.
        ''' </summary>
        Public ReadOnly Property Num_HistFunc() As JoinCondition
            Get
                If _Num_HistFunc_J Is Nothing Then
                    _Num_HistFunc_J = TearOff.Num_HistFunc
                End If
                Return _Num_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Data_HistFunc"

        ''' <summary>
        ''' Cache for Data_HistFunc; starts as Nothing.
        ''' </summary>
        Private _Data_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Same lazy pattern: a Nothing check, one TearOff call, then the cached object on every
        ''' later read.
        ''' </summary>
        Public ReadOnly Property Data_HistFunc() As JoinCondition
            Get
                If _Data_HistFunc_J Is Nothing Then
                    _Data_HistFunc_J = TearOff.Data_HistFunc
                End If
                Return _Data_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Empresa_HistFunc"

        ''' <summary>
        ''' Cache for Empresa_HistFunc.
        ''' </summary>
        Private _Empresa_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Returns the same JoinCondition instance on every read between clears, so changes made to
        ''' it persist across reads.
        ''' </summary>
        Public ReadOnly Property Empresa_HistFunc() As JoinCondition
            Get
                If _Empresa_HistFunc_J Is Nothing Then
                    _Empresa_HistFunc_J = TearOff.Empresa_HistFunc
                End If
                Return _Empresa_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Obra_HistFunc"

        ''' <summary>
        ''' Cache for Obra_HistFunc.
        ''' </summary>
        Private _Obra_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Filled from TearOff.Obra_HistFunc only while the field is Nothing.
        ''' </summary>
        Public ReadOnly Property Obra_HistFunc() As JoinCondition
            Get
                If _Obra_HistFunc_J Is Nothing Then
                    _Obra_HistFunc_J = TearOff.Obra_HistFunc
                End If
                Return _Obra_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.DataAdmissao_HistFunc"

        ''' <summary>
        ''' Cache for DataAdmissao_HistFunc.
        ''' </summary>
        Private _DataAdmissao_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Lazy read through TearOff, cached until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property DataAdmissao_HistFunc() As JoinCondition
            Get
                If _DataAdmissao_HistFunc_J Is Nothing Then
                    _DataAdmissao_HistFunc_J = TearOff.DataAdmissao_HistFunc
                End If
                Return _DataAdmissao_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.DataDemissao_HistFunc"

        ''' <summary>
        ''' Cache for DataDemissao_HistFunc in the join clause. It is separate from the aggregate
        ''' property of the same name above, which does not cache.
        ''' </summary>
        Private _DataDemissao_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' The check and the assignment are not synchronized, so two threads reading at once could
        ''' each call TearOff. A single-threaded caller always gets one cached object.
        ''' </summary>
        Public ReadOnly Property DataDemissao_HistFunc() As JoinCondition
            Get
                If _DataDemissao_HistFunc_J Is Nothing Then
                    _DataDemissao_HistFunc_J = TearOff.DataDemissao_HistFunc
                End If
                Return _DataDemissao_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.PisPasep_HistFunc"

        ''' <summary>
        ''' Cache for PisPasep_HistFunc.
        ''' </summary>
        Private _PisPasep_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Fetched once from TearOff and reused until a clear.
        ''' </summary>
        Public ReadOnly Property PisPasep_HistFunc() As JoinCondition
            Get
                If _PisPasep_HistFunc_J Is Nothing Then
                    _PisPasep_HistFunc_J = TearOff.PisPasep_HistFunc
                End If
                Return _PisPasep_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.CPF_HistFunc"

        ''' <summary>
        ''' Cache for CPF_HistFunc. The existing note in ClearJoinConditions refers to this field.
        ''' </summary>
        Private _CPF_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Trace: first read finds the field Nothing and stores TearOff.CPF_HistFunc; the second
        ''' read returns that stored object. After ClearJoinConditions the field is Nothing again,
        ''' so the third read calls TearOff anew.
        ''' </summary>
        Public ReadOnly Property CPF_HistFunc() As JoinCondition
            Get
                If _CPF_HistFunc_J Is Nothing Then
                    _CPF_HistFunc_J = TearOff.CPF_HistFunc
                End If
                Return _CPF_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Nome_HistFunc"

        ''' <summary>
        ''' Cache for Nome_HistFunc.
        ''' </summary>
        Private _Nome_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Same lazy pattern as the other cached properties.
        ''' </summary>
        Public ReadOnly Property Nome_HistFunc() As JoinCondition
            Get
                If _Nome_HistFunc_J Is Nothing Then
                    _Nome_HistFunc_J = TearOff.Nome_HistFunc
                End If
                Return _Nome_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Matricula_HistFunc"

        ''' <summary>
        ''' Cache for Matricula_HistFunc.
        ''' </summary>
        Private _Matricula_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Lazily filled from TearOff.Matricula_HistFunc.
        ''' </summary>
        Public ReadOnly Property Matricula_HistFunc() As JoinCondition
            Get
                If _Matricula_HistFunc_J Is Nothing Then
                    _Matricula_HistFunc_J = TearOff.Matricula_HistFunc
                End If
                Return _Matricula_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Cargo_HistFunc"

        ''' <summary>
        ''' Cache for Cargo_HistFunc.
        ''' </summary>
        Private _Cargo_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' One TearOff call per clear cycle; the cached object is returned otherwise.
        ''' </summary>
        Public ReadOnly Property Cargo_HistFunc() As JoinCondition
            Get
                If _Cargo_HistFunc_J Is Nothing Then
                    _Cargo_HistFunc_J = TearOff.Cargo_HistFunc
                End If
                Return _Cargo_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.DataCargo_HistFunc"

        ''' <summary>
        ''' Cache for DataCargo_HistFunc.
        ''' </summary>
        Private _DataCargo_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Lazily filled from TearOff on first read.
        ''' </summary>
        Public ReadOnly Property DataCargo_HistFunc() As JoinCondition
            Get
                If _DataCargo_HistFunc_J Is Nothing Then
                    _DataCargo_HistFunc_J = TearOff.DataCargo_HistFunc
                End If
                Return _DataCargo_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Funcao_HistFunc"

        ''' <summary>
        ''' Cache for Funcao_HistFunc.
        ''' </summary>
        Private _Funcao_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Same pattern: Nothing check, TearOff fetch, cached return.
        ''' </summary>
        Public ReadOnly Property Funcao_HistFunc() As JoinCondition
            Get
                If _Funcao_HistFunc_J Is Nothing Then
                    _Funcao_HistFunc_J = TearOff.Funcao_HistFunc
                End If
                Return _Funcao_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.DataNascimento_HistFunc"

        ''' <summary>
        ''' Cache for DataNascimento_HistFunc.
        ''' </summary>
        Private _DataNascimento_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Filled from TearOff.DataNascimento_HistFunc while the field is Nothing.
        ''' </summary>
        Public ReadOnly Property DataNascimento_HistFunc() As JoinCondition
            Get
                If _DataNascimento_HistFunc_J Is Nothing Then
                    _DataNascimento_HistFunc_J = TearOff.DataNascimento_HistFunc
                End If
                Return _DataNascimento_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Situacao_HistFunc"

        ''' <summary>
        ''' Cache for Situacao_HistFunc.
        ''' </summary>
        Private _Situacao_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Lazy read, cached until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Situacao_HistFunc() As JoinCondition
            Get
                If _Situacao_HistFunc_J Is Nothing Then
                    _Situacao_HistFunc_J = TearOff.Situacao_HistFunc
                End If
                Return _Situacao_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.DataSituacao_HistFunc"

        ''' <summary>
        ''' Cache for DataSituacao_HistFunc.
        ''' </summary>
        Private _DataSituacao_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Returns the object cached from TearOff, fetching it first if needed.
        ''' </summary>
        Public ReadOnly Property DataSituacao_HistFunc() As JoinCondition
            Get
                If _DataSituacao_HistFunc_J Is Nothing Then
                    _DataSituacao_HistFunc_J = TearOff.DataSituacao_HistFunc
                End If
                Return _DataSituacao_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Departamento_HistFunc"

        ''' <summary>
        ''' Cache for Departamento_HistFunc.
        ''' </summary>
        Private _Departamento_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Same lazy pattern through TearOff.
        ''' </summary>
        Public ReadOnly Property Departamento_HistFunc() As JoinCondition
            Get
                If _Departamento_HistFunc_J Is Nothing Then
                    _Departamento_HistFunc_J = TearOff.Departamento_HistFunc
                End If
                Return _Departamento_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.MotivoDemissao_HistFunc"

        ''' <summary>
        ''' Cache for MotivoDemissao_HistFunc.
        ''' </summary>
        Private _MotivoDemissao_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Fetched once from TearOff, then reused.
        ''' </summary>
        Public ReadOnly Property MotivoDemissao_HistFunc() As JoinCondition
            Get
                If _MotivoDemissao_HistFunc_J Is Nothing Then
                    _MotivoDemissao_HistFunc_J = TearOff.MotivoDemissao_HistFunc
                End If
                Return _MotivoDemissao_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.TipoVinculo_HistFunc"

        ''' <summary>
        ''' Cache for TipoVinculo_HistFunc.
        ''' </summary>
        Private _TipoVinculo_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Lazily filled from TearOff.TipoVinculo_HistFunc.
        ''' </summary>
        Public ReadOnly Property TipoVinculo_HistFunc() As JoinCondition
            Get
                If _TipoVinculo_HistFunc_J Is Nothing Then
                    _TipoVinculo_HistFunc_J = TearOff.TipoVinculo_HistFunc
                End If
                Return _TipoVinculo_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.Salario_HistFunc"

        ''' <summary>
        ''' Cache for Salario_HistFunc.
        ''' </summary>
        Private _Salario_HistFunc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Same Nothing check, TearOff fetch and cached return as the preceding properties.
        ''' </summary>
        Public ReadOnly Property Salario_HistFunc() As JoinCondition
            Get
                If _Salario_HistFunc_J Is Nothing Then
                    _Salario_HistFunc_J = TearOff.Salario_HistFunc
                End If
                Return _Salario_HistFunc_J
            End Get
        End Property

#End Region
#Region "HistFuncionario.DataSalario_HistFunc"

        ''' <summary>
        ''' Cached JoinCondition slot; starts as Nothing and is set back to Nothing by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _DataSalario_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.Sexo_HistFunc"

        ''' <summary>
        ''' Cached JoinCondition slot, reset by ClearJoinConditions.
        ''' </summary>
        Private _Sexo_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.NomeMae_HistFunc"

        Private _NomeMae_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.RegistroDoc_HistFunc"

        Private _RegistroDoc_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.OrgaoEmissorDoc_HistFunc"

        Private _OrgaoEmissorDoc_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.NacaoDoc_HistFunc"

        Private _NacaoDoc_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.UFDoc_HistFunc"

        Private _UFDoc_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.DataDoc_HistFunc"

        Private _DataDoc_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.Email_HistFunc"

        ''' <summary>
        ''' Cached JoinCondition slot, reset with the others in ClearJoinConditions.
        ''' </summary>
        Private _Email_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.NumBanco_HistFunc"

        Private _NumBanco_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.Agencia_HistFunc"

        Private _Agencia_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.Conta_HistFunc"

        Private _Conta_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.DigitoConta_HistFunc"

        Private _DigitoConta_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.Endereco_HistFunc"

        Private _Endereco_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.NumEnd_HistFunc"

        Private _NumEnd_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.ComplementoEnd_HistFunc"

        Private _ComplementoEnd_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.SetorEnd_HistFunc"

        Private _SetorEnd_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.CidadeEnd_HistFunc"

        ''' <summary>
        ''' Cached JoinCondition slot; ClearJoinConditions sets it back to Nothing.
        ''' </summary>
        Private _CidadeEnd_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.NacaoEnd_HistFunc"

        Private _NacaoEnd_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.UFEnd_HistFunc"

        Private _UFEnd_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.CepEnd_HistFunc"

        Private _CepEnd_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.FoneResidencial_HistFunc"

        Private _FoneResidencial_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.FoneCelular_HistFunc"

        Private _FoneCelular_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.EstadoCivil_HistFunc"

        Private _EstadoCivil_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.DataAlt_HistFunc"

        Private _DataAlt_HistFunc_J As JoinCondition = Nothing

#End Region
#Region "HistFuncionario.UsrAlt_HistFunc"

        ''' <summary>
        ''' Last cached JoinCondition slot; ClearJoinConditions resets it along with the rest.
        ''' </summary>
        Private _UsrAlt_HistFunc_J As JoinCondition = Nothing

#End Region
        ''' <summary>
        ''' Every member of JoinClause works through this JoinParameter. The constructor does not
        ''' check it, so passing Nothing only fails later, with a NullReferenceException on first
        ''' use.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built on first access and then reused. Because it wraps the same JoinParameter,
        ''' conditions it creates act on the same join as the rest of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As JoinClause.TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The TearOffJoinParameter receives the clause's JoinParameter, not a new one.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return CType(_tearOff, TearOffJoinParameter)
            End Get
        End Property


        ''' <summary>
        ''' Adds a JoinCondition between the joined table and a column in the FromJoinClause type tables.
        ''' </summary>
        ''' <param name="FromJoinClause">If you pass Nothing then the FromColumnName is assumed in the namespace
        ''' of the main table.  If the JoinClause type is passed, then it is assumed to be in the namespace of the
        ''' Joined table.</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQ) As JoinCondition

            ' Either the condition already stored under fromName or a newly built one.
            Dim c As JoinCondition

            Dim fromName As String

            ' Nothing means the column belongs to the main table, so no alias prefix is added.
            If FromJoinClause Is Nothing Then
                ' Every "@" is stripped, not just a leading one. For example, "@Obra_HistFunc"
                ' becomes "Obra_HistFunc".
                fromName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Uses the other clause's JoinedAlias, not this clause's. With an alias of J1 and
                ' "@Obra_HistFunc", the key becomes "[J1].[Obra_HistFunc]".
                fromName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Keys are plain strings, so the bare and bracketed forms of the same column are
            ' separate entries. When the key already exists, the stored condition is returned
            ' unchanged and the Operand argument is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(fromName) Then
                c = Me._joinparameter.JoinConditions(fromName)
            Else
                ' The column parameter is passed in, together with the chosen Operand (EQ by
                ' default) and fixed empty, False and Nothing arguments.
                c = New JoinCondition(fromName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The new condition is added through the JoinParameter's own AddJoinCondition
                ' rather than written into JoinConditions directly.
                Me._joinparameter.AddJoinCondition(c)
            End If

            ' Callers receive the same instance on repeated calls with the same column and clause,
            ' as long as the key is found in JoinConditions.
            Return c

        End Function

        ''' <summary>
        ''' Set only by the constructor; shared by AddResultColumn, ClearResultColumn,
        ''' ClearJoinConditions, AddJoinCondition and TearOff.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Nothing until TearOff is first read; after that it is reused for the clause's lifetime,
        ''' including across ClearJoinConditions.
        ''' </summary>
        Private _tearOff As JoinClause.TearOffJoinParameter


    End Class

End Class
