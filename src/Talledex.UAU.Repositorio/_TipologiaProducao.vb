' Maps the TipologiaProducao table onto an in-memory entity built on SqlClientEntity. Typed
' properties read and write columns of the current row, and the s_ properties expose the same
' columns as strings, where the empty string stands for database null. Rows are loaded with SQL
' text built on QuerySource. Filters, aggregates and joins go through lazily created Where,
' Aggregate and Joins objects, which register parameters on the entity's Query. The overridden
' command factories build INSERT, UPDATE and DELETE commands from the shared Parameters
' definitions, while AddNew, Insert and Alter take a TipologiaProducaoInfo, check its code and
' description, and then call the base class.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Imports UAUADODB

    ''' <summary>
    ''' Classe base que manipula a TABELA [TipologiaProducao] existente no banco de dados do UAU. 
    ''' </summary>
    '''**Dados da TipologiaProducao da Produção**
Public MustInherit Class _TipologiaProducao
	Inherits SqlClientEntity
	
		Public Sub New() 
			' Every SQL string built in this class (LoadAll, LoadByPrimaryKey, INSERT, DELETE)
			' takes its table name from QuerySource, so it must be set before any of them run.
			Me.QuerySource = "TipologiaProducao"
		End Sub

#Region "AddNew"
		''' <summary>
		''' Only forwards to the base implementation; the overload taking a TipologiaProducaoInfo
		''' adds validation, a duplicate-key check and copying of values.
		''' </summary>
		Public Overrides Sub AddNew()
		MyBase.AddNew()
		End Sub
#End Region

#Region "LoadAll"
		Public Function LoadAll() As Boolean
			' The table name is concatenated without brackets here, unlike the other statements,
			' and the Boolean result is whatever LoadFromSql returns.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		End Function
#End Region

#Region "LoadByPrimaryKey"
''' <summary>
''' Builds one batch: the text from CriaDeclaracaoParametros for the key parameter, then "SELECT *
''' FROM [TipologiaProducao] WHERE " followed by the key predicate from GetWherePrimaryKey, executed
''' with parms so the value is bound rather than spliced into the SQL.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Codigo_tipprod As String) As Boolean		
				
			Dim parms As ListDictionary = New ListDictionary	
			Dim ret2 As String = ""
			' The dictionary is keyed by the Parameter object from Parameters.Codigo_tipprod and
			' holds the caller's value, so the same pairing feeds both the declaration text and
			' LoadFromSql.
			parms.Add(_TipologiaProducao.Parameters.Codigo_tipprod,Codigo_tipprod)
			Dim aux As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
			' ret2 is still empty at this point, so this line only ends the text with " WHERE ";
			' the predicate is fetched on the next line and appended in the LoadFromSql call,
			' which keeps it after the WHERE keyword.
			aux += "SELECT * FROM [" & Me.QuerySource & "]" + " WHERE " + ret2
			ret2 = MyBase.GetWherePrimaryKey()
			Return MyBase.LoadFromSql(aux + ret2, parms)
		End Function
#End Region

#Region "ColumnNamesCOM - Prove o Objeto da Coleção de Colunas"

''' <summary>
''' Cached so ColumnNamesCOM hands out the same TipologiaProducaoColumnNames instance on every call
''' after the first.
''' </summary>
Private asv As TipologiaProducaoColumnNames
Public Function ColumnNamesCOM() As TipologiaProducaoColumnNames
		If asv Is Nothing Then
			asv = New TipologiaProducaoColumnNames()
		End If
		Return asv
End Function
#End Region

#Region "Datas das Colunas"									
			''' <summary>
			''' Each typed property resolves the column through GetField from its MyFields slot plus
			''' the column name, then converts with the matching base Get/Set helper for the column
			''' type.
			''' </summary>
			Public Overridable Property Codigo_tipprod As String
				Get
					Return MyBase.GetString(MyBase.GetField(fields.Codigo_tipprod, ColumnNames.Codigo_tipprod))
				End Get
				Set
					MyBase.SetString(MyBase.GetField(fields.Codigo_tipprod, ColumnNames.Codigo_tipprod), VALUE)				
				End Set
			End Property
			
			Public Overridable Property Descricao_tipprod As String
				Get
					Return MyBase.GetString(MyBase.GetField(fields.Descricao_tipprod, ColumnNames.Descricao_tipprod))
				End Get
				Set
					MyBase.SetString(MyBase.GetField(fields.Descricao_tipprod, ColumnNames.Descricao_tipprod), VALUE)				
				End Set
			End Property
			
			''' <summary>
			''' Byte matches the TinyInt parameter declared in Parameters, so values are limited to
			''' 0 through 255.
			''' </summary>
			Public Overridable Property Anexos_tipprod As Byte
				Get
					Return MyBase.GetByte(MyBase.GetField(fields.Anexos_tipprod, ColumnNames.Anexos_tipprod))
				End Get
				Set
					MyBase.SetByte(MyBase.GetField(fields.Anexos_tipprod, ColumnNames.Anexos_tipprod), VALUE)				
				End Set
			End Property
			
			''' <summary>
			''' Boolean matches the Bit parameter declared in Parameters.
			''' </summary>
			Public Overridable Property AtInat_tipprod As Boolean
				Get
					Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_tipprod, ColumnNames.AtInat_tipprod))
				End Get
				Set
					MyBase.SetBoolean(MyBase.GetField(fields.AtInat_tipprod, ColumnNames.AtInat_tipprod), VALUE)				
				End Set
			End Property
			
#End Region
		#Region "String Properties"

			''' <summary>
			''' A null column reads as String.Empty; otherwise the value is converted through
			''' GetStringAsString.
			''' </summary>
			Public Overridable Property s_Codigo_tipprod As String
				Get
					If Me.IsColumnNull(_TipologiaProducao.ColumnNames.Codigo_tipprod) Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_tipprod, ColumnNames.Codigo_tipprod))
					End If
				End Get
				Set
					' Writing "" nulls the column instead of storing an empty string, so an empty
					' code cannot be saved through this property; any other value, such as "A1",
					' passes through SetStringAsString and then the typed setter.
					If String.Empty = VALUE Then Me.SetColumnNull(_TipologiaProducao.ColumnNames.Codigo_tipprod) Else Me.Codigo_tipprod = MyBase.SetStringAsString(VALUE)
				End Set
			End Property
			
			Public Overridable Property s_Descricao_tipprod As String
				Get
					If Me.IsColumnNull(_TipologiaProducao.ColumnNames.Descricao_tipprod) Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_tipprod, ColumnNames.Descricao_tipprod))
					End If
				End Get
				Set
					' The same empty-means-null rule applies, so clearing a description with ""
					' stores null.
					If String.Empty = VALUE Then Me.SetColumnNull(_TipologiaProducao.ColumnNames.Descricao_tipprod) Else Me.Descricao_tipprod = MyBase.SetStringAsString(VALUE)
				End Set
			End Property
			
			Public Overridable Property s_Anexos_tipprod As String
				Get
					If Me.IsColumnNull(_TipologiaProducao.ColumnNames.Anexos_tipprod) Then
						Return String.Empty
					Else
						Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_tipprod, ColumnNames.Anexos_tipprod))
					End If
				End Get
				Set
					' A text value such as "12" is converted by SetByteAsString before reaching
					' the Byte property, while "" sets the column to null.
					If String.Empty = VALUE Then Me.SetColumnNull(_TipologiaProducao.ColumnNames.Anexos_tipprod) Else Me.Anexos_tipprod = MyBase.SetByteAsString(VALUE)
				End Set
			End Property
			
			Public Overridable Property s_AtInat_tipprod As String
				Get
					If Me.IsColumnNull(_TipologiaProducao.ColumnNames.AtInat_tipprod) Then
						Return String.Empty
					Else
						Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AtInat_tipprod, ColumnNames.AtInat_tipprod))
					End If
				End Get
				Set
					' The text is converted by SetBooleanAsString and stored through the Boolean
					' property; "" sets the column to null.
					If String.Empty = VALUE Then Me.SetColumnNull(_TipologiaProducao.ColumnNames.AtInat_tipprod) Else Me.AtInat_tipprod = MyBase.SetBooleanAsString(VALUE)
				End Set
			End Property
			
		#End Region	

		#Region "Where Clause"
		''' <summary>
		''' Holds one Field slot per column, and the typed properties pass that slot to GetField
		''' along with the column name.
		''' </summary>
		Private Class MyFields
		
			Public Property Codigo_tipprod As Field
			Public Property Descricao_tipprod As Field
			Public Property Anexos_tipprod As Field
			Public Property AtInat_tipprod As Field
	End Class

	Private fields As MyFields = New MyFields()

		''' <summary>
		''' Created on first access and kept for the life of the entity, so every filter built
		''' through Where lands on the same clause object and the same Query.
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

''' <summary>
''' Per-column properties cache the WhereParameter they get from TearOff, so repeated reads of
''' Where.Codigo_tipprod edit one registered condition instead of adding new ones.
''' </summary>
<ComVisible(False)> _
Public class WhereClause

    Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub
		
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffWhereParameter

		#Region "WhereParameter TearOff's"
    <ComVisible(False)> _
    Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
				''' <summary>
				''' Every read creates a new WhereParameter and registers it on the entity's Query
				''' under QuerySource, so reading this property twice adds two conditions; the
				''' caching properties of WhereClause prevent that.
				''' </summary>
				Public ReadOnly Property Codigo_tipprod() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_tipprod, Parameters.Codigo_tipprod)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Descricao_tipprod() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_tipprod, Parameters.Descricao_tipprod)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_tipprod() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_tipprod, Parameters.Anexos_tipprod)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property AtInat_tipprod() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tipprod, Parameters.AtInat_tipprod)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

			Private _clause as WhereClause
		End Class
		#End Region

	''' <summary>
	''' The first read registers a condition through TearOff; later reads return the same object
	''' until WhereClauseReset clears it.
	''' </summary>
	Public ReadOnly Property Codigo_tipprod() As WhereParameter 
		Get
			If _Codigo_tipprod_W Is Nothing Then
				_Codigo_tipprod_W = TearOff.Codigo_tipprod
			End If
			Return _Codigo_tipprod_W
		End Get
	End Property

	Public ReadOnly Property Descricao_tipprod() As WhereParameter 
		Get
			If _Descricao_tipprod_W Is Nothing Then
				_Descricao_tipprod_W = TearOff.Descricao_tipprod
			End If
			Return _Descricao_tipprod_W
		End Get
	End Property

	Public ReadOnly Property Anexos_tipprod() As WhereParameter 
		Get
			If _Anexos_tipprod_W Is Nothing Then
				_Anexos_tipprod_W = TearOff.Anexos_tipprod
			End If
			Return _Anexos_tipprod_W
		End Get
	End Property

	Public ReadOnly Property AtInat_tipprod() As WhereParameter 
		Get
			If _AtInat_tipprod_W Is Nothing Then
				_AtInat_tipprod_W = TearOff.AtInat_tipprod
			End If
			Return _AtInat_tipprod_W
		End Get
	End Property

			Private _Codigo_tipprod_W As WhereParameter = Nothing
		Private _Descricao_tipprod_W As WhereParameter = Nothing
		Private _Anexos_tipprod_W As WhereParameter = Nothing
		Private _AtInat_tipprod_W As WhereParameter = Nothing

		''' <summary>
		''' The cached parameters and the Query's registered where parameters are cleared together,
		''' so the next read of a column property registers a fresh condition instead of reusing one
		''' that was flushed.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_tipprod_W = Nothing
		_Descricao_tipprod_W = Nothing
		_Anexos_tipprod_W = Nothing
		_AtInat_tipprod_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
End Class
#End Region	

#Region "Aggregate Clause"
		''' <summary>
		''' Created lazily once per entity, following the same pattern as Where.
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
<ComVisible(False)> _
Public class AggregateClause

    Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub
		
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
    <ComVisible(False)> _
    Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Every read creates a new AggregateParameter and adds it to the Query with no table name,
		''' unlike where parameters, so repeated reads add repeated aggregates.
		''' </summary>
		Public ReadOnly Property Codigo_tipprod() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_tipprod, Parameters.Codigo_tipprod)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_tipprod() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_tipprod, Parameters.Descricao_tipprod)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_tipprod() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_tipprod, Parameters.Anexos_tipprod)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_tipprod() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_tipprod, Parameters.AtInat_tipprod)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first AggregateParameter so repeated reads refer to one registered aggregate.
		''' </summary>
		Public ReadOnly Property Codigo_tipprod() As AggregateParameter
			Get
				If _Codigo_tipprod_W Is Nothing Then
					_Codigo_tipprod_W = TearOff.Codigo_tipprod
				End If
				Return _Codigo_tipprod_W
			End Get
		End Property

		Public ReadOnly Property Descricao_tipprod() As AggregateParameter
			Get
				If _Descricao_tipprod_W Is Nothing Then
					_Descricao_tipprod_W = TearOff.Descricao_tipprod
				End If
				Return _Descricao_tipprod_W
			End Get
		End Property

		Public ReadOnly Property Anexos_tipprod() As AggregateParameter
			Get
				If _Anexos_tipprod_W Is Nothing Then
					_Anexos_tipprod_W = TearOff.Anexos_tipprod
				End If
				Return _Anexos_tipprod_W
			End Get
		End Property

		Public ReadOnly Property AtInat_tipprod() As AggregateParameter
			Get
				If _AtInat_tipprod_W Is Nothing Then
					_AtInat_tipprod_W = TearOff.AtInat_tipprod
				End If
				Return _AtInat_tipprod_W
			End Get
		End Property

		Private _Codigo_tipprod_W As AggregateParameter = Nothing
		Private _Descricao_tipprod_W As AggregateParameter = Nothing
		Private _Anexos_tipprod_W As AggregateParameter = Nothing
		Private _AtInat_tipprod_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query in the same step,
		''' keeping both sides in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_tipprod_W = Nothing
		_Descricao_tipprod_W = Nothing
		_Anexos_tipprod_W = Nothing
		_AtInat_tipprod_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
End Class
	
#End Region	

#Region "Join Functions"
#Region "JoinClause"
''' <summary>
''' Esta classe foi usada para isolar os parametros do Join do código 
''' descuidado do usuário.
''' </summary>
<ComVisible(False)> _
Public Class JoinClause
'################# V. 2.7
    Public Sub New(ByVal JParameter As JoinParameter)
        Me._joinparameter = JParameter
    End Sub
    ''' <summary>
    ''' All conditions and result columns set through this wrapper are stored in this JoinParameter,
    ''' not in the wrapper, so they survive when the wrapper is discarded.
    ''' </summary>
    Private _joinparameter As JoinParameter
    Private _tearOff As TearOffJoinParameter
    ''' <summary>
    ''' Built once per JoinClause over the same JoinParameter.
    ''' </summary>
    Public ReadOnly Property TearOff() As TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = New TearOffJoinParameter(Me._joinparameter)
            End If

            Return _tearOff
        End Get
    End Property

    ''' <summary>
    ''' Forwards to the JoinParameter's list of columns taken from the joined table.
    ''' </summary>
    Public Sub AddResultColumn(ByVal ColumnName As String)
        _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
        _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' Empties the condition dictionary and drops the cached conditions together, so the next read
    ''' of a column property creates and registers a new condition.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        _joinparameter.JoinConditions.Clear()
        _Codigo_tipprod_J = Nothing
        _Descricao_tipprod_J = Nothing
        _Anexos_tipprod_J = Nothing
        _AtInat_tipprod_J = Nothing
    End Sub
    ''' <summary>
    ''' Returns the condition for the given column, creating and registering it only if its key is
    ''' not present yet.
    ''' </summary>
    Public Function AddJoinCondition(
ByVal FromJoinClause As JoinClause,
ByVal ColumnParameter As Parameter,
Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal
) As JoinCondition
        Dim result As JoinCondition
        Dim key As String
        If FromJoinClause Is Nothing Then
            ' Without a source clause the key is the bare column name, for example
            ' "@Codigo_tipprod" becomes "Codigo_tipprod".
            key = ColumnParameter.Name.Replace("@", "")
        Else
            ' With a source clause the key is qualified by that clause's alias, for example alias
            ' T2 gives "[T2].[Codigo_tipprod]".
            key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
        End If

        ' An existing condition for the key is returned as it stands, so the Operand passed on a
        ' later call for the same key is not applied.
        If _joinparameter.JoinConditions.ContainsKey(key) Then
            result = _joinparameter.JoinConditions(key)
        Else
            result = New JoinCondition(key, ColumnParameter, "", Operand, False)
            _joinparameter.AddJoinCondition(result)
        End If
        Return result
    End Function
'$$$ fim V. 2.7
#Region "JoinParameters TearOff"
    ''' <summary>
    ''' Caches the condition from TearOff for this JoinClause instance only.
    ''' </summary>
    Public ReadOnly Property Codigo_tipprod() As JoinCondition
        Get
            If _Codigo_tipprod_J Is Nothing Then
                _Codigo_tipprod_J = TearOff.Codigo_tipprod
            End If
            Return _Codigo_tipprod_J
        End Get
    End Property

    Public ReadOnly Property Descricao_tipprod() As JoinCondition
        Get
            If _Descricao_tipprod_J Is Nothing Then
                _Descricao_tipprod_J = TearOff.Descricao_tipprod
            End If
            Return _Descricao_tipprod_J
        End Get
    End Property

    Public ReadOnly Property Anexos_tipprod() As JoinCondition
        Get
            If _Anexos_tipprod_J Is Nothing Then
                _Anexos_tipprod_J = TearOff.Anexos_tipprod
            End If
            Return _Anexos_tipprod_J
        End Get
    End Property

    Public ReadOnly Property AtInat_tipprod() As JoinCondition
        Get
            If _AtInat_tipprod_J Is Nothing Then
                _AtInat_tipprod_J = TearOff.AtInat_tipprod
            End If
            Return _AtInat_tipprod_J
        End Get
    End Property

    Private _Codigo_tipprod_J As JoinCondition = Nothing
    Private _Descricao_tipprod_J As JoinCondition = Nothing
    Private _Anexos_tipprod_J As JoinCondition = Nothing
    Private _AtInat_tipprod_J As JoinCondition = Nothing
#End Region


#Region "JoinParameter TearOff's"
    <ComVisible(False)> _
    Public Class TearOffJoinParameter
        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub

        ''' <summary>
        ''' Looks up by the bare column name, which equals the key AddJoinCondition produces with no
        ''' source clause, so both routes share one condition for the column.
        ''' </summary>
        Public ReadOnly Property Codigo_tipprod() As JoinCondition
            Get
                Dim jc As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_tipprod) Then
                    jc = _clause.JoinConditions(ColumnNames.Codigo_tipprod)
                Else
                    ' New conditions use Equal and carry "TipologiaProducao" as their table name.
                    jc = New JoinCondition(ColumnNames.Codigo_tipprod, Parameters.Codigo_tipprod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipologiaProducao")
                    _clause.AddJoinCondition(jc)
                End If

                Return jc
            End Get
        End Property

        Public ReadOnly Property Descricao_tipprod() As JoinCondition
            Get
                Dim jc As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_tipprod) Then
                    jc = _clause.JoinConditions(ColumnNames.Descricao_tipprod)
                Else
                    jc = New JoinCondition(ColumnNames.Descricao_tipprod, Parameters.Descricao_tipprod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipologiaProducao")
                    _clause.AddJoinCondition(jc)
                End If

                Return jc
            End Get
        End Property

        Public ReadOnly Property Anexos_tipprod() As JoinCondition
            Get
                Dim jc As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_tipprod) Then
                    jc = _clause.JoinConditions(ColumnNames.Anexos_tipprod)
                Else
                    jc = New JoinCondition(ColumnNames.Anexos_tipprod, Parameters.Anexos_tipprod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipologiaProducao")
                    _clause.AddJoinCondition(jc)
                End If

                Return jc
            End Get
        End Property

        Public ReadOnly Property AtInat_tipprod() As JoinCondition
            Get
                Dim jc As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_tipprod) Then
                    jc = _clause.JoinConditions(ColumnNames.AtInat_tipprod)
                Else
                    jc = New JoinCondition(ColumnNames.AtInat_tipprod, Parameters.AtInat_tipprod, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TipologiaProducao")
                    _clause.AddJoinCondition(jc)
                End If

                Return jc
            End Get
        End Property


        Private _clause As JoinParameter
    End Class
#End Region


End Class
#End Region 'JoinClause
<ComVisible(False)> _
Public Class JoinsProxy
    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
 
    ''' <summary>
    ''' Each lookup wraps the stored JoinParameter in a new JoinClause, so caches held by a
    ''' JoinClause do not carry over between lookups, though the conditions stay in the
    ''' JoinParameter. Returns Nothing for an unknown alias.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        Get
            If Me.Contains(JoinedAlias) Then
                Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
                Return Nothing
            End If
        End Get

    End Property


End Class

    ''' <summary>
    ''' Created once and handed to Query.SetJoins on first access, so joins added through this proxy
    ''' are the ones the Query sees.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing
	
#End Region	

		''' <summary>
		''' Produces, for the four parameters, "INSERT INTO [TipologiaProducao]
		''' ([Codigo_tipprod],[Descricao_tipprod],[Anexos_tipprod],[AtInat_tipprod]) VALUES
		''' (?,?,?,?)".
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
			Dim cmd As Command = New Command()
			'### V. 2.7

			Dim nomesParametros As StringBuilder = New StringBuilder()

			Dim values As StringBuilder = New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText

			' The parameter order set by CreateParameters fixes both the column list and the order
			' of the positional placeholders.
			Me.CreateParameters(cmd)

			Dim p As Parameter
			For Each p in cmd.Parameters
				nomesParametros.Append("[")
				nomesParametros.Append(p.Name.Replace("@", ""))
				nomesParametros.Append("],")

				' Placeholders are positional "?" markers, so the values bind by their order in
				' cmd.Parameters, not by name.
				values.Append("?,")
			Next
			' ToString(0, Length - 1) drops the trailing comma from each list, which requires at
			' least one parameter; CreateParameters always appends four.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, nomesParametros.ToString(0, nomesParametros.Length - 1), values.ToString(0, values.Length - 1) )
			'$$$ Fim 2.7
			Return cmd
		End Function


		Protected Overrides Function GetUpdateCommand() As Command
				Dim cmd As Command = New Command()
				cmd.CommandType = CommandTypeEnum.adCmdText
				Me.CreateParameters(cmd)
				' The UPDATE text comes from GetSQLUpdate over the same four parameters used for
				' INSERT.
				cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

			return cmd
		End Function

		Protected Overrides Function GetDeleteCommand() As Command
''##### Versão 2.5
			Dim sbDelete As StringBuilder = New StringBuilder()

			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText
			' Only the key parameter is appended, because the DELETE needs nothing beyond the key
			' predicate.
			cmd.Parameters.Append(Parameters.Codigo_tipprod)
			' CommandText starts with the declaration text for the key parameter, and the DELETE
			' statement is appended after it on the next line, so that order must be kept.
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()
''#####Fim 2.5

 			Return cmd
		End Function

		''' <summary>
		''' The append order here is the column order of the INSERT and the binding order of its
		''' placeholders.
		''' </summary>
		Private Sub CreateParameters( ByVal cmd As Command )
			
			cmd.Parameters.Append(Parameters.Codigo_tipprod)
			
			cmd.Parameters.Append(Parameters.Descricao_tipprod)
			
			cmd.Parameters.Append(Parameters.Anexos_tipprod)
			
			cmd.Parameters.Append(Parameters.AtInat_tipprod)
			
		End Sub


		Protected Overrides Function GetPrimaryKeyFields() As String()
			' Codigo_tipprod is the only key column returned for the table.
			return New string() { _TipologiaProducao.ColumnNames.Codigo_tipprod }
		End Function

		''' <summary>
		''' Moves the cursor to a zero-based row, clamped to the ends. With RowCount 5, Index 9
		''' gives Rewind plus 4 MoveNext calls (the last row), Index 2 gives 2 moves, and Index 0 or
		''' below just rewinds. With no rows, the first branch runs a loop of zero iterations.
		''' </summary>
		Public Sub Item(Index As Integer)
			Dim i As Integer
			If Index >= Me.RowCount Then
				Me.Rewind()
				For i = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next
			Elseif Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i = 0 To Index-1
					Me.MoveNext()
				Next
			End If
		End Sub
		'$$$ Fim 2.7

		#Region "Valida Dados"

	''' <summary>
	''' Rethrowing with Throw keeps the original stack trace of any validation error.
	''' </summary>
	Private Sub ValidaDados(objTipologiaProducaoInfo As TipologiaProducaoInfo)
		Try
			ValidaDadosNotNull(objTipologiaProducaoInfo)

		Catch ex As Exception 
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Codigo_tipprod As String)
	End Sub

	''' <summary>
	''' Only Nothing counts as missing, so an empty string passes. With both values missing, the
	''' text passed to ExceptionValoresInvalidos is "Codigo_tipprod,Descricao_tipprod," including
	''' the trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(objTipologiaProducaoInfo As TipologiaProducaoInfo)
		Dim strDados As String = ""
		Try
			If objTipologiaProducaoInfo.Codigo_tipprod Is Nothing Then strDados += "Codigo_tipprod,"
			If objTipologiaProducaoInfo.Descricao_tipprod Is Nothing Then strDados += "Descricao_tipprod,"

			If strDados<> "" Then
				Throw new ExceptionValoresInvalidos("",strDados)
			End If

		Catch ex As Exception 
			Throw
		End Try
	End Sub
	#End Region

	#Region "AddNew(n-Tier)"
'####### V.2.6
	Public Overloads Sub AddNew(objTipologiaProducaoInfo As TipologiaProducaoInfo)
		Try
			ValidaDados(objTipologiaProducaoInfo)
			' With rows already loaded, the key is searched in memory first, so an existing key
			' does not get a second row.
			If Me.RowCount <> 0 Then
			'Até o momento, a classe Genérica sempre utiliza 
			'a chave primária para poder inserir na base de dados
			'este trecho do código "varre" a tabela em memória
			'para saber se o registro já existe, #flwk#

				Me.FindByPrimaryKey(objTipologiaProducaoInfo)
				' When the key is found the view stays on that row, and the assignments below
				' overwrite it in memory instead of adding a row.
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded there is nothing to search, so a row is always added.
				MyBase.AddNew()
			End If
			' The assignments go to whichever row is current, either the new one or the one found
			' by key.
			Codigo_tipprod=objTipologiaProducaoInfo.Codigo_tipprod
			Descricao_tipprod=objTipologiaProducaoInfo.Descricao_tipprod
		' A null in the info object is copied as a database null rather than as the type's default
		' value.
		IF (objTipologiaProducaoInfo.IsColumnNull(objTipologiaProducaoInfo.ColumnNames.Anexos_tipprod ) ) Then 
			Me.SetColumnNull(objTipologiaProducaoInfo.ColumnNames.Anexos_tipprod )
		Else 
			Anexos_tipprod=objTipologiaProducaoInfo.Anexos_tipprod
		End If
		IF (objTipologiaProducaoInfo.IsColumnNull(objTipologiaProducaoInfo.ColumnNames.AtInat_tipprod ) ) Then 
			Me.SetColumnNull(objTipologiaProducaoInfo.ColumnNames.AtInat_tipprod )
		Else 
			AtInat_tipprod=objTipologiaProducaoInfo.AtInat_tipprod
		End If
		'$$$ Fim V.2.6
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Insert(objTipologiaProducaoInfo As TipologiaProducaoInfo)
		Try
			ValidaDados(objTipologiaProducaoInfo)
			' Runs the same not-null check as AddNew before handing the object to the base Insert.
			MyBase.Insert(objTipologiaProducaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Alter"
	Public Sub Alter(objTipologiaProducaoInfo As TipologiaProducaoInfo)
		Try
			ValidaDados(objTipologiaProducaoInfo)
			' Validated the same way before the base Alter runs.
			MyBase.Alter(objTipologiaProducaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region


#Region "Delete"
	Public Sub Delete(Codigo_tipprod As String)
		Try
			ValidaDelete(Codigo_tipprod)
			' Only the key is filled in before delegating to the overload that takes an info
			' object.
			Dim objTipologiaProducaoInfo as New TipologiaProducaoInfo()
			objTipologiaProducaoInfo.Codigo_tipprod=Codigo_tipprod
			Delete(objTipologiaProducaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(objTipologiaProducaoInfo As TipologiaProducaoInfo)
	Dim objTipologiaProducao as new TipologiaProducao()
		Try
			ValidaDelete(objTipologiaProducaoInfo.Codigo_tipprod)
			' After the base Delete, the matching row is also removed from the rows held in
			' memory, if any are loaded.
			MyBase.Delete(objTipologiaProducaoInfo)			
		'########## Versão 2.5
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro() 'Correção #FLWK#	
				' Correçao #flwk-2952#
				Dim info As TipologiaProducaoInfo = New TipologiaProducaoInfo()
				info.Codigo_tipprod = objTipologiaProducaoInfo.Codigo_tipprod
				Me.FindByPrimaryKey(info)
				If Me.DefaultView.EOF = False Then
					' AcceptChanges follows the view delete so the removed row does not remain as
					' a pending change in memory.
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
				' The search and row removal run between ArmazenarPosicaoEFiltro and
				' RestaurarPosicaoFiltro.
				Me.RestaurarPosicaoFiltro() 'Correção #FLWK#	
			End If
		'########## Fim V 2.5
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

	''' <summary>
	''' Values are copied only when the view is at neither EOF nor BOF. Optional columns that are
	''' null are left unset on the returned object.
	''' </summary>
	Public Function GetInfoData() As TipologiaProducaoInfo 
		' Outside a valid row the object is returned with every field at its default.
		Dim objTipologiaProducaoInfo as New TipologiaProducaoInfo()
			If  Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			' The code and description are copied without a null check, unlike the two optional
			' columns below.
			objTipologiaProducaoInfo.Codigo_tipprod = Me.Codigo_tipprod
			objTipologiaProducaoInfo.Descricao_tipprod = Me.Descricao_tipprod
			If Not Me.IsColumnNull(ColumnNames.Anexos_tipprod ) Then
				objTipologiaProducaoInfo.Anexos_tipprod = Me.Anexos_tipprod
			End If
			If Not Me.IsColumnNull(ColumnNames.AtInat_tipprod ) Then
				objTipologiaProducaoInfo.AtInat_tipprod = Me.AtInat_tipprod
			End If
			End If

		Return objTipologiaProducaoInfo
	End Function

	<ComVisible(False)> _
	Public Class Parameters 
	
		''' <summary>
		''' Each read calls CriaADODBAParameter anew; the name without "@" must match the column
		''' name, because INSERT and join keys strip the "@" to get it.
		''' </summary>
		Public Shared ReadOnly Property Codigo_tipprod As Parameter
			Get
				' VarChar of length 30 for the key.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_tipprod", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_tipprod As Parameter
			Get
				' VarChar of length 200.
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_tipprod", System.Data.SqlDbType.VarChar, 200)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_tipprod As Parameter
			Get
				' TinyInt, with size 0 passed because the type has a fixed size.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_tipprod", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_tipprod As Parameter
			Get
				' Bit, with size 0 for the fixed-size type.
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_tipprod", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

	End Class


	''' <summary>
		''' Retorna um Vetor de colunas dos Campos do Objeto
		''' </summary>
		<ComVisible(False)> _
		Public Class ColumnNames
		
					''' <summary>
					''' These constants must stay equal to the parameter names without "@", because
					''' TearOffJoinParameter looks conditions up by these values while
					''' AddJoinCondition builds keys from the parameter names.
					''' </summary>
					Public Const Codigo_tipprod As String = "Codigo_tipprod"
		
					Public Const Descricao_tipprod As String = "Descricao_tipprod"
		
					Public Const Anexos_tipprod As String = "Anexos_tipprod"
		
					Public Const AtInat_tipprod As String = "AtInat_tipprod"
		
		End Class
	''' <summary>
	''' Retorna um Objeto que permita enumerar os campos do Objeto
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class TipologiaProducaoColumnNames
		
			''' <summary>
			''' ColumnNames is ComVisible(False), so this ComClass, returned by ColumnNamesCOM,
			''' gives COM callers the same names as read-only properties; each string must match the
			''' constant of the same name.
			''' </summary>
			Public ReadOnly Property Codigo_tipprod As String
				Get
					Return "Codigo_tipprod"
				End Get
			End Property
		
			Public ReadOnly Property Descricao_tipprod As String
				Get
					Return "Descricao_tipprod"
				End Get
			End Property
		
			Public ReadOnly Property Anexos_tipprod As String
				Get
					Return "Anexos_tipprod"
				End Get
			End Property
		
			Public ReadOnly Property AtInat_tipprod As String
				Get
					Return "AtInat_tipprod"
				End Get
			End Property
		
	End Class

End Class
