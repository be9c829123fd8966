' Maps the DadosProcParamIntegracao table onto an ADODB-backed entity. Typed properties read and
' write the current row's fields, and the s_ properties do the same through strings, treating an
' empty string as null. Parameters, ColumnNames and GetPrimaryKeyFields describe the eight columns
' and the three-column key. The Where and Aggregate builders are created once per entity and add
' parameters to its Query when their column properties are read; these accumulate until the
' matching Reset. The command builders take their parameters from CreateParameters or the key
' parameters, and LoadAll and LoadByPrimaryKey fill the rows through LoadFromSql.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.SqlClientEntity
Imports Talledex.UAU.Modelo
Imports Talledex.UAU.Repositorio.DadosProcParamIntegracao


''' <summary>
''' Encapsulates the 'DadosProcParamIntegracao' table
''' </summary>
Public MustInherit Class _DadosProcParamIntegracao
    Inherits SqlClientEntity

    ''' <summary>
    ''' The table name set here is used in the INSERT, DELETE and SELECT text and as the source
    ''' under which where parameters are registered.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "DadosProcParamIntegracao"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Wraps the entity so its column properties can add where parameters to the entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and kept; it reaches the entity through this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Every property read creates a fresh WhereParameter with the Equal operand and adds it to
        ''' the Query under QuerySource. Reading TearOff.Obra_ProcPar twice therefore adds two
        ''' conditions on that column, while the cached WhereClause properties read each one at most
        ''' once until reset.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ProcPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ProcPar, Parameters.Empresa_ProcPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ProcPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_ProcPar, Parameters.NumProc_ProcPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ProcPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ProcPar, Parameters.Obra_ProcPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_ProcPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecQtde_ProcPar, Parameters.CasaDecQtde_ProcPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_ProcPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CasaDecPreco_ProcPar, Parameters.CasaDecPreco_ProcPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepartamento_ProcPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDepartamento_ProcPar, Parameters.CodDepartamento_ProcPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comentario_ProcPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Comentario_ProcPar, Parameters.Comentario_ProcPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesNovoBeneficiario_ProcPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesNovoBeneficiario_ProcPar, Parameters.CodPesNovoBeneficiario_ProcPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause whose entity receives the parameters.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Caches the first parameter; later reads return the same object without adding another to
        ''' the Query, so repeated reads refer to one condition.
        ''' </summary>
        Public ReadOnly Property Empresa_ProcPar() As WhereParameter
            Get
                If _Empresa_ProcPar_W Is Nothing Then
                    _Empresa_ProcPar_W = TearOff.Empresa_ProcPar
                End If
                Return _Empresa_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property NumProc_ProcPar() As WhereParameter
            Get
                If _NumProc_ProcPar_W Is Nothing Then
                    _NumProc_ProcPar_W = TearOff.NumProc_ProcPar
                End If
                Return _NumProc_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property Obra_ProcPar() As WhereParameter
            Get
                If _Obra_ProcPar_W Is Nothing Then
                    _Obra_ProcPar_W = TearOff.Obra_ProcPar
                End If
                Return _Obra_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_ProcPar() As WhereParameter
            Get
                If _CasaDecQtde_ProcPar_W Is Nothing Then
                    _CasaDecQtde_ProcPar_W = TearOff.CasaDecQtde_ProcPar
                End If
                Return _CasaDecQtde_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_ProcPar() As WhereParameter
            Get
                If _CasaDecPreco_ProcPar_W Is Nothing Then
                    _CasaDecPreco_ProcPar_W = TearOff.CasaDecPreco_ProcPar
                End If
                Return _CasaDecPreco_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property CodDepartamento_ProcPar() As WhereParameter
            Get
                If _CodDepartamento_ProcPar_W Is Nothing Then
                    _CodDepartamento_ProcPar_W = TearOff.CodDepartamento_ProcPar
                End If
                Return _CodDepartamento_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property Comentario_ProcPar() As WhereParameter
            Get
                If _Comentario_ProcPar_W Is Nothing Then
                    _Comentario_ProcPar_W = TearOff.Comentario_ProcPar
                End If
                Return _Comentario_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property CodPesNovoBeneficiario_ProcPar() As WhereParameter
            Get
                If _CodPesNovoBeneficiario_ProcPar_W Is Nothing Then
                    _CodPesNovoBeneficiario_ProcPar_W = TearOff.CodPesNovoBeneficiario_ProcPar
                End If
                Return _CodPesNovoBeneficiario_ProcPar_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the eight properties above; Nothing means the next read registers a new
        ''' parameter.
        ''' </summary>
        Private _Empresa_ProcPar_W As WhereParameter = Nothing
        Private _NumProc_ProcPar_W As WhereParameter = Nothing
        Private _Obra_ProcPar_W As WhereParameter = Nothing
        Private _CasaDecQtde_ProcPar_W As WhereParameter = Nothing
        Private _CasaDecPreco_ProcPar_W As WhereParameter = Nothing
        Private _CodDepartamento_ProcPar_W As WhereParameter = Nothing
        Private _Comentario_ProcPar_W As WhereParameter = Nothing
        Private _CodPesNovoBeneficiario_ProcPar_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the fields would leave the old parameters in the
        ''' Query. Flushing only the Query would leave the properties returning parameters that were
        ''' removed and would not be added again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_ProcPar_W = Nothing
            _NumProc_ProcPar_W = Nothing
            _Obra_ProcPar_W = Nothing
            _CasaDecQtde_ProcPar_W = Nothing
            _CasaDecPreco_ProcPar_W = Nothing
            _CodDepartamento_ProcPar_W = Nothing
            _Comentario_ProcPar_W = Nothing
            _CodPesNovoBeneficiario_ProcPar_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, so its cached parameters persist until WhereClauseReset is
    ''' called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, for aggregate parameters; these are added with
    ''' AddAggregateParameter, which takes no QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates and adds a new AggregateParameter for its column, so direct TearOff
        ''' reads add one entry per read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ProcPar() As AggregateParameter
                Get
                    ' Aggregate parameters are built from the column name and its parameter only,
                    ' with no operand.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ProcPar, Parameters.Empresa_ProcPar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ProcPar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_ProcPar, Parameters.NumProc_ProcPar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ProcPar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ProcPar, Parameters.Obra_ProcPar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_ProcPar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecQtde_ProcPar, Parameters.CasaDecQtde_ProcPar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_ProcPar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CasaDecPreco_ProcPar, Parameters.CasaDecPreco_ProcPar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepartamento_ProcPar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDepartamento_ProcPar, Parameters.CodDepartamento_ProcPar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comentario_ProcPar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comentario_ProcPar, Parameters.Comentario_ProcPar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesNovoBeneficiario_ProcPar() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesNovoBeneficiario_ProcPar, Parameters.CodPesNovoBeneficiario_ProcPar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached like the where properties: the first read adds the parameter, and later reads
        ''' reuse it.
        ''' </summary>
        Public ReadOnly Property Empresa_ProcPar() As AggregateParameter
            Get
                If _Empresa_ProcPar_W Is Nothing Then
                    _Empresa_ProcPar_W = TearOff.Empresa_ProcPar
                End If
                Return _Empresa_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property NumProc_ProcPar() As AggregateParameter
            Get
                If _NumProc_ProcPar_W Is Nothing Then
                    _NumProc_ProcPar_W = TearOff.NumProc_ProcPar
                End If
                Return _NumProc_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property Obra_ProcPar() As AggregateParameter
            Get
                If _Obra_ProcPar_W Is Nothing Then
                    _Obra_ProcPar_W = TearOff.Obra_ProcPar
                End If
                Return _Obra_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_ProcPar() As AggregateParameter
            Get
                If _CasaDecQtde_ProcPar_W Is Nothing Then
                    _CasaDecQtde_ProcPar_W = TearOff.CasaDecQtde_ProcPar
                End If
                Return _CasaDecQtde_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_ProcPar() As AggregateParameter
            Get
                If _CasaDecPreco_ProcPar_W Is Nothing Then
                    _CasaDecPreco_ProcPar_W = TearOff.CasaDecPreco_ProcPar
                End If
                Return _CasaDecPreco_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property CodDepartamento_ProcPar() As AggregateParameter
            Get
                If _CodDepartamento_ProcPar_W Is Nothing Then
                    _CodDepartamento_ProcPar_W = TearOff.CodDepartamento_ProcPar
                End If
                Return _CodDepartamento_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property Comentario_ProcPar() As AggregateParameter
            Get
                If _Comentario_ProcPar_W Is Nothing Then
                    _Comentario_ProcPar_W = TearOff.Comentario_ProcPar
                End If
                Return _Comentario_ProcPar_W
            End Get
        End Property

        Public ReadOnly Property CodPesNovoBeneficiario_ProcPar() As AggregateParameter
            Get
                If _CodPesNovoBeneficiario_ProcPar_W Is Nothing Then
                    _CodPesNovoBeneficiario_ProcPar_W = TearOff.CodPesNovoBeneficiario_ProcPar
                End If
                Return _CodPesNovoBeneficiario_ProcPar_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots cleared by AggregateClauseReset.
        ''' </summary>
        Private _Empresa_ProcPar_W As AggregateParameter = Nothing
        Private _NumProc_ProcPar_W As AggregateParameter = Nothing
        Private _Obra_ProcPar_W As AggregateParameter = Nothing
        Private _CasaDecQtde_ProcPar_W As AggregateParameter = Nothing
        Private _CasaDecPreco_ProcPar_W As AggregateParameter = Nothing
        Private _CodDepartamento_ProcPar_W As AggregateParameter = Nothing
        Private _Comentario_ProcPar_W As AggregateParameter = Nothing
        Private _CodPesNovoBeneficiario_ProcPar_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the Query's aggregate parameters together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_ProcPar_W = Nothing
            _NumProc_ProcPar_W = Nothing
            _Obra_ProcPar_W = Nothing
            _CasaDecQtde_ProcPar_W = Nothing
            _CasaDecPreco_ProcPar_W = Nothing
            _CodDepartamento_ProcPar_W = Nothing
            _Comentario_ProcPar_W = Nothing
            _CodPesNovoBeneficiario_ProcPar_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created lazily, one per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region


#Region "Insert Command"
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim sbParams As StringBuilder = New StringBuilder()
        Dim sbValues As StringBuilder = New StringBuilder()
        ' adCmdText makes CommandText a SQL statement rather than a procedure or table name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Walks the parameters in the order CreateParameters appended them.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            sbParams.Append("[")
            sbParams.Append(param.Name.Replace("@", ""))
            sbParams.Append("],")
            sbValues.Append("?,")
        Next param

        ' With QuerySource from the constructor, the text starts INSERT INTO
        ' [DadosProcParamIntegracao]; the trailing spaces come from the format string.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbParams.ToString(0, sbParams.Length - 1), sbValues.ToString(0, sbValues.Length - 1))
        Return cmd

    End Function
#End Region

#Region "Update Command"
    ''' <summary>
    ''' Uses the same eight parameters, in the same order as the insert, and GetSQLUpdate builds the
    ''' text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
#End Region

#Region "Delete Command"
    ''' <summary>
    ''' Only the three key parameters are appended, in the order Empresa_ProcPar, NumProc_ProcPar,
    ''' Obra_ProcPar, which is also the order of GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_ProcPar)
        cmd.Parameters.Append(Parameters.NumProc_ProcPar)
        cmd.Parameters.Append(Parameters.Obra_ProcPar)

        ' The parameter declaration text comes first and the DELETE is appended to it. The command
        ' is that declaration followed by DELETE FROM [DadosProcParamIntegracao] WHERE and the key
        ' condition.
        cmd.CommandText = CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function
#End Region

    ''' <summary>
    ''' Appends all eight columns in table order. The insert's column list and placeholders are
    ''' generated from this order, so a new column must be added here, in Parameters and in
    ''' ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_ProcPar)
        cmd.Parameters.Append(Parameters.NumProc_ProcPar)
        cmd.Parameters.Append(Parameters.Obra_ProcPar)
        cmd.Parameters.Append(Parameters.CasaDecQtde_ProcPar)
        cmd.Parameters.Append(Parameters.CasaDecPreco_ProcPar)
        cmd.Parameters.Append(Parameters.CodDepartamento_ProcPar)
        cmd.Parameters.Append(Parameters.Comentario_ProcPar)
        cmd.Parameters.Append(Parameters.CodPesNovoBeneficiario_ProcPar)
    End Sub

#Region "Parameters"
    ''' <summary>
    ''' Each getter calls CriaADODBAParameter again with the column name prefixed by "@", its
    ''' SqlDbType and a size: 5 for the VarChar columns, Integer.MaxValue for the Text column and 0
    ''' for the numeric ones. Stripping the "@" yields the ColumnNames constant, which the insert
    ''' text and AddJoinCondition rely on.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_ProcPar As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Short property and the Short key argument of
                ' LoadByPrimaryKey and Delete.
                Return CriaADODBAParameter("@Empresa_ProcPar", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_ProcPar As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@NumProc_ProcPar", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ProcPar As UAUADODB.Parameter
            Get
                ' VarChar of size 5 for Obra_ProcPar, the string part of the primary key.
                Return CriaADODBAParameter("@Obra_ProcPar", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecQtde_ProcPar As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@CasaDecQtde_ProcPar", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecPreco_ProcPar As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@CasaDecPreco_ProcPar", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodDepartamento_ProcPar As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@CodDepartamento_ProcPar", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Comentario_ProcPar As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@Comentario_ProcPar", System.Data.SqlDbType.Text, Integer.MaxValue)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesNovoBeneficiario_ProcPar As UAUADODB.Parameter
            Get
                Return CriaADODBAParameter("@CodPesNovoBeneficiario_ProcPar", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Constants equal to the parameter names without "@". They serve as field names for GetField
    ''' and IsColumnNull and as keys for join conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_ProcPar As String = "Empresa_ProcPar"
        Public Const NumProc_ProcPar As String = "NumProc_ProcPar"
        Public Const Obra_ProcPar As String = "Obra_ProcPar"
        Public Const CasaDecQtde_ProcPar As String = "CasaDecQtde_ProcPar"
        Public Const CasaDecPreco_ProcPar As String = "CasaDecPreco_ProcPar"
        Public Const CodDepartamento_ProcPar As String = "CodDepartamento_ProcPar"
        Public Const Comentario_ProcPar As String = "Comentario_ProcPar"
        Public Const CodPesNovoBeneficiario_ProcPar As String = "CodPesNovoBeneficiario_ProcPar"

    End Class

#End Region

#Region "MyFields"

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name by the typed
    ''' properties.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_ProcPar As UAUADODB.Field

        Public Property NumProc_ProcPar As UAUADODB.Field

        Public Property Obra_ProcPar As UAUADODB.Field

        Public Property CasaDecQtde_ProcPar As UAUADODB.Field

        Public Property CasaDecPreco_ProcPar As UAUADODB.Field

        Public Property CodDepartamento_ProcPar As UAUADODB.Field

        Public Property Comentario_ProcPar As UAUADODB.Field

        Public Property CodPesNovoBeneficiario_ProcPar As UAUADODB.Field

    End Class

    ''' <summary>
    ''' One instance per entity, used by all typed and string properties.
    ''' </summary>
    Private fields As MyFields = New MyFields()
#End Region

#Region "Properties"

    ''' <summary>
    ''' The property types follow the SqlDbType in Parameters: SmallInt to Short, Int to Integer,
    ''' TinyInt to Byte, VarChar and Text to String. Changing a column type means changing both
    ''' places and the Get/Set helper pair.
    ''' </summary>
    Public Overridable Property Empresa_ProcPar() As Short
        Get
            ' The getter, the setter and s_Empresa_ProcPar all pass the same slot and column name
            ' to GetField.
            Return CType(Me.GetShort(Me.GetField(fields.Empresa_ProcPar, ColumnNames.Empresa_ProcPar)), Short)
        End Get
        Set
            Me.SetShort(Me.GetField(fields.Empresa_ProcPar, ColumnNames.Empresa_ProcPar), value)
        End Set
    End Property

    Public Overridable Property NumProc_ProcPar() As Integer
        Get
            Return CType(Me.GetInteger(Me.GetField(fields.NumProc_ProcPar, ColumnNames.NumProc_ProcPar)), Integer)
        End Get
        Set
            Me.SetInteger(Me.GetField(fields.NumProc_ProcPar, ColumnNames.NumProc_ProcPar), value)
        End Set
    End Property

    Public Overridable Property Obra_ProcPar() As String
        Get
            Return CType(Me.GetString(Me.GetField(fields.Obra_ProcPar, ColumnNames.Obra_ProcPar)), String)
        End Get
        Set
            Me.SetString(Me.GetField(fields.Obra_ProcPar, ColumnNames.Obra_ProcPar), value)
        End Set
    End Property

    Public Overridable Property CasaDecQtde_ProcPar() As Byte
        Get
            ' A TinyInt column read as Byte, so this property holds only values from 0 to 255.
            Return CType(Me.GetByte(Me.GetField(fields.CasaDecQtde_ProcPar, ColumnNames.CasaDecQtde_ProcPar)), Byte)
        End Get
        Set
            Me.SetByte(Me.GetField(fields.CasaDecQtde_ProcPar, ColumnNames.CasaDecQtde_ProcPar), value)
        End Set
    End Property

    Public Overridable Property CasaDecPreco_ProcPar() As Byte
        Get
            Return CType(Me.GetByte(Me.GetField(fields.CasaDecPreco_ProcPar, ColumnNames.CasaDecPreco_ProcPar)), Byte)
        End Get
        Set
            Me.SetByte(Me.GetField(fields.CasaDecPreco_ProcPar, ColumnNames.CasaDecPreco_ProcPar), value)
        End Set
    End Property

    Public Overridable Property CodDepartamento_ProcPar() As String
        Get
            Return CType(Me.GetString(Me.GetField(fields.CodDepartamento_ProcPar, ColumnNames.CodDepartamento_ProcPar)), String)
        End Get
        Set
            Me.SetString(Me.GetField(fields.CodDepartamento_ProcPar, ColumnNames.CodDepartamento_ProcPar), value)
        End Set
    End Property

    ''' <summary>
    ''' Comentario_ProcPar is the Text column but uses the same string helpers as the VarChar
    ''' columns.
    ''' </summary>
    Public Overridable Property Comentario_ProcPar() As String
        Get
            Return CType(Me.GetString(Me.GetField(fields.Comentario_ProcPar, ColumnNames.Comentario_ProcPar)), String)
        End Get
        Set
            Me.SetString(Me.GetField(fields.Comentario_ProcPar, ColumnNames.Comentario_ProcPar), value)
        End Set
    End Property

    Public Overridable Property CodPesNovoBeneficiario_ProcPar() As Integer
        Get
            Return CType(Me.GetInteger(Me.GetField(fields.CodPesNovoBeneficiario_ProcPar, ColumnNames.CodPesNovoBeneficiario_ProcPar)), Integer)
        End Get
        Set
            Me.SetInteger(Me.GetField(fields.CodPesNovoBeneficiario_ProcPar, ColumnNames.CodPesNovoBeneficiario_ProcPar), value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' An empty string and a null are treated as the same value: a null column reads as
    ''' String.Empty, and assigning String.Empty sets the column null instead of converting. Any
    ''' other text is converted by SetShortAsString, and the result is assigned through
    ''' Empresa_ProcPar.
    ''' </summary>
    Public Overridable Property s_Empresa_ProcPar() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_ProcPar) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.Empresa_ProcPar, ColumnNames.Empresa_ProcPar))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_ProcPar)
            Else
                Me.Empresa_ProcPar = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same scheme for Integer: the text goes through SetIntegerAsString before the NumProc_ProcPar
    ''' setter.
    ''' </summary>
    Public Overridable Property s_NumProc_ProcPar() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProc_ProcPar) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumProc_ProcPar, ColumnNames.NumProc_ProcPar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumProc_ProcPar)
            Else
                Me.NumProc_ProcPar = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, assigning "" stores null rather than an empty string, and a null reads
    ''' back as "".
    ''' </summary>
    Public Overridable Property s_Obra_ProcPar() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_ProcPar) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Obra_ProcPar, ColumnNames.Obra_ProcPar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_ProcPar)
            Else
                Me.Obra_ProcPar = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column: the text goes through SetByteAsString before the typed setter.
    ''' </summary>
    Public Overridable Property s_CasaDecQtde_ProcPar() As String
        Get
            If Me.IsColumnNull(ColumnNames.CasaDecQtde_ProcPar) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.CasaDecQtde_ProcPar, ColumnNames.CasaDecQtde_ProcPar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CasaDecQtde_ProcPar)
            Else
                Me.CasaDecQtde_ProcPar = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CasaDecPreco_ProcPar() As String
        Get
            If Me.IsColumnNull(ColumnNames.CasaDecPreco_ProcPar) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.CasaDecPreco_ProcPar, ColumnNames.CasaDecPreco_ProcPar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CasaDecPreco_ProcPar)
            Else
                Me.CasaDecPreco_ProcPar = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodDepartamento_ProcPar() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodDepartamento_ProcPar) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodDepartamento_ProcPar, ColumnNames.CodDepartamento_ProcPar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodDepartamento_ProcPar)
            Else
                Me.CodDepartamento_ProcPar = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Comentario_ProcPar follows the same rule, so an empty comment is stored as null.
    ''' </summary>
    Public Overridable Property s_Comentario_ProcPar() As String
        Get
            If Me.IsColumnNull(ColumnNames.Comentario_ProcPar) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Comentario_ProcPar, ColumnNames.Comentario_ProcPar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Comentario_ProcPar)
            Else
                Me.Comentario_ProcPar = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPesNovoBeneficiario_ProcPar() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPesNovoBeneficiario_ProcPar) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.CodPesNovoBeneficiario_ProcPar, ColumnNames.CodPesNovoBeneficiario_ProcPar))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodPesNovoBeneficiario_ProcPar)
            Else
                Me.CodPesNovoBeneficiario_ProcPar = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Only forwards to the base AddNew. The Info overload in the partial class calls
    ''' MyBase.AddNew, which goes to the base method and not through this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        ' params is Nothing, so LoadFromSql runs the unfiltered SELECT with no parameter values.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads a single record from the DadosProcParamIntegracao table by its primary key
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ProcPar As Short, ByVal NumProc_ProcPar As Integer, ByVal Obra_ProcPar As String) As Boolean

        ' The dictionary maps each key parameter to its value; CriaDeclaracaoParametros turns it
        ' into declaration text placed before the SELECT.
        Dim params As ListDictionary = New ListDictionary()
        Dim pkWhere As String = ""
        params.Add(Parameters.Empresa_ProcPar, Empresa_ProcPar)
        params.Add(Parameters.NumProc_ProcPar, NumProc_ProcPar)
        params.Add(Parameters.Obra_ProcPar, Obra_ProcPar)

        Dim sql As String = CriaDeclaracaoParametros(CType(params, IDictionary))

        ' pkWhere is still empty at this point, so the text ends at WHERE; the key condition from
        ' GetWherePrimaryKey is appended only in the LoadFromSql call.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & pkWhere

        pkWhere = GetWherePrimaryKey()

        ' The executed text is the declaration, the SELECT ending in WHERE, and then the key
        ' condition, run with the three key parameters and their values.
        Return MyBase.LoadFromSql(sql & pkWhere, params, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Exposes the ColumnNames constants as read-only instance properties of a ComClass, each
    ''' returning the matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class DadosProcParamIntegracaoColumnNames

        Public ReadOnly Property Empresa_ProcPar() As String
            Get
                Return ColumnNames.Empresa_ProcPar
            End Get
        End Property

        Public ReadOnly Property NumProc_ProcPar() As String
            Get
                Return ColumnNames.NumProc_ProcPar
            End Get
        End Property

        Public ReadOnly Property Obra_ProcPar() As String
            Get
                Return ColumnNames.Obra_ProcPar
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_ProcPar() As String
            Get
                Return ColumnNames.CasaDecQtde_ProcPar
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_ProcPar() As String
            Get
                Return ColumnNames.CasaDecPreco_ProcPar
            End Get
        End Property

        Public ReadOnly Property CodDepartamento_ProcPar() As String
            Get
                Return ColumnNames.CodDepartamento_ProcPar
            End Get
        End Property

        Public ReadOnly Property Comentario_ProcPar() As String
            Get
                Return ColumnNames.Comentario_ProcPar
            End Get
        End Property

        Public ReadOnly Property CodPesNovoBeneficiario_ProcPar() As String
            Get
                Return ColumnNames.CodPesNovoBeneficiario_ProcPar
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created by ColumnNamesCOM on its first call and reused afterwards.
    ''' </summary>
    Private m_DadosProcParamIntegracaoColumnNames As DadosProcParamIntegracaoColumnNames

    ''' <summary>
    ''' Obtém o nome das colunas encapsuladas
    ''' </summary>
    Public Function ColumnNamesCOM() As DadosProcParamIntegracaoColumnNames
        ' Every call after the first returns the same instance.
        If m_DadosProcParamIntegracaoColumnNames Is Nothing Then
            m_DadosProcParamIntegracaoColumnNames = New DadosProcParamIntegracaoColumnNames()
        End If
        Return m_DadosProcParamIntegracaoColumnNames
    End Function


    ''' <summary>
    ''' Lists the key in the same order that GetDeleteCommand and LoadByPrimaryKey use for their
    ''' parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        '' Coloca as colunas no array (PK)
        Return New String() {"Empresa_ProcPar", "NumProc_ProcPar", "Obra_ProcPar"}
    End Function

End Class
