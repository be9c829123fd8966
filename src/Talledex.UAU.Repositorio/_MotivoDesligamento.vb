' Maps the MotivoDesligamento table to an entity built on SqlClientEntity: typed and string
' properties read and write the current row's columns, and the Load, AddNew, Insert, Alter and
' Delete methods move rows between the table and the loaded result set. SQL text is built from
' QuerySource and from ADO parameters made by the shared Parameters class, whose names and order
' decide the INSERT column list and the key used by SELECT and DELETE. The Where, Aggregate and
' Joins members lazily create helper objects that register filter, aggregate and join conditions
' on the base Query, so those conditions pile up until the matching reset or clear call.
' MotivoDesligamentoInfo objects carry a row's six values in and out, and ValidaDados checks them
' before any write.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB  'Alteração realizada para utilização de querytable com filtros dinâmicos

''' <summary>
''' One instance tracks one loaded result set and its current row, and owns the lazily created
''' where, aggregate and joins helpers, the MyFields slots and the COM column-name object.
''' </summary>
Public MustInherit Class _MotivoDesligamento
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name placed in every statement built here and used when where
		' conditions are registered, so changing it redirects all of them together.
		Me.QuerySource = "MotivoDesligamento"
	End Sub

	''' <summary>
	''' Only forwards to the base. It is declared Overloads so that the AddNew overload taking an
	''' info object can sit beside it.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		' The statement has no placeholders, so the parameter list is passed as Nothing. The table
		' name is concatenated without brackets here, unlike the other statements in this class.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The key value goes into a single VarChar(2) parameter. Text declaring that parameter comes
	''' first, then SELECT * FROM [table] WHERE, and last the base's primary-key condition. The
	''' Boolean that LoadFromSql returns is passed straight back.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_MotDes As String) As Boolean
		Dim paramList As ListDictionary = New ListDictionary
		Dim whereSQL As String = ""
		paramList.Add(Parameters.Codigo_MotDes, Codigo_MotDes)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' whereSQL is still empty at this point, so the text ends right after WHERE; the key
		' condition is joined on in the return statement below.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSQL
		whereSQL = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql + whereSQL, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the COM column-name object on first call and returns that same instance on every
	''' later call.
	''' </summary>
	Public Function ColumnNamesCOM() As MotivoDesligamentoColumnNames
		If ado Is Nothing Then
			ado = New MotivoDesligamentoColumnNames
		End If
		Return ado
	End Function

	Private ado As MotivoDesligamentoColumnNames

#Region "Where Clause"
	''' <summary>
	''' Holds one Field slot per column, and every slot starts as Nothing. Each typed property hands
	''' its slot and its column name to the base GetField, so these slots are the only per-column
	''' state this class keeps for row access.
	''' </summary>
	Private Class MyFields
		Private _Codigo_MotDes As UAUADODB.Field = Nothing
		Public Property Codigo_MotDes() As UAUADODB.Field
			Get
				Return Me._Codigo_MotDes
				
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Codigo_MotDes = Value
				
			End Set
		End Property
		Private _DescMotivo_MotDes As UAUADODB.Field = Nothing
		Public Property DescMotivo_MotDes() As UAUADODB.Field
			Get
				Return Me._DescMotivo_MotDes
				
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._DescMotivo_MotDes = Value
				
			End Set
		End Property
		Private _Descricao_MotDes As UAUADODB.Field = Nothing
		Public Property Descricao_MotDes() As UAUADODB.Field
			Get
				Return Me._Descricao_MotDes
				
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Descricao_MotDes = Value
				
			End Set
		End Property
		Private _DataAlt_MotDes As UAUADODB.Field = Nothing
		Public Property DataAlt_MotDes() As UAUADODB.Field
			Get
				Return Me._DataAlt_MotDes
				
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._DataAlt_MotDes = Value
				
			End Set
		End Property
		Private _UsrAlt_MotDes As UAUADODB.Field = Nothing
		Public Property UsrAlt_MotDes() As UAUADODB.Field
			Get
				Return Me._UsrAlt_MotDes
				
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._UsrAlt_MotDes = Value
				
			End Set
		End Property
		Private _AtInat_MotDes As UAUADODB.Field = Nothing
		Public Property AtInat_MotDes() As UAUADODB.Field
			Get
				Return Me._AtInat_MotDes
				
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._AtInat_MotDes = Value
				
			End Set
		End Property
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
			
		End Sub
		
		''' <summary>
		''' The tear-off is created once per WhereClause and reused. Unlike the cached properties
		''' below, its members register a new condition on every read.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
				
			End Sub
		
	
			''' <summary>
			''' Each read creates a new Equal WhereParameter for this column and adds it to the
			''' Query. Reading it twice therefore registers two conditions, which is how a caller
			''' can place more than one condition on the same column.
			''' </summary>
			Public ReadOnly Property Codigo_MotDes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_MotDes, Parameters.Codigo_MotDes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescMotivo_MotDes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescMotivo_MotDes, Parameters.DescMotivo_MotDes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_MotDes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_MotDes, Parameters.Descricao_MotDes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_MotDes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_MotDes, Parameters.DataAlt_MotDes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MotDes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_MotDes, Parameters.UsrAlt_MotDes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_MotDes() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_MotDes, Parameters.AtInat_MotDes, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers one condition through the tear-off and caches it. Later reads
		''' return that same object, so setting its value several times still leaves a single
		''' condition for this column.
		''' </summary>
		Public ReadOnly Property Codigo_MotDes() As WhereParameter 
			Get
				If Me._Codigo_MotDes_W Is Nothing Then
					Me._Codigo_MotDes_W = TearOff.Codigo_MotDes
				End If
				Return Me._Codigo_MotDes_W
			End Get
		End Property

		Public ReadOnly Property DescMotivo_MotDes() As WhereParameter 
			Get
				If Me._DescMotivo_MotDes_W Is Nothing Then
					Me._DescMotivo_MotDes_W = TearOff.DescMotivo_MotDes
				End If
				Return Me._DescMotivo_MotDes_W
			End Get
		End Property

		Public ReadOnly Property Descricao_MotDes() As WhereParameter 
			Get
				If Me._Descricao_MotDes_W Is Nothing Then
					Me._Descricao_MotDes_W = TearOff.Descricao_MotDes
				End If
				Return Me._Descricao_MotDes_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_MotDes() As WhereParameter 
			Get
				If Me._DataAlt_MotDes_W Is Nothing Then
					Me._DataAlt_MotDes_W = TearOff.DataAlt_MotDes
				End If
				Return Me._DataAlt_MotDes_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MotDes() As WhereParameter 
			Get
				If Me._UsrAlt_MotDes_W Is Nothing Then
					Me._UsrAlt_MotDes_W = TearOff.UsrAlt_MotDes
				End If
				Return Me._UsrAlt_MotDes_W
			End Get
		End Property

		Public ReadOnly Property AtInat_MotDes() As WhereParameter 
			Get
				If Me._AtInat_MotDes_W Is Nothing Then
					Me._AtInat_MotDes_W = TearOff.AtInat_MotDes
				End If
				Return Me._AtInat_MotDes_W
			End Get
		End Property

		''' <summary>
		''' The cache fields must be cleared together with the flush. If they were kept, the next
		''' read would return a parameter that is no longer in the Query, and its filter would
		''' silently have no effect.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Codigo_MotDes_W = Nothing
			Me._DescMotivo_MotDes_W = Nothing
			Me._Descricao_MotDes_W = Nothing
			Me._DataAlt_MotDes_W = Nothing
			Me._UsrAlt_MotDes_W = Nothing
			Me._AtInat_MotDes_W = Nothing
				Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
		Private _Codigo_MotDes_W As WhereParameter = Nothing
		Private _DescMotivo_MotDes_W As WhereParameter = Nothing
		Private _Descricao_MotDes_W As WhereParameter = Nothing
		Private _DataAlt_MotDes_W As WhereParameter = Nothing
		Private _UsrAlt_MotDes_W As WhereParameter = Nothing
		Private _AtInat_MotDes_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' The where helper is created on first use with this entity as its owner, and then reused for
	''' the lifetime of the entity.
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
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause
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

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Codigo_MotDes() As AggregateParameter
				Get
					' Each read adds a new AggregateParameter for this column to the Query. The
					' cached property below is the way to get a single shared instance.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_MotDes, Parameters.Codigo_MotDes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescMotivo_MotDes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescMotivo_MotDes, Parameters.DescMotivo_MotDes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_MotDes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_MotDes, Parameters.Descricao_MotDes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_MotDes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_MotDes, Parameters.DataAlt_MotDes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MotDes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_MotDes, Parameters.UsrAlt_MotDes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_MotDes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_MotDes, Parameters.AtInat_MotDes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the aggregate parameter from its first read, so repeated reads refer to one
		''' aggregate on this column.
		''' </summary>
		Public ReadOnly Property Codigo_MotDes() As AggregateParameter 
			Get
				If Me._Codigo_MotDes_W Is Nothing Then
					Me._Codigo_MotDes_W = TearOff.Codigo_MotDes
				End If
				Return Me._Codigo_MotDes_W
			End Get
		End Property

		Public ReadOnly Property DescMotivo_MotDes() As AggregateParameter 
			Get
				If Me._DescMotivo_MotDes_W Is Nothing Then
					Me._DescMotivo_MotDes_W = TearOff.DescMotivo_MotDes
				End If
				Return Me._DescMotivo_MotDes_W
			End Get
		End Property

		Public ReadOnly Property Descricao_MotDes() As AggregateParameter 
			Get
				If Me._Descricao_MotDes_W Is Nothing Then
					Me._Descricao_MotDes_W = TearOff.Descricao_MotDes
				End If
				Return Me._Descricao_MotDes_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_MotDes() As AggregateParameter 
			Get
				If Me._DataAlt_MotDes_W Is Nothing Then
					Me._DataAlt_MotDes_W = TearOff.DataAlt_MotDes
				End If
				Return Me._DataAlt_MotDes_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MotDes() As AggregateParameter 
			Get
				If Me._UsrAlt_MotDes_W Is Nothing Then
					Me._UsrAlt_MotDes_W = TearOff.UsrAlt_MotDes
				End If
				Return Me._UsrAlt_MotDes_W
			End Get
		End Property

		Public ReadOnly Property AtInat_MotDes() As AggregateParameter 
			Get
				If Me._AtInat_MotDes_W Is Nothing Then
					Me._AtInat_MotDes_W = TearOff.AtInat_MotDes
				End If
				Return Me._AtInat_MotDes_W
			End Get
		End Property

		''' <summary>
		''' Clears the six cached parameters together with the Query's aggregate list, for the same
		''' reason as WhereClauseReset: a stale cached parameter would no longer be part of the
		''' query.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Codigo_MotDes_W = Nothing
		Me._DescMotivo_MotDes_W = Nothing
		Me._Descricao_MotDes_W = Nothing
		Me._DataAlt_MotDes_W = Nothing
		Me._UsrAlt_MotDes_W = Nothing
		Me._AtInat_MotDes_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Codigo_MotDes_W As AggregateParameter = Nothing
		Private _DescMotivo_MotDes_W As AggregateParameter = Nothing
		Private _Descricao_MotDes_W As AggregateParameter = Nothing
		Private _DataAlt_MotDes_W As AggregateParameter = Nothing
		Private _UsrAlt_MotDes_W As AggregateParameter = Nothing
		Private _AtInat_MotDes_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first use and bound to this entity, then reused.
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

	''' <summary>
	''' Builds a positional INSERT. Each parameter name with its @ removed becomes a bracketed
	''' column, and each parameter adds one ? placeholder, so the values line up with cmd.Parameters
	''' by order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Dim sbFields As StringBuilder = New StringBuilder
        Dim sbParams As StringBuilder = New StringBuilder

        CreateParameters( cmd )

        for each p As UAUADODB.Parameter In cmd.Parameters
            sbFields.Append("[")
            ' For example, @Codigo_MotDes becomes [Codigo_MotDes],, and the trailing comma is cut
            ' off below.
            sbFields.Append(p.Name.Replace("@",""))
            sbFields.Append("],")
            sbParams.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the last comma from each list. With the six parameters
        ' this yields ([Codigo_MotDes],…,[AtInat_MotDes]) VALUES (?,?,?,?,?,?). If there were no
        ' parameters the length would be -1, so CreateParameters must always add at least one.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParams.ToString(0, sbParams.Length - 1))
        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters( cmd )

		' All six parameters are passed to the base GetSQLUpdate, which produces the statement
		' text from them.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim whereSQL As StringBuilder = New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameter is added, so the DELETE binds exactly one value.
        cmd.Parameters.Append(Parameters.Codigo_MotDes)

        ' Text derived from the command's parameters starts the statement, and the DELETE is
        ' appended after it. Assigning first and appending second keeps that order.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function


    ''' <summary>
    ''' This order sets the INSERT column order and the order of the positional values. Any column
    ''' added, removed or moved here changes both together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Codigo_MotDes)
		cmd.Parameters.Append(Parameters.DescMotivo_MotDes)
		cmd.Parameters.Append(Parameters.Descricao_MotDes)
		cmd.Parameters.Append(Parameters.DataAlt_MotDes)
		cmd.Parameters.Append(Parameters.UsrAlt_MotDes)
		cmd.Parameters.Append(Parameters.AtInat_MotDes)

    End Sub

	''' <summary>
	''' There is a single key column. LoadByPrimaryKey and GetDeleteCommand supply only the
	''' Codigo_MotDes parameter next to the base's key condition.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Codigo_MotDes"}
	End Function

#Region "MyMembers"
	Private fields As MyFields = new MyFields()
#End Region

#Region "ColumnNames"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		Public Const Codigo_MotDes As String = "Codigo_MotDes"
		Public Const DescMotivo_MotDes As String = "DescMotivo_MotDes"
		Public Const Descricao_MotDes As String = "Descricao_MotDes"
		Public Const DataAlt_MotDes As String = "DataAlt_MotDes"
		Public Const UsrAlt_MotDes As String = "UsrAlt_MotDes"
		Public Const AtInat_MotDes As String = "AtInat_MotDes"

	End Class
#End Region

#Region "ColumnNamesCOM"
<ComClass()> _
Public Class MotivoDesligamentoColumnNames

	Public ReadOnly Property Codigo_MotDes() As String
		Get
			Return "Codigo_MotDes"
		End Get
	End Property

	Public ReadOnly Property DescMotivo_MotDes() As String
		Get
			Return "DescMotivo_MotDes"
		End Get
	End Property

	Public ReadOnly Property Descricao_MotDes() As String
		Get
			Return "Descricao_MotDes"
		End Get
	End Property

	Public ReadOnly Property DataAlt_MotDes() As String
		Get
			Return "DataAlt_MotDes"
		End Get
	End Property

	Public ReadOnly Property UsrAlt_MotDes() As String
		Get
			Return "UsrAlt_MotDes"
		End Get
	End Property

	Public ReadOnly Property AtInat_MotDes() As String
		Get
			Return "AtInat_MotDes"
		End Get
	End Property

End Class
#End Region	

#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
		
		Public shared ReadOnly Property Codigo_MotDes() As UAUADODB.Parameter
			Get
				' VarChar of size 2, the same size used for the key in LoadByPrimaryKey and
				' GetDeleteCommand.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_MotDes", SqlDbType.VarChar, 2)
			End Get
		End Property
		
		Public shared ReadOnly Property DescMotivo_MotDes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescMotivo_MotDes", SqlDbType.VarChar, 80)
			End Get
		End Property
		
		Public shared ReadOnly Property Descricao_MotDes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_MotDes", SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public shared ReadOnly Property DataAlt_MotDes() As UAUADODB.Parameter
			Get
				' DateTime and TinyInt parameters pass a size of 0, while each VarChar passes its
				' column length (80, 255, 8).
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_MotDes", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public shared ReadOnly Property UsrAlt_MotDes() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_MotDes", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public shared ReadOnly Property AtInat_MotDes() As UAUADODB.Parameter
			Get
				' TinyInt, matching the Byte type of the AtInat_MotDes property.
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_MotDes", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
#End Region	

#Region "Properties" 
		''' <summary>
		''' Typed access to the current row. Each column's getter and setter pass that column's
		''' MyFields slot and its ColumnNames constant to the base helpers, so the value always
		''' comes from the row the cursor is on.
		''' </summary>
		Public Overridable Property Codigo_MotDes As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Codigo_MotDes, ColumnNames.Codigo_MotDes))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Codigo_MotDes, ColumnNames.Codigo_MotDes), Value)
			End Set
		End Property

		Public Overridable Property DescMotivo_MotDes As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.DescMotivo_MotDes, ColumnNames.DescMotivo_MotDes))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.DescMotivo_MotDes, ColumnNames.DescMotivo_MotDes), Value)
			End Set
		End Property

		Public Overridable Property Descricao_MotDes As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_MotDes, ColumnNames.Descricao_MotDes))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Descricao_MotDes, ColumnNames.Descricao_MotDes), Value)
			End Set
		End Property

		''' <summary>
		''' Read and written through the base DateTime helpers. The s_DataAlt_MotDes property below
		''' gives the text form.
		''' </summary>
		Public Overridable Property DataAlt_MotDes As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_MotDes, ColumnNames.DataAlt_MotDes))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_MotDes, ColumnNames.DataAlt_MotDes), Value)
			End Set
		End Property

		Public Overridable Property UsrAlt_MotDes As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_MotDes, ColumnNames.UsrAlt_MotDes))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_MotDes, ColumnNames.UsrAlt_MotDes), Value)
			End Set
		End Property

		''' <summary>
		''' Byte-typed, so a value outside 0 to 255 cannot be assigned through this property.
		''' </summary>
		Public Overridable Property AtInat_MotDes As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_MotDes, ColumnNames.AtInat_MotDes))
			End Get
			Set
				MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_MotDes, ColumnNames.AtInat_MotDes), Value)
			End Set
		End Property


	''' <summary>
	''' The s_ properties map database null to and from the empty string. A null column reads as "",
	''' and assigning "" writes null, so for example setting "" and then reading gives "" again with
	''' the column null underneath.
	''' </summary>
	Public Overridable Property s_Codigo_MotDes() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Codigo_MotDes) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_MotDes, ColumnNames.Codigo_MotDes))
			End If
		End Get
		Set
			' Only the exact empty string is treated as null; any other text is converted by the
			' base helper and goes through the typed property.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Codigo_MotDes)
			Else
				Me.Codigo_MotDes = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescMotivo_MotDes() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DescMotivo_MotDes) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescMotivo_MotDes, ColumnNames.DescMotivo_MotDes))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DescMotivo_MotDes)
			Else
				Me.DescMotivo_MotDes = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_MotDes() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descricao_MotDes) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_MotDes, ColumnNames.Descricao_MotDes))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_MotDes)
			Else
				Me.Descricao_MotDes = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Reads a DateTime as text through GetDateTimeAsString. On write, text other than "" is
	''' converted by SetDateTimeAsString before it reaches the DateTime property.
	''' </summary>
	Public Overridable Property s_DataAlt_MotDes() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_MotDes) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_MotDes, ColumnNames.DataAlt_MotDes))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_MotDes)
			Else
				Me.DataAlt_MotDes = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_MotDes() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_MotDes) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_MotDes, ColumnNames.UsrAlt_MotDes))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_MotDes)
			Else
				Me.UsrAlt_MotDes = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writing text other than "" passes through SetByteAsString into the Byte property.
	''' </summary>
	Public Overridable Property s_AtInat_MotDes() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_MotDes) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_MotDes, ColumnNames.AtInat_MotDes))
			End If
		End Get
		Set
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_MotDes)
			Else
				Me.AtInat_MotDes = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


#End Region	

	#Region "Item"
	''' <summary>
	''' Positions are zero-based and the cursor always starts again from the first row. For example,
	''' Index 2 means Rewind followed by two MoveNext calls, which lands on the third row. An Index
	''' of RowCount or higher moves RowCount - 1 times, which leaves the cursor on the last row.
	''' Zero and negative values stay on the first row.
	''' </summary>
	Public Sub Item(Byval Index as Integer)

		' With no rows loaded, RowCount is 0, so any Index of zero or more takes this branch. The
		' loop runs from 0 to -2, which is no iterations, and only Rewind happens.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The bound RowCount - 2 gives RowCount - 1 moves. For example, with 4 rows the loop
			' runs 0 to 2, three MoveNext calls, which ends on row index 3.
			For i as Integer = 0 to MyBase.RowCount- 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub
    #End Region
    'Alteração realizada para utilização de querytable com filtros dinâmicos
    #Region "Joins"
    ''' <summary>
    ''' The joins list is created on first access and passed to Query.SetJoins just once, so the
    ''' query and this property share one list object from then on.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = new JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
    #End Region
    'Alteração realizada para utilização de querytable com filtros dinâmicos
    #Region "JoinClause"

    ''' <summary>
    ''' A thin wrapper over one JoinParameter. JoinsProxy builds a new wrapper on every lookup, so
    ''' its cached _J fields live only as long as that wrapper, while the conditions themselves are
    ''' stored in the JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
			
		End Sub

        ''' <summary>
        ''' The tear-off works on the JoinParameter directly and looks each condition up in
        ''' JoinConditions by column name, so repeated reads return the stored condition instead of
        ''' adding a new one.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property


        ''' <summary>
        ''' Adds a column from the joined table to the result columns. ClearResultColumn undoes all
        ''' such additions.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached properties together, so a later read builds
        ''' a fresh condition instead of returning one that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_MotDes_J = Nothing
            Me._DescMotivo_MotDes_J = Nothing
            Me._Descricao_MotDes_J = Nothing
            Me._DataAlt_MotDes_J = Nothing
            Me._UsrAlt_MotDes_J = Nothing
            Me._AtInat_MotDes_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition whose key is the column name. It returns the existing
        ''' condition when that key is already present, so calling it twice with the same inputs
        ''' yields one condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnName As String
            Dim result As JoinCondition
            ' With no source clause the key is the bare column name, for example Codigo_MotDes.
            ' With a source clause whose alias is M it becomes [M].[Codigo_MotDes], so the same
            ' column joined from two aliases gives two separate conditions.
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                result = Me._joinparameter.JoinConditions.Item(columnName)
            Else
                ' Conditions made here pass Nothing in the last argument, where the tear-off
                ' properties pass "MotivoDesligamento".
                result = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(result)
            End If
            Return result

        End Function

		''' <summary>
		''' Cached per wrapper. Through a new wrapper, the tear-off still finds the same stored
		''' condition by its column key.
		''' </summary>
		Public ReadOnly Property Codigo_MotDes() As JoinCondition
			Get
				If Me._Codigo_MotDes_J Is Nothing Then
					Me._Codigo_MotDes_J = TearOff.Codigo_MotDes
				End If
				Return Me._Codigo_MotDes_J
			End Get
		End Property

		Public ReadOnly Property DescMotivo_MotDes() As JoinCondition
			Get
				If Me._DescMotivo_MotDes_J Is Nothing Then
					Me._DescMotivo_MotDes_J = TearOff.DescMotivo_MotDes
				End If
				Return Me._DescMotivo_MotDes_J
			End Get
		End Property

		Public ReadOnly Property Descricao_MotDes() As JoinCondition
			Get
				If Me._Descricao_MotDes_J Is Nothing Then
					Me._Descricao_MotDes_J = TearOff.Descricao_MotDes
				End If
				Return Me._Descricao_MotDes_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_MotDes() As JoinCondition
			Get
				If Me._DataAlt_MotDes_J Is Nothing Then
					Me._DataAlt_MotDes_J = TearOff.DataAlt_MotDes
				End If
				Return Me._DataAlt_MotDes_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MotDes() As JoinCondition
			Get
				If Me._UsrAlt_MotDes_J Is Nothing Then
					Me._UsrAlt_MotDes_J = TearOff.UsrAlt_MotDes
				End If
				Return Me._UsrAlt_MotDes_J
			End Get
		End Property

		Public ReadOnly Property AtInat_MotDes() As JoinCondition
			Get
				If Me._AtInat_MotDes_J Is Nothing Then
					Me._AtInat_MotDes_J = TearOff.AtInat_MotDes
				End If
				Return Me._AtInat_MotDes_J
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Codigo_MotDes() As JoinCondition
				Get
					Dim result As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_MotDes) Then
						result = Me._clause.JoinConditions.Item(ColumnNames.Codigo_MotDes)
					Else
						result = New JoinCondition(ColumnNames.Codigo_MotDes, Parameters.Codigo_MotDes, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoDesligamento")
						Me._clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property DescMotivo_MotDes() As JoinCondition
				Get
					Dim result As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescMotivo_MotDes) Then
						result = Me._clause.JoinConditions.Item(ColumnNames.DescMotivo_MotDes)
					Else
						result = New JoinCondition(ColumnNames.DescMotivo_MotDes, Parameters.DescMotivo_MotDes, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoDesligamento")
						Me._clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property Descricao_MotDes() As JoinCondition
				Get
					Dim result As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_MotDes) Then
						result = Me._clause.JoinConditions.Item(ColumnNames.Descricao_MotDes)
					Else
						result = New JoinCondition(ColumnNames.Descricao_MotDes, Parameters.Descricao_MotDes, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoDesligamento")
						Me._clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property DataAlt_MotDes() As JoinCondition
				Get
					Dim result As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_MotDes) Then
						result = Me._clause.JoinConditions.Item(ColumnNames.DataAlt_MotDes)
					Else
						result = New JoinCondition(ColumnNames.DataAlt_MotDes, Parameters.DataAlt_MotDes, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoDesligamento")
						Me._clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MotDes() As JoinCondition
				Get
					Dim result As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_MotDes) Then
						result = Me._clause.JoinConditions.Item(ColumnNames.UsrAlt_MotDes)
					Else
						result = New JoinCondition(ColumnNames.UsrAlt_MotDes, Parameters.UsrAlt_MotDes, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoDesligamento")
						Me._clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Public ReadOnly Property AtInat_MotDes() As JoinCondition
				Get
					Dim result As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_MotDes) Then
						result = Me._clause.JoinConditions.Item(ColumnNames.AtInat_MotDes)
					Else
						result = New JoinCondition(ColumnNames.AtInat_MotDes, Parameters.AtInat_MotDes, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoDesligamento")
						Me._clause.AddJoinCondition(result)
					End If
					Return result
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

        Private _Codigo_MotDes_J as JoinCondition = Nothing
		Private _DescMotivo_MotDes_J as JoinCondition = Nothing
		Private _Descricao_MotDes_J as JoinCondition = Nothing
		Private _DataAlt_MotDes_J as JoinCondition = Nothing
		Private _UsrAlt_MotDes_J as JoinCondition = Nothing
		Private _AtInat_MotDes_J as JoinCondition = Nothing

        Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class


    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) = True Then
					Return New JoinClause(MyBase.Item(JoinedAlias))	
				Else
					Return Nothing
				End If		
			End Get
		End Property
	End Class
	#End Region
    'Alteração realizada para utilização de querytable com filtros dinâmicos
    #Region "Validações Campos"
    ''' <summary>
    ''' Runs every check before a write. Any exception is rethrown unchanged, so AddNew, Insert and
    ''' Alter stop before they touch the row or the base.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMotivoDesligamentoInfo As MotivoDesligamentoInfo)
		Try

			ValidaDadosNotNull(objMotivoDesligamentoInfo)


		Catch ex As Exception : Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Codigo_MotDes As String)
		Try
			
		Catch ex As Exception : Throw
		End Try
	End Sub

	''' <summary>
	''' Collects the names of every missing value instead of stopping at the first one. For example,
	''' a missing code and a missing user give "Codigo_MotDes,UsrAlt_MotDes," including the trailing
	''' comma. AtInat_MotDes is not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objMotivoDesligamentoInfo As MotivoDesligamentoInfo)
		Dim sNulos As String = ""
		Try

			If objMotivoDesligamentoInfo.Codigo_MotDes Is Nothing Then sNulos &= "Codigo_MotDes,"
			If objMotivoDesligamentoInfo.DescMotivo_MotDes Is Nothing Then sNulos &= "DescMotivo_MotDes,"
			If objMotivoDesligamentoInfo.Descricao_MotDes Is Nothing Then sNulos &= "Descricao_MotDes,"
			' A date literal with only a time means midnight of 1/1/0001, which is the default
			' DateTime value, so a date that was never set counts as missing.
			If objMotivoDesligamentoInfo.DataAlt_MotDes = #12:00:00 AM# Then sNulos &= "DataAlt_MotDes,"
			If objMotivoDesligamentoInfo.UsrAlt_MotDes Is Nothing Then sNulos &= "UsrAlt_MotDes,"
			' Raised only when at least one name was collected, and the list of names goes to the
			' exception.
			If sNulos <> "" Then Throw New ExceptionValoresInvalidos("", sNulos)
			
		Catch ex As Exception : Throw
		End Try
	End Sub
    'Alteração realizada para utilização de querytable com filtros dinâmicos
    #End Region	
    #Region "Add-Update-Delete-GetInfoData"
    ''' <summary>
    ''' After validation, this either reuses an existing loaded row or adds a new one, and then
    ''' copies all six values into it. Converting RowCount to Boolean means zero rows skip the
    ''' search and always add.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMotivoDesligamentoInfo As MotivoDesligamentoInfo)
		Try
			Me.ValidaDados(objMotivoDesligamentoInfo)
			'Procura antes de inserir. Se já existir, atualiza
			If MyBase.RowCount Then
				
				' Looks for the info object's key among the loaded rows. EOF after the search
				' means no match, so a new row is added; otherwise the found row becomes current
				' and is overwritten below.
				MyBase.FindByPrimaryKey(objMotivoDesligamentoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
				
			Else
				MyBase.AddNew()
			End If			
 			' The assignments go to whatever row is current, so they must come after the row is
 			' chosen above.
 			Me.Codigo_MotDes = objMotivoDesligamentoInfo.Codigo_MotDes
			Me.DescMotivo_MotDes = objMotivoDesligamentoInfo.DescMotivo_MotDes
			Me.Descricao_MotDes = objMotivoDesligamentoInfo.Descricao_MotDes
			Me.DataAlt_MotDes = objMotivoDesligamentoInfo.DataAlt_MotDes
			Me.UsrAlt_MotDes = objMotivoDesligamentoInfo.UsrAlt_MotDes
			Me.AtInat_MotDes = objMotivoDesligamentoInfo.AtInat_MotDes
		Catch ex As Exception : Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so invalid data throws ExceptionValoresInvalidos before the base Insert is
	''' called.
	''' </summary>
	Public Sub Insert(ByVal objMotivoDesligamentoInfo As MotivoDesligamentoInfo)
		Try
			Me.ValidaDados(objMotivoDesligamentoInfo)
			MyBase.Insert(objMotivoDesligamentoInfo)
			
		Catch ex As Exception : Throw
		End Try
	End Sub

	''' <summary>
	''' The same order as Insert: validation, and only then the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objMotivoDesligamentoInfo As MotivoDesligamentoInfo)
		Try
			Me.ValidaDados(objMotivoDesligamentoInfo)
			MyBase.Alter(objMotivoDesligamentoInfo)
			
		Catch ex As Exception : Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the key and hands it to the overload that takes an info
	''' object, so both Delete entry points share one path.
	''' </summary>
	Public Sub Delete(ByVal Codigo_MotDes As String) 
		Try
			Me.ValidaDELETE(Codigo_MotDes)
			Dim objMotivoDesligamentoInfo As MotivoDesligamentoInfo = New MotivoDesligamentoInfo
			objMotivoDesligamentoInfo.Codigo_MotDes = Codigo_MotDes
			
			Me.Delete(objMotivoDesligamentoInfo)
			
		Catch ex As Exception : Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then also removes the matching row from the loaded set so that the
	''' in-memory data agrees with the table.
	''' </summary>
	Public Sub Delete(ByVal objMotivoDesligamentoInfo As MotivoDesligamentoInfo)
		Dim objMotivoDesligamento As MotivoDesligamento = New MotivoDesligamento
		Try
			Me.ValidaDELETE(objMotivoDesligamentoInfo.Codigo_MotDes)
			
			MyBase.Delete(objMotivoDesligamentoInfo)
			' Runs only when rows are loaded. The saved position and filter are restored after the
			' search, so the caller's cursor and filter are the same as before the call.
			If (MyBase.RowCount) Then
				MyBase.ArmazenarPosicaoEFiltro()
				
				Dim objMotivoDesligamentoInfoT As MotivoDesligamentoInfo = New MotivoDesligamentoInfo
				objMotivoDesligamentoInfoT.Codigo_MotDes = objMotivoDesligamentoInfo.Codigo_MotDes
				' The search uses a separate info object that carries only the key.
				MyBase.FindByPrimaryKey(objMotivoDesligamentoInfoT)
				If (Not Me.DefaultView.EOF) Then
					' Deleting from the view and then calling AcceptChanges removes the row from
					' the loaded set.
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
				' This must run after the search, which moves the cursor and changes the filter,
				' so callers see their earlier state again.
				MyBase.RestaurarPosicaoFiltro()
				
			End If
			
		Catch ex As Exception : Throw
		End Try
	End Sub

	Public Function GetInfoData() As MotivoDesligamentoInfo
		' A new object is returned on each call. Changing it does not change the loaded row, and
		' the row only changes when the object is passed back to AddNew, Insert or Alter.
		Dim objMotivoDesligamentoInfo As MotivoDesligamentoInfo = New MotivoDesligamentoInfo
		' The condition is false when the view is at BOF or EOF, that is, when there is no
		' current row. In that case the returned object keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
				objMotivoDesligamentoInfo.Codigo_MotDes = Me.Codigo_MotDes
				objMotivoDesligamentoInfo.DescMotivo_MotDes = Me.DescMotivo_MotDes
				objMotivoDesligamentoInfo.Descricao_MotDes = Me.Descricao_MotDes
				objMotivoDesligamentoInfo.DataAlt_MotDes = Me.DataAlt_MotDes
				objMotivoDesligamentoInfo.UsrAlt_MotDes = Me.UsrAlt_MotDes
				objMotivoDesligamentoInfo.AtInat_MotDes = Me.AtInat_MotDes
		End If
		Return objMotivoDesligamentoInfo
	End Function
	#End Region	

End Class
