' Builds equality filters on the columns of one table and registers them with the query of the
' entity that owns a WhereClause. The nested tear-off type creates a new WhereParameter on every
' property read. It hands that parameter to the entity's Query through AddWhereParemeter, together
' with the entity's QuerySource. WhereClause's own properties sit in front of the tear-off and
' keep the first parameter for each column in a private field, so later reads reuse it.
' WhereClauseReset clears those fields and flushes the query's where parameters, so the next read
' of any column registers one new filter. The entity's Query is the shared state: tear-off reads
' add to it and the reset empties it.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistFuncionario
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(false)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each property of this tear-off builds a new WhereParameter and registers it with the
            ''' entity's query every time it is read. Reading the same property twice puts two
            ''' filters for that column on the query. Callers use the caching properties of
            ''' WhereClause instead, which read a tear-off property at most once per column until
            ''' WhereClauseReset.
            ''' </summary>
            Private _clause As _HistFuncionario.WhereClause

            ''' <summary>
            ''' The tear-off holds no filters of its own; every registration goes to the query of
            ''' the clause's entity. That entity is looked up through the clause on each read, not
            ''' captured here, so it only has to be set by the time a property is read.
            ''' </summary>
            Public Sub New(ByVal clause As _HistFuncionario.WhereClause)
                ' The clause reference is the only state the tear-off keeps. A clause of Nothing
                ' is accepted here and fails only later, with a NullReferenceException on the
                ' first property read, because every getter dereferences _clause._entity.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The string literal and the Parameters member both identify this one column, and the
            ''' getter does not check that they agree. Renaming a column therefore means changing
            ''' both in the same property.
            ''' </summary>
            Public ReadOnly Property NumCapRH_HistFunc() As WhereParameter
                Get
                    ' Every column starts with the Equal operand; nothing on this path lets the
                    ' caller choose another operand before the parameter is registered.
                    Dim where As WhereParameter = New WhereParameter("NumCapRH_HistFunc", Parameters.NumCapRH_HistFunc, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, before the caller sees the
                    ' parameter. Any evaluation of the property changes the query, including a
                    ' debugger evaluating it in a watch window.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The parameter is registered before the getter returns. If AddWhereParemeter
                    ' throws, the exception reaches the caller and nothing is returned, so a
                    ' caller never holds a tear-off parameter that the query did not accept.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read is counted separately. Three reads of Num_HistFunc through this tear-off
            ''' create three separate WhereParameter objects with New and make three
            ''' AddWhereParemeter calls, so three Equal filters on Num_HistFunc end up in the query.
            ''' </summary>
            Public ReadOnly Property Num_HistFunc() As WhereParameter
                Get
                    ' Same pattern as NumCapRH_HistFunc: a new Equal filter is created and
                    ' registered on every read.
                    Dim where As WhereParameter = New WhereParameter("Num_HistFunc", Parameters.Num_HistFunc, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both read from the entity at the moment of the
                    ' call. The filter goes to whatever source the entity reports when the
                    ' property is read, not when the tear-off was constructed.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Data_HistFunc keeps the same create, register, return order as the properties above.
            ''' Only the column name and its Parameters entry differ.
            ''' </summary>
            Public ReadOnly Property Data_HistFunc() As WhereParameter
                Get
                    ' The constructor receives only the column name, the Parameters entry and the
                    ' operand; no comparison value is supplied at this point.
                    Dim where As WhereParameter = New WhereParameter("Data_HistFunc", Parameters.Data_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_HistFunc() As WhereParameter
                Get
                    ' A new instance is created on each read, so two reads of Empresa_HistFunc
                    ' return two different objects even though both filter the same column.
                    Dim where As WhereParameter = New WhereParameter("Empresa_HistFunc", Parameters.Empresa_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_HistFunc() As WhereParameter
                Get
                    ' Obra_HistFunc registers its filter with the same entity and source as every
                    ' other column here, because each property reads them through the same _clause
                    ' reference.
                    Dim where As WhereParameter = New WhereParameter("Obra_HistFunc", Parameters.Obra_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataAdmissao_HistFunc is fixed to the Equal operand, just like the text-named
            ''' columns. Nothing in this getter varies the operand by column.
            ''' </summary>
            Public ReadOnly Property DataAdmissao_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAdmissao_HistFunc", Parameters.DataAdmissao_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDemissao_HistFunc() As WhereParameter
                Get
                    ' DataDemissao_HistFunc registers on read. Merely touching the property, even
                    ' without using the result, adds an Equal filter on DataDemissao_HistFunc to
                    ' the query.
                    Dim where As WhereParameter = New WhereParameter("DataDemissao_HistFunc", Parameters.DataDemissao_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PisPasep_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PisPasep_HistFunc", Parameters.PisPasep_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CPF_HistFunc() As WhereParameter
                Get
                    ' CPF_HistFunc follows the same pattern: one New WhereParameter and one
                    ' registration per read, with no check for a filter already present on this
                    ' column.
                    Dim where As WhereParameter = New WhereParameter("CPF_HistFunc", Parameters.CPF_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Nome_HistFunc", Parameters.Nome_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Matricula_HistFunc() As WhereParameter
                Get
                    ' Matricula_HistFunc appends to the query rather than replacing. A second read
                    ' adds a second filter instead of overwriting the first one.
                    Dim where As WhereParameter = New WhereParameter("Matricula_HistFunc", Parameters.Matricula_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cargo_HistFunc() As WhereParameter
                Get
                    ' Cargo_HistFunc and DataCargo_HistFunc below are independent. Reading both
                    ' registers two filters, one per column, and neither read affects the other's
                    ' parameter.
                    Dim where As WhereParameter = New WhereParameter("Cargo_HistFunc", Parameters.Cargo_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCargo_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCargo_HistFunc", Parameters.DataCargo_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Funcao_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Funcao_HistFunc", Parameters.Funcao_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataNascimento_HistFunc() As WhereParameter
                Get
                    ' This is the tear-off side of the cached DataNascimento_HistFunc property
                    ' further down. That cached property reads this getter once, and every read
                    ' after that is served from its field.
                    Dim where As WhereParameter = New WhereParameter("DataNascimento_HistFunc", Parameters.DataNascimento_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Situacao_HistFunc() As WhereParameter
                Get
                    ' Situacao_HistFunc: reading it directly here skips the cache. A read here
                    ' followed by a read of the cached WhereClause property puts two
                    ' Situacao_HistFunc filters on the query.
                    Dim where As WhereParameter = New WhereParameter("Situacao_HistFunc", Parameters.Situacao_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSituacao_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataSituacao_HistFunc", Parameters.DataSituacao_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Departamento_HistFunc() As WhereParameter
                Get
                    ' Departamento_HistFunc registers through the clause's entity. If that entity
                    ' is still Nothing when this is read, the line raises a NullReferenceException
                    ' before any parameter is registered.
                    Dim where As WhereParameter = New WhereParameter("Departamento_HistFunc", Parameters.Departamento_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoDemissao_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MotivoDemissao_HistFunc", Parameters.MotivoDemissao_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoVinculo_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoVinculo_HistFunc", Parameters.TipoVinculo_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Salario_HistFunc() As WhereParameter
                Get
                    ' Salario_HistFunc gets the Equal operand here too; the tear-off has no path
                    ' that builds a range or inequality filter for this column.
                    Dim where As WhereParameter = New WhereParameter("Salario_HistFunc", Parameters.Salario_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSalario_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataSalario_HistFunc", Parameters.DataSalario_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sexo_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Sexo_HistFunc", Parameters.Sexo_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeMae_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NomeMae_HistFunc", Parameters.NomeMae_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegistroDoc_HistFunc() As WhereParameter
                Get
                    ' RegistroDoc_HistFunc is created and registered as one step. There is no
                    ' tear-off read that builds the parameter without also adding it to the query.
                    Dim where As WhereParameter = New WhereParameter("RegistroDoc_HistFunc", Parameters.RegistroDoc_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrgaoEmissorDoc_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("OrgaoEmissorDoc_HistFunc", Parameters.OrgaoEmissorDoc_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NacaoDoc_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NacaoDoc_HistFunc", Parameters.NacaoDoc_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFDoc_HistFunc() As WhereParameter
                Get
                    ' UFDoc_HistFunc and UFEnd_HistFunc are separate columns with separate names
                    ' and Parameters entries. A filter on one does not constrain the other.
                    Dim where As WhereParameter = New WhereParameter("UFDoc_HistFunc", Parameters.UFDoc_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDoc_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataDoc_HistFunc", Parameters.DataDoc_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_HistFunc() As WhereParameter
                Get
                    ' Email_HistFunc: the column name passed here must match the name used by the
                    ' Parameters entry, since both go into the same WhereParameter.
                    Dim where As WhereParameter = New WhereParameter("Email_HistFunc", Parameters.Email_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBanco_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumBanco_HistFunc", Parameters.NumBanco_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Agencia_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Agencia_HistFunc", Parameters.Agencia_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_HistFunc() As WhereParameter
                Get
                    ' Conta_HistFunc and DigitoConta_HistFunc are registered separately. Filtering
                    ' on both needs two reads, one per property, which adds two filters.
                    Dim where As WhereParameter = New WhereParameter("Conta_HistFunc", Parameters.Conta_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DigitoConta_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DigitoConta_HistFunc", Parameters.DigitoConta_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Endereco_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Endereco_HistFunc", Parameters.Endereco_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnd_HistFunc() As WhereParameter
                Get
                    ' NumEnd_HistFunc is built with the same three constructor arguments as every
                    ' other column: its name, its Parameters member and Equal.
                    Dim where As WhereParameter = New WhereParameter("NumEnd_HistFunc", Parameters.NumEnd_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ComplementoEnd_HistFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ComplementoEnd_HistFunc", Parameters.ComplementoEnd_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SetorEnd_HistFunc() As WhereParameter
                Get
                    ' SetorEnd_HistFunc is the last tear-off property in this block. Like the
                    ' rest, it returns the registered parameter only after AddWhereParemeter has
                    ' returned.
                    Dim where As WhereParameter = New WhereParameter("SetorEnd_HistFunc", Parameters.SetorEnd_HistFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
#End Region

        ''' <summary>
        ''' Caching wrapper over the tear-off. The first read after construction or after
        ''' WhereClauseReset takes a tear-off parameter, which registers it with the query. Later
        ''' reads return that same instance without registering again, so this clause adds at most
        ''' one filter per column.
        ''' </summary>
        Public ReadOnly Property DataNascimento_HistFunc() As WhereParameter
            Get
                ' Nothing means this column has not been read since construction or since the last
                ' WhereClauseReset.
                If _DataNascimento_HistFunc_W Is Nothing Then
                    ' Reading the tear-off is the step that adds the filter to the query. Storing
                    ' the result here in the same statement keeps the cached field and the query's
                    ' registration paired.
                    _DataNascimento_HistFunc_W = TearOff.DataNascimento_HistFunc
                End If
                ' Every caller gets the same instance, so two pieces of code that both set this
                ' column's filter share one parameter rather than adding two conditions.
                Return _DataNascimento_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern as DataNascimento_HistFunc: one registration per column until
        ''' reset.
        ''' </summary>
        Public ReadOnly Property Situacao_HistFunc() As WhereParameter
            Get
                ' This Nothing test is the only guard against a second Situacao_HistFunc filter
                ' from this clause. Once set, the field stays set until WhereClauseReset.
                If _Situacao_HistFunc_W Is Nothing Then
                    ' Trace: the first read finds Nothing, so the tear-off registers one filter
                    ' and the field holds it. The second read skips this line and the query still
                    ' has one filter. After WhereClauseReset the field is Nothing again and the
                    ' query is flushed, so a third read registers exactly one new filter.
                    _Situacao_HistFunc_W = TearOff.Situacao_HistFunc
                End If
                ' Returning the field, not the tear-off result, is what lets later reads see the
                ' instance registered on the first read.
                Return _Situacao_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property DataSituacao_HistFunc() As WhereParameter
            Get
                ' DataSituacao_HistFunc has its own field, so reading it does not mark any other
                ' column as read. Each column is cached independently.
                If _DataSituacao_HistFunc_W Is Nothing Then
                    _DataSituacao_HistFunc_W = TearOff.DataSituacao_HistFunc
                End If
                Return _DataSituacao_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property Departamento_HistFunc() As WhereParameter
            Get
                ' If the tear-off read throws, for example because the entity is Nothing, the
                ' assignment never happens. The field stays Nothing and the next read tries the
                ' registration again.
                If _Departamento_HistFunc_W Is Nothing Then
                    _Departamento_HistFunc_W = TearOff.Departamento_HistFunc
                End If
                Return _Departamento_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property MotivoDemissao_HistFunc() As WhereParameter
            Get
                ' The cache depends only on this field, not on the query's contents. A filter
                ' removed from the query by other means is not re-registered here while the field
                ' still holds a parameter.
                If _MotivoDemissao_HistFunc_W Is Nothing Then
                    _MotivoDemissao_HistFunc_W = TearOff.MotivoDemissao_HistFunc
                End If
                Return _MotivoDemissao_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property TipoVinculo_HistFunc() As WhereParameter
            Get
                ' TipoVinculo_HistFunc: once a parameter is cached, this property never calls the
                ' tear-off again, which is the only way this clause avoids duplicate
                ' TipoVinculo_HistFunc filters.
                If _TipoVinculo_HistFunc_W Is Nothing Then
                    _TipoVinculo_HistFunc_W = TearOff.TipoVinculo_HistFunc
                End If
                Return _TipoVinculo_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property Salario_HistFunc() As WhereParameter
            Get
                ' Example: reading Salario_HistFunc, Sexo_HistFunc and Salario_HistFunc again
                ' makes two tear-off reads and leaves two filters in the query: one for
                ' Salario_HistFunc and one for Sexo_HistFunc.
                If _Salario_HistFunc_W Is Nothing Then
                    _Salario_HistFunc_W = TearOff.Salario_HistFunc
                End If
                Return _Salario_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property DataSalario_HistFunc() As WhereParameter
            Get
                ' DataSalario_HistFunc and Salario_HistFunc use separate fields, so caching one
                ' has no effect on whether the other registers on its first read.
                If _DataSalario_HistFunc_W Is Nothing Then
                    _DataSalario_HistFunc_W = TearOff.DataSalario_HistFunc
                End If
                Return _DataSalario_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property Sexo_HistFunc() As WhereParameter
            Get
                If _Sexo_HistFunc_W Is Nothing Then
                    _Sexo_HistFunc_W = TearOff.Sexo_HistFunc
                End If
                Return _Sexo_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property NomeMae_HistFunc() As WhereParameter
            Get
                ' NomeMae_HistFunc: a field that is not Nothing means a parameter for this column
                ' is already registered, unless it was flushed from the query by something other
                ' than WhereClauseReset.
                If _NomeMae_HistFunc_W Is Nothing Then
                    _NomeMae_HistFunc_W = TearOff.NomeMae_HistFunc
                End If
                Return _NomeMae_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property RegistroDoc_HistFunc() As WhereParameter
            Get
                If _RegistroDoc_HistFunc_W Is Nothing Then
                    _RegistroDoc_HistFunc_W = TearOff.RegistroDoc_HistFunc
                End If
                Return _RegistroDoc_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property OrgaoEmissorDoc_HistFunc() As WhereParameter
            Get
                ' OrgaoEmissorDoc_HistFunc follows the test, fill, return order. Reversing it to
                ' return before filling would register again on every read.
                If _OrgaoEmissorDoc_HistFunc_W Is Nothing Then
                    _OrgaoEmissorDoc_HistFunc_W = TearOff.OrgaoEmissorDoc_HistFunc
                End If
                Return _OrgaoEmissorDoc_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property NacaoDoc_HistFunc() As WhereParameter
            Get
                If _NacaoDoc_HistFunc_W Is Nothing Then
                    _NacaoDoc_HistFunc_W = TearOff.NacaoDoc_HistFunc
                End If
                Return _NacaoDoc_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property UFDoc_HistFunc() As WhereParameter
            Get
                ' UFDoc_HistFunc registers only on the first read between resets, no matter how
                ' many callers read it.
                If _UFDoc_HistFunc_W Is Nothing Then
                    _UFDoc_HistFunc_W = TearOff.UFDoc_HistFunc
                End If
                Return _UFDoc_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property DataDoc_HistFunc() As WhereParameter
            Get
                If _DataDoc_HistFunc_W Is Nothing Then
                    _DataDoc_HistFunc_W = TearOff.DataDoc_HistFunc
                End If
                Return _DataDoc_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property Email_HistFunc() As WhereParameter
            Get
                ' Email_HistFunc: the tear-off read inside this If is the only place this clause
                ' adds an Email_HistFunc filter.
                If _Email_HistFunc_W Is Nothing Then
                    _Email_HistFunc_W = TearOff.Email_HistFunc
                End If
                Return _Email_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property NumBanco_HistFunc() As WhereParameter
            Get
                If _NumBanco_HistFunc_W Is Nothing Then
                    _NumBanco_HistFunc_W = TearOff.NumBanco_HistFunc
                End If
                Return _NumBanco_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property Agencia_HistFunc() As WhereParameter
            Get
                ' Agencia_HistFunc is cached like the others; reading it zero times leaves the
                ' query without an Agencia_HistFunc filter at all.
                If _Agencia_HistFunc_W Is Nothing Then
                    _Agencia_HistFunc_W = TearOff.Agencia_HistFunc
                End If
                Return _Agencia_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property Conta_HistFunc() As WhereParameter
            Get
                If _Conta_HistFunc_W Is Nothing Then
                    _Conta_HistFunc_W = TearOff.Conta_HistFunc
                End If
                Return _Conta_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property DigitoConta_HistFunc() As WhereParameter
            Get
                ' DigitoConta_HistFunc has a one-to-one pairing between its field and a registered
                ' filter, which WhereClauseReset relies on when it clears both sides.
                If _DigitoConta_HistFunc_W Is Nothing Then
                    _DigitoConta_HistFunc_W = TearOff.DigitoConta_HistFunc
                End If
                Return _DigitoConta_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property Endereco_HistFunc() As WhereParameter
            Get
                If _Endereco_HistFunc_W Is Nothing Then
                    _Endereco_HistFunc_W = TearOff.Endereco_HistFunc
                End If
                Return _Endereco_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property NumEnd_HistFunc() As WhereParameter
            Get
                ' NumEnd_HistFunc: repeated reads after the first are plain field reads and leave
                ' the query's filter count unchanged.
                If _NumEnd_HistFunc_W Is Nothing Then
                    _NumEnd_HistFunc_W = TearOff.NumEnd_HistFunc
                End If
                Return _NumEnd_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property ComplementoEnd_HistFunc() As WhereParameter
            Get
                If _ComplementoEnd_HistFunc_W Is Nothing Then
                    _ComplementoEnd_HistFunc_W = TearOff.ComplementoEnd_HistFunc
                End If
                Return _ComplementoEnd_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property SetorEnd_HistFunc() As WhereParameter
            Get
                ' SetorEnd_HistFunc is the last column whose tear-off getter appears above; the
                ' cached properties after it follow the same pattern.
                If _SetorEnd_HistFunc_W Is Nothing Then
                    _SetorEnd_HistFunc_W = TearOff.SetorEnd_HistFunc
                End If
                Return _SetorEnd_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern; the field is cleared in WhereClauseReset like the others.
        ''' </summary>
        Public ReadOnly Property CidadeEnd_HistFunc() As WhereParameter
            Get
                If _CidadeEnd_HistFunc_W Is Nothing Then
                    _CidadeEnd_HistFunc_W = TearOff.CidadeEnd_HistFunc
                End If
                Return _CidadeEnd_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property NacaoEnd_HistFunc() As WhereParameter
            Get
                ' NacaoEnd_HistFunc registers through the tear-off on the first read, just as
                ' NacaoDoc_HistFunc does, but each keeps its own field.
                If _NacaoEnd_HistFunc_W Is Nothing Then
                    _NacaoEnd_HistFunc_W = TearOff.NacaoEnd_HistFunc
                End If
                Return _NacaoEnd_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property UFEnd_HistFunc() As WhereParameter
            Get
                If _UFEnd_HistFunc_W Is Nothing Then
                    _UFEnd_HistFunc_W = TearOff.UFEnd_HistFunc
                End If
                Return _UFEnd_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property CepEnd_HistFunc() As WhereParameter
            Get
                ' CepEnd_HistFunc: a read before any reset and a read after one each register
                ' exactly one filter, because the reset empties both the field and the query.
                If _CepEnd_HistFunc_W Is Nothing Then
                    _CepEnd_HistFunc_W = TearOff.CepEnd_HistFunc
                End If
                Return _CepEnd_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property FoneResidencial_HistFunc() As WhereParameter
            Get
                If _FoneResidencial_HistFunc_W Is Nothing Then
                    _FoneResidencial_HistFunc_W = TearOff.FoneResidencial_HistFunc
                End If
                Return _FoneResidencial_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property FoneCelular_HistFunc() As WhereParameter
            Get
                ' FoneCelular_HistFunc and FoneResidencial_HistFunc are cached separately; reading
                ' both leaves two filters in the query.
                If _FoneCelular_HistFunc_W Is Nothing Then
                    _FoneCelular_HistFunc_W = TearOff.FoneCelular_HistFunc
                End If
                Return _FoneCelular_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property EstadoCivil_HistFunc() As WhereParameter
            Get
                If _EstadoCivil_HistFunc_W Is Nothing Then
                    _EstadoCivil_HistFunc_W = TearOff.EstadoCivil_HistFunc
                End If
                Return _EstadoCivil_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HistFunc() As WhereParameter
            Get
                ' DataAlt_HistFunc follows the same check and caches the first tear-off result for
                ' later reads.
                If _DataAlt_HistFunc_W Is Nothing Then
                    _DataAlt_HistFunc_W = TearOff.DataAlt_HistFunc
                End If
                Return _DataAlt_HistFunc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HistFunc() As WhereParameter
            Get
                If _UsrAlt_HistFunc_W Is Nothing Then
                    ' UsrAlt_HistFunc is the last cached property and the last field cleared in
                    ' WhereClauseReset below.
                    _UsrAlt_HistFunc_W = TearOff.UsrAlt_HistFunc
                End If
                ' From the first read until WhereClauseReset, every caller reading UsrAlt_HistFunc
                ' gets this same cached object.
                Return _UsrAlt_HistFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached column filter and the query's where parameters in one call. Both
        ''' halves are needed. Flushing alone would leave cached parameters that are no longer in
        ''' the query, so the next read of a column would return one of them and register nothing
        ''' new. Clearing alone would leave the old filters in the query, and the next read would
        ''' register a second filter beside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every column of the table is listed here, 47 fields in all. A column added to the
            ' class needs its field cleared here too. Otherwise its cached parameter outlives a
            ' reset while the query no longer holds it.
            _NumCapRH_HistFunc_W = Nothing
            ' The order of these assignments does not matter. Each one only drops this clause's
            ' reference to a parameter; the filters themselves leave the query through the flush
            ' at the end.
            _Num_HistFunc_W = Nothing
            _Data_HistFunc_W = Nothing
            _Empresa_HistFunc_W = Nothing
            _Obra_HistFunc_W = Nothing
            _DataAdmissao_HistFunc_W = Nothing
            _DataDemissao_HistFunc_W = Nothing
            _PisPasep_HistFunc_W = Nothing
            _CPF_HistFunc_W = Nothing
            _Nome_HistFunc_W = Nothing
            _Matricula_HistFunc_W = Nothing
            _Cargo_HistFunc_W = Nothing
            _DataCargo_HistFunc_W = Nothing
            _Funcao_HistFunc_W = Nothing
            ' Example: if Situacao_HistFunc and Salario_HistFunc were read before the reset, the
            ' query held two filters. After the reset it holds none, and reading Salario_HistFunc
            ' again brings it back to one.
            _DataNascimento_HistFunc_W = Nothing
            _Situacao_HistFunc_W = Nothing
            _DataSituacao_HistFunc_W = Nothing
            _Departamento_HistFunc_W = Nothing
            _MotivoDemissao_HistFunc_W = Nothing
            _TipoVinculo_HistFunc_W = Nothing
            _Salario_HistFunc_W = Nothing
            _DataSalario_HistFunc_W = Nothing
            _Sexo_HistFunc_W = Nothing
            _NomeMae_HistFunc_W = Nothing
            _RegistroDoc_HistFunc_W = Nothing
            _OrgaoEmissorDoc_HistFunc_W = Nothing
            _NacaoDoc_HistFunc_W = Nothing
            _UFDoc_HistFunc_W = Nothing
            _DataDoc_HistFunc_W = Nothing
            _Email_HistFunc_W = Nothing
            _NumBanco_HistFunc_W = Nothing
            _Agencia_HistFunc_W = Nothing
            _Conta_HistFunc_W = Nothing
            _DigitoConta_HistFunc_W = Nothing
            _Endereco_HistFunc_W = Nothing
            _NumEnd_HistFunc_W = Nothing
            _ComplementoEnd_HistFunc_W = Nothing
            _SetorEnd_HistFunc_W = Nothing
            _CidadeEnd_HistFunc_W = Nothing
            _NacaoEnd_HistFunc_W = Nothing
            _UFEnd_HistFunc_W = Nothing
            _CepEnd_HistFunc_W = Nothing
            _FoneResidencial_HistFunc_W = Nothing
            _FoneCelular_HistFunc_W = Nothing
            _EstadoCivil_HistFunc_W = Nothing
            _DataAlt_HistFunc_W = Nothing
            ' The fields are cleared before the flush. If FlushWhereParameters throws, the fields
            ' are already Nothing while the old filters may still be in the query.
            _UsrAlt_HistFunc_W = Nothing
            ' This drops the registered filters from the query. Without it, the cleared fields
            ' would only stop this clause from reusing old parameters, and the old conditions
            ' would still apply.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class


#End Region

End Class
