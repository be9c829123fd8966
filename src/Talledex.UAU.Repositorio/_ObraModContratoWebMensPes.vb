' Maps the ObraModContratoWebMensPes table onto a SqlClientEntity and gives typed and string-form
' access to its seven columns through the base recordset. The nested Parameters and ColumnNames
' classes supply the ADO parameter definitions and column-name keys that the query, command and
' join builders below reuse. The Where, Aggregate and Joins builders register conditions on the
' entity's Query. For where conditions they use QuerySource, which the constructor sets to the
' table name. Rows are loaded through LoadFromSql and written through the Insert, Update and
' Delete command builders and the Info-based AddNew, Insert, Alter and Delete methods, while
' GetInfoData copies the current row back out.
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Info
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.DynamicQuery.Constants
Imports Talledex.UAU.DAL.SQLServer

''' <summary>
''' Keeps no column values of its own. Row values live in the base entity's current row and are
''' reached through GetField with a column name. The class holds only Field slots and lazily built
''' clause objects.
''' </summary>
Public MustInherit Class _ObraModContratoWebMensPes
    Inherits SqlClientEntity

    ''' <summary>
    ''' Parameter factory for the table's columns. The types and sizes declared here decide how
    ''' values bind in every command and query built below.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        ''' <summary>
        ''' Each access calls the helper again instead of returning a cached object, so every
        ''' command that appends a parameter gets it from its own call. Size 0 is passed for the
        ''' fixed-width numeric and date types. The two VarChar columns carry their widths: 5 for
        ''' Obra_ocmp and 8 for UsrCad_ocmp.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_ocmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ocmp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ocmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ocmp", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumMcw_ocmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMcw_ocmp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCli_ocmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCli_ocmp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumTexto_ocmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTexto_ocmp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ocmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ocmp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ocmp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ocmp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' These constants equal the database column names. They serve as WhereParameter and
    ''' JoinCondition names, as the keys the join tear-offs look up in the join-condition
    ''' dictionary, and as the primary-key list returned by GetPrimaryKeyFields.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        Public Const Empresa_ocmp As String = "Empresa_ocmp"
        Public Const Obra_ocmp As String = "Obra_ocmp"
        Public Const NumMcw_ocmp As String = "NumMcw_ocmp"
        Public Const TipoCli_ocmp As String = "TipoCli_ocmp"
        Public Const NumTexto_ocmp As String = "NumTexto_ocmp"
        Public Const UsrCad_ocmp As String = "UsrCad_ocmp"
        Public Const DataCad_ocmp As String = "DataCad_ocmp"
    End Class

    ''' <summary>
    ''' Returns the same names as ColumnNames, but as instance properties of a ComClass. ColumnNames
    ''' is marked ComVisible(False), so this is how COM callers read the names. An instance is
    ''' handed out by ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class ObraModContratoWebMensPesColumnNames
        Public ReadOnly Property Empresa_ocmp() As String
            Get
                Return _ObraModContratoWebMensPes.ColumnNames.Empresa_ocmp
            End Get
        End Property

        Public ReadOnly Property Obra_ocmp() As String
            Get
                Return _ObraModContratoWebMensPes.ColumnNames.Obra_ocmp
            End Get
        End Property

        Public ReadOnly Property NumMcw_ocmp() As String
            Get
                Return _ObraModContratoWebMensPes.ColumnNames.NumMcw_ocmp
            End Get
        End Property

        Public ReadOnly Property TipoCli_ocmp() As String
            Get
                Return _ObraModContratoWebMensPes.ColumnNames.TipoCli_ocmp
            End Get
        End Property

        Public ReadOnly Property NumTexto_ocmp() As String
            Get
                Return _ObraModContratoWebMensPes.ColumnNames.NumTexto_ocmp
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocmp() As String
            Get
                Return _ObraModContratoWebMensPes.ColumnNames.UsrCad_ocmp
            End Get
        End Property

        Public ReadOnly Property DataCad_ocmp() As String
            Get
                Return _ObraModContratoWebMensPes.ColumnNames.DataCad_ocmp
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds one Field slot per column. The typed properties pass a slot together with its column
    ''' name to GetField on every read and write.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_ocmp() As UAUADODB.Field
        Public Property Obra_ocmp() As UAUADODB.Field
        Public Property NumMcw_ocmp() As UAUADODB.Field
        Public Property TipoCli_ocmp() As UAUADODB.Field
        Public Property NumTexto_ocmp() As UAUADODB.Field
        Public Property UsrCad_ocmp() As UAUADODB.Field
        Public Property DataCad_ocmp() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Builds WHERE conditions on the owning entity's Query. The column properties hand out one
    ''' cached WhereParameter per column. TearOff instead creates a new one on each access, which
    ''' lets a column carry several conditions, such as a lower and an upper bound.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and reused afterwards. It keeps no cache of its own, so
        ''' caching happens only in the column properties below.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property access builds a WhereParameter from the column name and its ADO parameter.
        ''' It registers that parameter with the entity's Query under QuerySource before returning
        ''' it, so reading the same property twice adds two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ocmp, Parameters.Empresa_ocmp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ocmp, Parameters.Obra_ocmp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMcw_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMcw_ocmp, Parameters.NumMcw_ocmp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCli_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCli_ocmp, Parameters.TipoCli_ocmp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTexto_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTexto_ocmp, Parameters.NumTexto_ocmp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ocmp, Parameters.UsrCad_ocmp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ocmp, Parameters.DataCad_ocmp)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first access registers the condition through TearOff and caches it. Later accesses
        ''' return that same object, so further use edits the one registered condition instead of
        ''' adding another.
        ''' </summary>
        Public ReadOnly Property Empresa_ocmp() As WhereParameter
            Get
                If _Empresa_ocmp_W Is Nothing Then
                    _Empresa_ocmp_W = TearOff.Empresa_ocmp
                End If
                Return _Empresa_ocmp_W
            End Get
        End Property

        Public ReadOnly Property Obra_ocmp() As WhereParameter
            Get
                If _Obra_ocmp_W Is Nothing Then
                    _Obra_ocmp_W = TearOff.Obra_ocmp
                End If
                Return _Obra_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumMcw_ocmp() As WhereParameter
            Get
                If _NumMcw_ocmp_W Is Nothing Then
                    _NumMcw_ocmp_W = TearOff.NumMcw_ocmp
                End If
                Return _NumMcw_ocmp_W
            End Get
        End Property

        Public ReadOnly Property TipoCli_ocmp() As WhereParameter
            Get
                If _TipoCli_ocmp_W Is Nothing Then
                    _TipoCli_ocmp_W = TearOff.TipoCli_ocmp
                End If
                Return _TipoCli_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumTexto_ocmp() As WhereParameter
            Get
                If _NumTexto_ocmp_W Is Nothing Then
                    _NumTexto_ocmp_W = TearOff.NumTexto_ocmp
                End If
                Return _NumTexto_ocmp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocmp() As WhereParameter
            Get
                If _UsrCad_ocmp_W Is Nothing Then
                    _UsrCad_ocmp_W = TearOff.UsrCad_ocmp
                End If
                Return _UsrCad_ocmp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ocmp() As WhereParameter
            Get
                If _DataCad_ocmp_W Is Nothing Then
                    _DataCad_ocmp_W = TearOff.DataCad_ocmp
                End If
                Return _DataCad_ocmp_W
            End Get
        End Property

        ''' <summary>
        ''' These are the cached parameters behind the column properties. Nothing means the column
        ''' has no cached condition yet.
        ''' </summary>
        Private _Empresa_ocmp_W As WhereParameter = Nothing
        Private _Obra_ocmp_W As WhereParameter = Nothing
        Private _NumMcw_ocmp_W As WhereParameter = Nothing
        Private _TipoCli_ocmp_W As WhereParameter = Nothing
        Private _NumTexto_ocmp_W As WhereParameter = Nothing
        Private _UsrCad_ocmp_W As WhereParameter = Nothing
        Private _DataCad_ocmp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing the caches and flushing the Query's where list belong together. Flushing alone
        ''' would leave the properties returning parameters that are no longer in the query, and
        ''' clearing alone would leave the old conditions in it. After a reset, the next property
        ''' access registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_ocmp_W = Nothing
        _Obra_ocmp_W = Nothing
        _NumMcw_ocmp_W = Nothing
        _TipoCli_ocmp_W = Nothing
        _NumTexto_ocmp_W = Nothing
        _UsrCad_ocmp_W = Nothing
        _DataCad_ocmp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Follows the same pattern as WhereClause but for aggregate parameters. These are added to the
    ''' Query through AddAggregateParameter, with no QuerySource argument.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' As with the where tear-off, every property access adds a new aggregate parameter, so
        ''' repeated reads add the aggregate more than once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Empresa_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ocmp, Parameters.Empresa_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ocmp, Parameters.Obra_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMcw_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMcw_ocmp, Parameters.NumMcw_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCli_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCli_ocmp, Parameters.TipoCli_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTexto_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTexto_ocmp, Parameters.NumTexto_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ocmp, Parameters.UsrCad_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ocmp, Parameters.DataCad_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first aggregate parameter per column, so repeated reads refer to a single
        ''' registered aggregate.
        ''' </summary>
        Public ReadOnly Property Empresa_ocmp() As AggregateParameter
            Get
                If _Empresa_ocmp_W Is Nothing Then
                    _Empresa_ocmp_W = TearOff.Empresa_ocmp
                End If
                Return _Empresa_ocmp_W
            End Get
        End Property

        Public ReadOnly Property Obra_ocmp() As AggregateParameter
            Get
                If _Obra_ocmp_W Is Nothing Then
                    _Obra_ocmp_W = TearOff.Obra_ocmp
                End If
                Return _Obra_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumMcw_ocmp() As AggregateParameter
            Get
                If _NumMcw_ocmp_W Is Nothing Then
                    _NumMcw_ocmp_W = TearOff.NumMcw_ocmp
                End If
                Return _NumMcw_ocmp_W
            End Get
        End Property

        Public ReadOnly Property TipoCli_ocmp() As AggregateParameter
            Get
                If _TipoCli_ocmp_W Is Nothing Then
                    _TipoCli_ocmp_W = TearOff.TipoCli_ocmp
                End If
                Return _TipoCli_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumTexto_ocmp() As AggregateParameter
            Get
                If _NumTexto_ocmp_W Is Nothing Then
                    _NumTexto_ocmp_W = TearOff.NumTexto_ocmp
                End If
                Return _NumTexto_ocmp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocmp() As AggregateParameter
            Get
                If _UsrCad_ocmp_W Is Nothing Then
                    _UsrCad_ocmp_W = TearOff.UsrCad_ocmp
                End If
                Return _UsrCad_ocmp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ocmp() As AggregateParameter
            Get
                If _DataCad_ocmp_W Is Nothing Then
                    _DataCad_ocmp_W = TearOff.DataCad_ocmp
                End If
                Return _DataCad_ocmp_W
            End Get
        End Property

        Private _Empresa_ocmp_W As AggregateParameter = Nothing
        Private _Obra_ocmp_W As AggregateParameter = Nothing
        Private _NumMcw_ocmp_W As AggregateParameter = Nothing
        Private _TipoCli_ocmp_W As AggregateParameter = Nothing
        Private _NumTexto_ocmp_W As AggregateParameter = Nothing
        Private _UsrCad_ocmp_W As AggregateParameter = Nothing
        Private _DataCad_ocmp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the Query together, so the
        ''' next column access starts a new aggregate list instead of returning a flushed parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_ocmp_W = Nothing
        _Obra_ocmp_W = Nothing
        _NumMcw_ocmp_W = Nothing
        _TipoCli_ocmp_W = Nothing
        _NumTexto_ocmp_W = Nothing
        _UsrCad_ocmp_W = Nothing
        _DataCad_ocmp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    
    ''' <summary>
    ''' Wraps a JoinParameter taken from JoinsProxy and adds conditions and result columns to it for
    ''' this table's columns. Unlike the where and aggregate builders, conditions are held in the
    ''' JoinParameter's JoinConditions dictionary, so lookups by key avoid duplicates.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause
        Public Sub New(JParameter as JoinParameter)
            _joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' Built lazily over the same JoinParameter. The dictionary lives in the parameter, not in
        ''' this object, so separate tear-offs over one JoinParameter see the same conditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        
        ''' <summary>
        ''' Each property first looks its column name up in the dictionary and returns the existing
        ''' condition if one is there. Otherwise it creates a condition, adds it and returns it.
        ''' Repeated access therefore yields one condition per column, unlike the where tear-off.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(clause as JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ocmp() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ocmp) Then
                        ' The new condition uses operand EQUAL and carries the table-name literal,
                        ' which is the same text the constructor assigns to QuerySource.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_ocmp, Parameters.Empresa_ocmp, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObraModContratoWebMensPes")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                    Return _clause.JoinConditions(ColumnNames.Empresa_ocmp)
                End Get
            End Property

            Public ReadOnly Property Obra_ocmp() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ocmp) Then
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_ocmp, Parameters.Obra_ocmp, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObraModContratoWebMensPes")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                    Return _clause.JoinConditions(ColumnNames.Obra_ocmp)
                End Get
            End Property

            Public ReadOnly Property NumMcw_ocmp() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumMcw_ocmp) Then
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumMcw_ocmp, Parameters.NumMcw_ocmp, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObraModContratoWebMensPes")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                    Return _clause.JoinConditions(ColumnNames.NumMcw_ocmp)
                End Get
            End Property

            Public ReadOnly Property TipoCli_ocmp() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.TipoCli_ocmp) Then
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoCli_ocmp, Parameters.TipoCli_ocmp, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObraModContratoWebMensPes")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                    Return _clause.JoinConditions(ColumnNames.TipoCli_ocmp)
                End Get
            End Property

            Public ReadOnly Property NumTexto_ocmp() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.NumTexto_ocmp) Then
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumTexto_ocmp, Parameters.NumTexto_ocmp, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObraModContratoWebMensPes")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                    Return _clause.JoinConditions(ColumnNames.NumTexto_ocmp)
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocmp() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ocmp) Then
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_ocmp, Parameters.UsrCad_ocmp, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObraModContratoWebMensPes")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                    Return _clause.JoinConditions(ColumnNames.UsrCad_ocmp)
                End Get
            End Property

            Public ReadOnly Property DataCad_ocmp() As JoinCondition
                Get
                    If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ocmp) Then
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_ocmp, Parameters.DataCad_ocmp, "", WhereParameter.Operand.EQUAL, False, Nothing, "ObraModContratoWebMensPes")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                    Return _clause.JoinConditions(ColumnNames.DataCad_ocmp)
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
        
        Public Sub AddResultColumn(ByVal ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the parameter's dictionary. The cached _J fields in this wrapper are also set
        ''' back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_ocmp_J = Nothing
            _Obra_ocmp_J = Nothing
            _NumMcw_ocmp_J = Nothing
            _TipoCli_ocmp_J = Nothing
            _NumTexto_ocmp_J = Nothing
            _UsrCad_ocmp_J = Nothing
            _DataCad_ocmp_J = Nothing
        End Sub

        ''' <summary>
        ''' Joins a column of this table against a parameter, optionally qualified by another join's
        ''' alias. The key is the parameter name without its @ sign, bracketed and prefixed with the
        ''' other clause's alias when one is given. For example, Parameters.Obra_ocmp with alias J1
        ''' gives [J1].[Obra_ocmp], and with Nothing it gives Obra_ocmp. An existing key returns the
        ''' stored condition unchanged and ignores the Operand passed.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _ObraModContratoWebMensPes.JoinClause,ByVal ColumnParameter as UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
            Dim Key as String
            If FromJoinClause Is Nothing Then
                ' With no source clause, the key is the bare column name. That is the same key the
                ' tear-off properties check for.
                Key =ColumnParameter.Name.Replace("@","")
            Else
                Key ="[" & FromJoinClause._joinparameter.JoinedAlias  & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(Key) Then
                Return _joinparameter.JoinConditions(Key)
            End If
            Dim newParam As JoinCondition = New JoinCondition(Key, ColumnParameter, Nothing, Operand)
            Me._joinparameter.AddJoinCondition(newParam)
            Return newParam
        End Function

        ''' <summary>
        ''' The cache is per JoinClause wrapper. JoinsProxy builds a new wrapper for each indexer
        ''' lookup, so this cache lasts only as long as the caller keeps the wrapper. The dictionary
        ''' entry persists in the JoinParameter regardless.
        ''' </summary>
        Public ReadOnly Property Empresa_ocmp() As JoinCondition
            Get
                If _Empresa_ocmp_J Is Nothing Then
                       _Empresa_ocmp_J = TearOff.Empresa_ocmp
                End If
                Return _Empresa_ocmp_J
            End Get
        End Property

        Public ReadOnly Property Obra_ocmp() As JoinCondition
            Get
                If _Obra_ocmp_J Is Nothing Then
                       _Obra_ocmp_J = TearOff.Obra_ocmp
                End If
                Return _Obra_ocmp_J
            End Get
        End Property

        Public ReadOnly Property NumMcw_ocmp() As JoinCondition
            Get
                If _NumMcw_ocmp_J Is Nothing Then
                       _NumMcw_ocmp_J = TearOff.NumMcw_ocmp
                End If
                Return _NumMcw_ocmp_J
            End Get
        End Property

        Public ReadOnly Property TipoCli_ocmp() As JoinCondition
            Get
                If _TipoCli_ocmp_J Is Nothing Then
                       _TipoCli_ocmp_J = TearOff.TipoCli_ocmp
                End If
                Return _TipoCli_ocmp_J
            End Get
        End Property

        Public ReadOnly Property NumTexto_ocmp() As JoinCondition
            Get
                If _NumTexto_ocmp_J Is Nothing Then
                       _NumTexto_ocmp_J = TearOff.NumTexto_ocmp
                End If
                Return _NumTexto_ocmp_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocmp() As JoinCondition
            Get
                If _UsrCad_ocmp_J Is Nothing Then
                       _UsrCad_ocmp_J = TearOff.UsrCad_ocmp
                End If
                Return _UsrCad_ocmp_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ocmp() As JoinCondition
            Get
                If _DataCad_ocmp_J Is Nothing Then
                       _DataCad_ocmp_J = TearOff.DataCad_ocmp
                End If
                Return _DataCad_ocmp_J
            End Get
        End Property

        Private _Empresa_ocmp_J As JoinCondition = Nothing
        Private _Obra_ocmp_J As JoinCondition = Nothing
        Private _NumMcw_ocmp_J As JoinCondition = Nothing
        Private _TipoCli_ocmp_J As JoinCondition = Nothing
        Private _NumTexto_ocmp_J As JoinCondition = Nothing
        Private _UsrCad_ocmp_J As JoinCondition = Nothing
        Private _DataCad_ocmp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        
      End Class

    ''' <summary>
    ''' This join list is handed to the entity's Query by the Joins property. Its indexer wraps a
    ''' stored JoinParameter in a new JoinClause on every call.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter
        
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Returns Nothing for an alias that is not in the list, so a caller has to check
                ' the result before using it.
                If MyBase.Contains(JoinedAlias) Then Return new JoinClause(MyBase.Item(JoinedAlias)) else return Nothing
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Field slots for the typed properties, created together with the entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' The clause builders stay Nothing until first requested through Where, Aggregate or Joins.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins as JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource names the table in every SQL statement built below. It is also the source under
    ''' which where conditions are registered.
    ''' </summary>
    Sub New()
        MyBase.QuerySource = "ObraModContratoWebMensPes"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row of the table with no parameters, passing Nothing as the parameter list.
    ''' The Boolean result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim paramList As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource, paramList)

    End Function

    ''' <summary>
    ''' Loads rows matching the five key columns. The SQL sent is a parameter declaration block
    ''' built from paramList, then the SELECT over the bracketed table name, then the key predicate
    ''' from GetWherePrimaryKey. The paramList order is Empresa, Obra, NumMcw, TipoCli, NumTexto,
    ''' the same order the delete command uses, not the alphabetical argument order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ocmp as short, ByVal NumMcw_ocmp as Integer, ByVal NumTexto_ocmp as Short, ByVal Obra_ocmp as String, ByVal TipoCli_ocmp as Byte) As Boolean

        Dim paramList As ListDictionary = New ListDictionary()
        
        Dim StrColumns As String = ""
        
        paramList.Add(_ObraModContratoWebMensPes.Parameters.Empresa_ocmp,Empresa_ocmp)
        paramList.Add(_ObraModContratoWebMensPes.Parameters.Obra_ocmp,Obra_ocmp)
        paramList.Add(_ObraModContratoWebMensPes.Parameters.NumMcw_ocmp,NumMcw_ocmp)
        paramList.Add(_ObraModContratoWebMensPes.Parameters.TipoCli_ocmp,TipoCli_ocmp)
        paramList.Add(_ObraModContratoWebMensPes.Parameters.NumTexto_ocmp,NumTexto_ocmp)

        Dim strSQLDeclararParametro as String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        
        strSQLDeclararParametro = strSQLDeclararParametro & "SELECT * FROM [" & MyBase.QuerySource & "] WHERE " & StrColumns
        
        StrColumns = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQLDeclararParametro & StrColumns, paramList)
        
    End Function

    Private _ColumnNamesCOM As ObraModContratoWebMensPesColumnNames

    ''' <summary>
    ''' Lazily creates one COM-visible column-name object per entity and returns that same object on
    ''' later calls.
    ''' </summary>
    Public Function ColumnNamesCOM as ObraModContratoWebMensPesColumnNames
        If _ColumnNamesCOM Is Nothing Then
            _ColumnNamesCOM = New ObraModContratoWebMensPesColumnNames
        End If
        Return _ColumnNamesCOM
    End Function
    

    ''' <summary>
    ''' Reads and writes the Empresa_ocmp column of the current row through its Field slot and the
    ''' base GetShort and SetShort. The other typed properties follow the same pattern with their
    ''' own type's Get and Set pair.
    ''' </summary>
    Public overridable Property Empresa_ocmp As short

        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ocmp, "Empresa_ocmp"))
        End Get

        Set(ByVal Value As short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ocmp, "Empresa_ocmp"), Value)
        End Set

    End Property

    Public overridable Property Obra_ocmp As String

        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ocmp, "Obra_ocmp"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_ocmp, "Obra_ocmp"), Value)
        End Set

    End Property

    Public overridable Property NumMcw_ocmp As Integer

        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMcw_ocmp, "NumMcw_ocmp"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumMcw_ocmp, "NumMcw_ocmp"), Value)
        End Set

    End Property

    Public overridable Property TipoCli_ocmp As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoCli_ocmp, "TipoCli_ocmp"))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoCli_ocmp, "TipoCli_ocmp"), Value)
        End Set

    End Property

    Public overridable Property NumTexto_ocmp As short

        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumTexto_ocmp, "NumTexto_ocmp"))
        End Get

        Set(ByVal Value As short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumTexto_ocmp, "NumTexto_ocmp"), Value)
        End Set

    End Property

    Public overridable Property UsrCad_ocmp As String

        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_ocmp, "UsrCad_ocmp"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_ocmp, "UsrCad_ocmp"), Value)
        End Set

    End Property

    Public overridable Property DataCad_ocmp As DateTime

        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_ocmp, "DataCad_ocmp"))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_ocmp, "DataCad_ocmp"), Value)
        End Set

    End Property


    ''' <summary>
    ''' String-form accessor. A NULL column reads as an empty string. Assigning an empty string sets
    ''' the column NULL, and so does Nothing, because VB string equality treats Nothing as empty.
    ''' Any other text goes through SetShortAsString, and its result is stored through the typed
    ''' Empresa_ocmp property.
    ''' </summary>
    Public overridable Property s_Empresa_ocmp As string

        Get
            return If(IsColumnNull("Empresa_ocmp"), string.Empty, MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ocmp, "Empresa_ocmp")))
        End Get

        Set(ByVal Value As string)
            If string.empty =  value Then
                MyBase.SetColumnNull("Empresa_ocmp")
            Else
                Me.Empresa_ocmp = MyBase.SetShortAsString( value)
            End If
        End Set


    End Property

    ''' <summary>
    ''' Because of the empty-to-NULL rule, s_Obra_ocmp cannot store an empty Obra value: assigning
    ''' "" sets the column NULL instead.
    ''' </summary>
    Public overridable Property s_Obra_ocmp As string

        Get
            return If(IsColumnNull("Obra_ocmp"), string.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ocmp, "Obra_ocmp")))
        End Get

        Set(ByVal Value As string)
            If string.empty =  value Then
                MyBase.SetColumnNull("Obra_ocmp")
            Else
                Me.Obra_ocmp = MyBase.SetStringAsString( value)
            End If
        End Set


    End Property

    Public overridable Property s_NumMcw_ocmp As string

        Get
            return If(IsColumnNull("NumMcw_ocmp"), string.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMcw_ocmp, "NumMcw_ocmp")))
        End Get

        Set(ByVal Value As string)
            If string.empty =  value Then
                MyBase.SetColumnNull("NumMcw_ocmp")
            Else
                Me.NumMcw_ocmp = MyBase.SetIntegerAsString( value)
            End If
        End Set


    End Property

    Public overridable Property s_TipoCli_ocmp As string

        Get
            return If(IsColumnNull("TipoCli_ocmp"), string.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoCli_ocmp, "TipoCli_ocmp")))
        End Get

        Set(ByVal Value As string)
            If string.empty =  value Then
                MyBase.SetColumnNull("TipoCli_ocmp")
            Else
                Me.TipoCli_ocmp = MyBase.SetByteAsString( value)
            End If
        End Set


    End Property

    Public overridable Property s_NumTexto_ocmp As string

        Get
            return If(IsColumnNull("NumTexto_ocmp"), string.Empty, MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumTexto_ocmp, "NumTexto_ocmp")))
        End Get

        Set(ByVal Value As string)
            If string.empty =  value Then
                MyBase.SetColumnNull("NumTexto_ocmp")
            Else
                Me.NumTexto_ocmp = MyBase.SetShortAsString( value)
            End If
        End Set


    End Property

    Public overridable Property s_UsrCad_ocmp As string

        Get
            return If(IsColumnNull("UsrCad_ocmp"), string.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_ocmp, "UsrCad_ocmp")))
        End Get

        Set(ByVal Value As string)
            If string.empty =  value Then
                MyBase.SetColumnNull("UsrCad_ocmp")
            Else
                Me.UsrCad_ocmp = MyBase.SetStringAsString( value)
            End If
        End Set


    End Property

    ''' <summary>
    ''' A NULL date reads as an empty string. Non-empty text goes through SetDateTimeAsString before
    ''' the typed DataCad_ocmp setter runs.
    ''' </summary>
    Public overridable Property s_DataCad_ocmp As string

        Get
            return If(IsColumnNull("DataCad_ocmp"), string.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_ocmp, "DataCad_ocmp")))
        End Get

        Set(ByVal Value As string)
            If string.empty =  value Then
                MyBase.SetColumnNull("DataCad_ocmp")
            Else
                Me.DataCad_ocmp = MyBase.SetDateTimeAsString( value)
            End If
        End Set


    End Property


    
    ''' <summary>
    ''' There is one WhereClause per entity, created on first access. Conditions added through it
    ''' accumulate on the same Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            
            Return _whereClause
            
        End Get
    End Property
    
    ''' <summary>
    ''' The same single-instance rule applies to aggregates, whose list is cleared by
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            
            Return _aggregateClause
            
        End Get
    End Property

    ''' <summary>
    ''' Builds an INSERT over all seven columns with positional ? markers. The loop writes "[name],"
    ''' and "?," for each parameter, and ToString(0, Length - 1) trims the final comma. The result
    ''' is INSERT INTO [ObraModContratoWebMensPes] ([Empresa_ocmp],...,[DataCad_ocmp]) VALUES
    ''' (?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        Dim strColumnsParam as StringBuilder = new StringBuilder()
        Dim strColunmsValues as StringBuilder = New StringBuilder()


        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters have to be appended before the loop, because the column list and the
        ' marker count are derived from them. The markers bind by position, so column order
        ' follows the append order in CreateParameters.
        CreateParameters(cmd)
        
        For each Param As parameter in cmd.Parameters
            strColumnsParam.append("[")
            strColumnsParam.append(Param.Name.Replace("@",""))
            strColumnsParam.append("],")
            strColunmsValues.Append("?,")
        Next

        cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumnsParam.ToString(0, strColumnsParam.Length - 1), strColunmsValues.toString(0, strColunmsValues.Length  - 1))

        

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all seven parameters, then lets GetSQLUpdate build the statement text from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        
        Return cmd

    End Function

    ''' <summary>
    ''' Appends only the five key parameters. CriaDeclaracaoParametros turns them into declaration
    ''' text that comes ahead of the DELETE and its key predicate from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        
        Dim ColumnList as StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append( Parameters.Empresa_ocmp)

        cmd.Parameters.Append( Parameters.Obra_ocmp)

        cmd.Parameters.Append( Parameters.NumMcw_ocmp)

        cmd.Parameters.Append( Parameters.TipoCli_ocmp)

        cmd.Parameters.Append( Parameters.NumTexto_ocmp)


        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " & GetWherePrimaryKey()
        Return cmd
        
    End Function

    ''' <summary>
    ''' Appends all seven column parameters in one fixed order. The insert's column list, its ?
    ''' positions and the update's parameter collection all depend on this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append( Parameters.Empresa_ocmp)

        cmd.Parameters.Append( Parameters.Obra_ocmp)

        cmd.Parameters.Append( Parameters.NumMcw_ocmp)

        cmd.Parameters.Append( Parameters.TipoCli_ocmp)

        cmd.Parameters.Append( Parameters.NumTexto_ocmp)

        cmd.Parameters.Append( Parameters.UsrCad_ocmp)

        cmd.Parameters.Append( Parameters.DataCad_ocmp)

    End Sub
    
    ''' <summary>
    ''' Returns the five key columns in alphabetical order, matching the argument order of
    ''' LoadByPrimaryKey and the key-based Delete. UsrCad_ocmp and DataCad_ocmp are not part of the
    ''' key.
    ''' </summary>
    Protected overrides Function GetPrimaryKeyFields() As String()

        Return new String() {ColumnNames.Empresa_ocmp ,ColumnNames.NumMcw_ocmp ,ColumnNames.NumTexto_ocmp ,ColumnNames.Obra_ocmp ,ColumnNames.TipoCli_ocmp }

    End Function

    ''' <summary>
    ''' Positions the cursor by row index, clamping out-of-range values instead of failing.
    ''' Index at or past RowCount rewinds and then calls MoveNext once per row after the first,
    ''' so it ends on the last row. Index of zero or less stops at the rewound position.
    ''' Otherwise it moves forward Index times. For example, Index 2 with 5 rows gives two
    ''' MoveNext calls after the rewind, landing on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        
        ' An empty set also takes this branch, since any Index of zero or more is at least a
        ' RowCount of 0. The loop then runs no iterations, and only the rewind happens.
        If Index >= MyBase.Rowcount Then
            MyBase.Rewind
            For i As Integer = 0 To MyBase.Rowcount - 2
                MyBase.MoveNext
            Next
            Return
        End If
        
        If (Index <= 0) Then
            MyBase.Rewind()
            Return
        End If
        
        MyBase.Rewind
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext
        Next
        
    End Sub

    ''' <summary>
    ''' Creates the join list on first access and hands that same instance to the Query through
    ''' SetJoins, so joins added to it later are on the object the Query holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing then
                _joins = new JoinsProxy()
                me.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get
    End Property
        
        
    ''' <summary>
    ''' This is the validation step shared by AddNew, Insert and Alter. It runs the not-null check
    ''' and lets any exception from it reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objObraModContratoWebMensPesInfo as ObraModContratoWebMensPesInfo)
        Try
            ValidaDadosNotNull(objObraModContratoWebMensPesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Empresa_ocmp as short , ByVal NumMcw_ocmp as Integer , ByVal NumTexto_ocmp as Short , ByVal Obra_ocmp as String , ByVal TipoCli_ocmp as Byte )
    End Sub
    ''' <summary>
    ''' Collects the name of every required field found unset into a comma-terminated list, then
    ''' throws ExceptionValoresInvalidos once with that list. For example, with Obra_ocmp and
    ''' UsrCad_ocmp both Nothing, the list is "Obra_ocmp,UsrCad_ocmp,". The numeric key fields are
    ''' not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objObraModContratoWebMensPesInfo as ObraModContratoWebMensPesInfo)
        Dim strValores as String = ""

        Try

            If objObraModContratoWebMensPesInfo.Obra_ocmp is  Nothing Then
                strValores &="Obra_ocmp,"
            End If

            If objObraModContratoWebMensPesInfo.UsrCad_ocmp is  Nothing Then
                strValores &="UsrCad_ocmp,"
            End If

            ' DataCad_ocmp counts as unset when it equals the value CDate yields for this midnight
            ' literal.
            If objObraModContratoWebMensPesInfo.DataCad_ocmp = CDate("#12:00:00 AM#") Then
                strValores &="DataCad_ocmp,"
            End If


            ' Throwing only after all the checks reports every missing field in one exception,
            ' instead of stopping at the first one.
            If strValores <> "" Then
                Throw New ExceptionValoresInvalidos("",strValores)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Works as an upsert into the loaded set. After validation, if rows are loaded,
    ''' FindByPrimaryKey looks for the Info's key, and a new row is added only when that search ends
    ''' at EOF. A found row stays current and has all seven columns overwritten. With no rows
    ''' loaded, a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObraModContratoWebMensPesInfo as ObraModContratoWebMensPesInfo)

        Try
            ValidaDados(objObraModContratoWebMensPesInfo)

            If Not Me.RowCount = 0 Then
                FindByPrimaryKey(objObraModContratoWebMensPesInfo)
                ' EOF after the search means no loaded row has this key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The assignments go through the typed properties, so they write to whichever row the
            ' branch above left current, whether new or found.
            Empresa_ocmp = objObraModContratoWebMensPesInfo.Empresa_ocmp

            Obra_ocmp = objObraModContratoWebMensPesInfo.Obra_ocmp

            NumMcw_ocmp = objObraModContratoWebMensPesInfo.NumMcw_ocmp

            TipoCli_ocmp = objObraModContratoWebMensPesInfo.TipoCli_ocmp

            NumTexto_ocmp = objObraModContratoWebMensPesInfo.NumTexto_ocmp

            UsrCad_ocmp = objObraModContratoWebMensPesInfo.UsrCad_ocmp

            DataCad_ocmp = objObraModContratoWebMensPesInfo.DataCad_ocmp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the required fields, then passes the Info to the base Insert. A validation failure
    ''' stops before the base call.
    ''' </summary>
    Public Sub Insert(ByVal objObraModContratoWebMensPesInfo as ObraModContratoWebMensPesInfo)

        Try
            ValidaDados(objObraModContratoWebMensPesInfo)

            MyBase.Insert(objObraModContratoWebMensPesInfo)

            
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same validation as Insert before the base Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objObraModContratoWebMensPesInfo as ObraModContratoWebMensPesInfo)
        Try
            ValidaDados(objObraModContratoWebMensPesInfo)

            MyBase.Alter(objObraModContratoWebMensPesInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes by key alone. It builds an Info with the five key columns and leaves UsrCad_ocmp and
    ''' DataCad_ocmp at their defaults. The Info-based Delete it calls does not run ValidaDados, so
    ''' those unset fields do not raise.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_ocmp as short , ByVal NumMcw_ocmp as Integer , ByVal NumTexto_ocmp as Short , ByVal Obra_ocmp as String , ByVal TipoCli_ocmp as Byte )
        
        Try
            ValidaDELETE(Empresa_ocmp, NumMcw_ocmp, NumTexto_ocmp, Obra_ocmp, TipoCli_ocmp)

            Dim objInfo as new ObraModContratoWebMensPesInfo

            objInfo.Empresa_ocmp = Empresa_ocmp
            
            objInfo.Obra_ocmp = Obra_ocmp
            
            objInfo.NumMcw_ocmp = NumMcw_ocmp
            
            objInfo.TipoCli_ocmp = TipoCli_ocmp
            
            objInfo.NumTexto_ocmp = NumTexto_ocmp
            
            ' This overload call performs both the base delete and the removal from the loaded
            ' set.
            Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base, then mirrors the deletion in the loaded set. When rows are loaded,
    ''' it finds the row with the same key, removes it from the view and accepts that change, so the
    ''' in-memory data stops showing the row.
    ''' </summary>
    Public Sub Delete(ByVal objObraModContratoWebMensPesInfo as ObraModContratoWebMensPesInfo)
        Dim objEntity as New ObraModContratoWebMensPes

        Try
            ValidaDELETE(objObraModContratoWebMensPesInfo.Empresa_ocmp, objObraModContratoWebMensPesInfo.NumMcw_ocmp, objObraModContratoWebMensPesInfo.NumTexto_ocmp, objObraModContratoWebMensPesInfo.Obra_ocmp, objObraModContratoWebMensPesInfo.TipoCli_ocmp)

            MyBase.Delete(objObraModContratoWebMensPesInfo)
            

            If Not MyBase.RowCount = 0 then

                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search, because
                ' FindByPrimaryKey repositions the view, as the EOF test after it shows.
                ArmazenarPosicaoEFiltro()
                
                Dim objComponentPrimaryKey as ObraModContratoWebMensPesInfo = new ObraModContratoWebMensPesInfo

                objComponentPrimaryKey.Empresa_ocmp = objObraModContratoWebMensPesInfo.Empresa_ocmp

                objComponentPrimaryKey.Obra_ocmp = objObraModContratoWebMensPesInfo.Obra_ocmp

                objComponentPrimaryKey.NumMcw_ocmp = objObraModContratoWebMensPesInfo.NumMcw_ocmp

                objComponentPrimaryKey.TipoCli_ocmp = objObraModContratoWebMensPesInfo.TipoCli_ocmp

                objComponentPrimaryKey.NumTexto_ocmp = objObraModContratoWebMensPesInfo.NumTexto_ocmp

                MyBase.FindByPrimaryKey(objComponentPrimaryKey)

                ' EOF after the search means no loaded row has this key, and nothing in memory is
                ' removed.
                If Not Me.DefaultView.EOF = True Then
                    ' Both calls pass adAffectCurrent, which limits them to the row the search
                    ' found.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As ObraModContratoWebMensPesInfo

        Dim objInfo as New ObraModContratoWebMensPesInfo

        ' This condition is false when the view is at EOF or BOF, which for an ADO recordset
        ' means it has no current row. In that case a default Info object is returned with
        ' none of its fields copied.
        If not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objInfo.Empresa_ocmp = Empresa_ocmp                

            objInfo.Obra_ocmp = Obra_ocmp                

            objInfo.NumMcw_ocmp = NumMcw_ocmp                

            objInfo.TipoCli_ocmp = TipoCli_ocmp                

            objInfo.NumTexto_ocmp = NumTexto_ocmp                

            objInfo.UsrCad_ocmp = UsrCad_ocmp                

            objInfo.DataCad_ocmp = DataCad_ocmp                

        End If

        Return objInfo

    End Function


End Class
