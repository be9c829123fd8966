' Maps the ObraParametroProposta table onto a recordset-backed entity whose current row is read
' and written through typed properties and through string properties that turn an empty text into
' NULL. Nested clause classes register WHERE, aggregate and join parameters on the inherited Query
' object, and each of them caches the parameter it creates per column so that repeated reads do
' not register it twice. The insert and update commands share one ordered parameter list built by
' CreateParameters, while key lookups and deletes use the three key columns Dias_opp, Empresa_opp
' and Obra_opp. Methods taking an info object first check required text fields through ValidaDados
' and then hand the object to the base class. GetInfoData copies the current row back into a fresh
' info object. QuerySource, set in the constructor, is the table name in every SQL string built
' here.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

Imports System.Reflection

Public MustInherit Class _ObraParametroProposta
	Inherits SqlClientEntity


       ''' <summary>
       ''' QuerySource must be set before any load or command build, because LoadAll,
       ''' LoadByPrimaryKey and every Get*Command concatenate it as the table name.
       ''' </summary>
       Public Sub New()
           Me.QuerySource = "ObraParametroProposta"
	End Sub		

	''' <summary>
	''' Only forwards to the base class, which appends a row. The overload taking an info object
	''' makes its own base call and then fills the new row's fields.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Parms stays Nothing because the statement has no placeholders. The Boolean returned is
	''' whatever the base LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim Parms As ListDictionary  = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The arguments arrive in Dias, Empresa, Obra order but are registered below in Empresa, Obra,
	''' Dias order. The SQL text is a parameter declaration prefix from the dictionary, then the
	''' SELECT, then the key condition from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(  Dias_opp As Int16 ,   Empresa_opp As Int16 ,   Obra_opp As String  ) As Boolean

           Dim Parms As New ListDictionary()
           Dim Wheres As String = ""
           ' The dictionary maps each parameter object, with its name, type and size, to the value
           ' to bind. The Empresa, Obra, Dias order matches the one GetDeleteCommand appends.
           Parms.Add(_ObraParametroProposta.Parameters.Empresa_opp, Empresa_opp)
           Parms.Add(_ObraParametroProposta.Parameters.Obra_opp, Obra_opp)
           Parms.Add(_ObraParametroProposta.Parameters.Dias_opp, Dias_opp)

		' The prefix is built from the dictionary's parameters, so it must be created after all
		' three Add calls.
		Dim s as System.String = UAUADODBUtil.CriaDeclaracaoParametros(Parms)
           s += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + Wheres
           ' Wheres was still empty when it was appended above, so the key condition reaches the
           ' SQL text only through the s + Wheres concatenation in the return.
           Wheres = GetWherePrimaryKey()

           Return Me.LoadFromSql(s + Wheres, Parms, UAUADODB.CommandTypeEnum.adCmdText)


	End Function

	#Region "Parameters"
       ''' <summary>
       ''' Every getter calls the factory on each read and keeps nothing itself. The same property
       ''' is reused by CreateParameters, GetDeleteCommand and the where, aggregate and join
       ''' tear-offs, so changing a name, type or size here changes all of them.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 

		Public Shared ReadOnly Property Empresa_opp As UAUADODB.Parameter
			Get
				' The name keeps its @ prefix. GetInsertCommand strips it to get the column name,
				' and AddJoinCondition does the same to key its conditions.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_opp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_opp As UAUADODB.Parameter
			Get
				' The size 5 is the VarChar width handed to the factory for the Obra_opp key
				' column.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_opp", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Dias_opp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dias_opp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcRec_opp As UAUADODB.Parameter
			Get
                   ' Unlike its siblings, this one passes an ADODB DataTypeEnum instead of an
                   ' SqlDbType, followed by two numbers, the second a Short literal. It therefore
                   ' goes through a different factory overload.
                   Return UAUADODBUtil.CriaADODBAParameter("@PorcRec_opp", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_opp As UAUADODB.Parameter
			Get
				' The width 8 is the VarChar size given for UsrCad_opp, which ValidaDadosNotNull
				' treats as a required field.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_opp", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_opp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_opp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
       #End Region

       ''' <summary>
       ''' A Static local in an instance method lives once per entity instance. Each entity
       ''' therefore creates its wrapper on the first call and returns that same object afterwards.
       ''' </summary>
       Public Function ColumnNamesCOM() As ObraParametroPropostaColumnNames
           Static _columnNamesCOM As ObraParametroPropostaColumnNames
           If _columnNamesCOM Is Nothing Then
               _columnNamesCOM = New ObraParametroPropostaColumnNames()
           End If
           Return _columnNamesCOM
       End Function

       ''' <summary>
       ''' Exposes the ColumnNames constants as instance properties. It is the only nested class
       ''' here marked as a COM class; the other public nested classes carry ComVisible(False).
       ''' </summary>
       <Microsoft.VisualBasic.ComClass()> _
       Public Class ObraParametroPropostaColumnNames

           Public ReadOnly Property Empresa_opp As System.String
               Get
                   ' Each property returns the matching constant, so these strings and ColumnNames
                   ' can never differ.
                   Return ColumnNames.Empresa_opp
               End Get
           End Property

           Public ReadOnly Property Obra_opp As System.String
               Get
                   Return ColumnNames.Obra_opp
               End Get
           End Property

           Public ReadOnly Property Dias_opp As System.String
               Get
                   Return ColumnNames.Dias_opp
               End Get
           End Property

           Public ReadOnly Property PorcRec_opp As System.String
               Get
                   Return ColumnNames.PorcRec_opp
               End Get
           End Property

           Public ReadOnly Property UsrCad_opp As System.String
               Get
                   Return ColumnNames.UsrCad_opp
               End Get
           End Property

           Public ReadOnly Property DataCad_opp As System.String
               Get
                   Return ColumnNames.DataCad_opp
               End Get
           End Property

       End Class


	#Region "ColumnNames"
       ''' <summary>
       ''' The constants are the same strings used as literals in IsColumnNull, SetColumnNull and
       ''' GetField calls. AddNew also reads them through ColumnNamesCOM to mark nullable columns as
       ''' NULL.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
           Public Const Empresa_opp As String = "Empresa_opp"
           Public Const Obra_opp As String = "Obra_opp"
           Public Const Dias_opp As String = "Dias_opp"
           Public Const PorcRec_opp As String = "PorcRec_opp"
           Public Const UsrCad_opp As String = "UsrCad_opp"
           Public Const DataCad_opp As String = "DataCad_opp"

	End Class
	#End Region	

	#Region "Properties" 
	''' <summary>
	''' Each typed property passes this column's slot in fields, together with its name, to the base
	''' GetField. It then applies the matching typed get or set helper to the result.
	''' </summary>
	Public Overridable Property Empresa_opp As Int16
		Get
               Return Me.GetShort(Me.GetField(fields.Empresa_opp, "Empresa_opp"))
		End Get
		Set(ByVal Value As Int16)
               Me.SetShort(Me.GetField(fields.Empresa_opp, "Empresa_opp"), Value)
		End Set
	End Property

	''' <summary>
	''' Obra_opp is part of the key, together with Dias_opp and Empresa_opp, in GetPrimaryKeyFields
	''' and GetDeleteCommand.
	''' </summary>
	Public Overridable Property Obra_opp As String
		Get
               Return Me.GetString(Me.GetField(fields.Obra_opp, "Obra_opp"))
		End Get
		Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.Obra_opp, "Obra_opp"), Value)
		End Set
	End Property

	Public Overridable Property Dias_opp As Int16
		Get
               Return Me.GetShort(Me.GetField(fields.Dias_opp, "Dias_opp"))
		End Get
		Set(ByVal Value As Int16)
               Me.SetShort(Me.GetField(fields.Dias_opp, "Dias_opp"), Value)
		End Set
	End Property

	''' <summary>
	''' PorcRec_opp and DataCad_opp are the columns that AddNew and GetInfoData handle as nullable.
	''' </summary>
	Public Overridable Property PorcRec_opp As Double
		Get
               Return Me.GetDouble(Me.GetField(fields.PorcRec_opp, "PorcRec_opp"))
		End Get
		Set(ByVal Value As Double)
               Me.SetDouble(Me.GetField(fields.PorcRec_opp, "PorcRec_opp"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_opp As String
		Get
               Return Me.GetString(Me.GetField(fields.UsrCad_opp, "UsrCad_opp"))
		End Get
		Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.UsrCad_opp, "UsrCad_opp"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_opp As DateTime
		Get
               Return Me.GetDateTime(Me.GetField(fields.DataCad_opp, "DataCad_opp"))
		End Get
		Set(ByVal Value As DateTime)
               Me.SetDateTime(Me.GetField(fields.DataCad_opp, "DataCad_opp"), Value)
		End Set
	End Property


	#End Region	

	#Region "String Properties" 

	''' <summary>
	''' The string properties map NULL to String.Empty on read and String.Empty to NULL on write.
	''' For example, assigning "" to s_Dias_opp calls SetColumnNull("Dias_opp"), and s_Dias_opp then
	''' reads back "".
	''' </summary>
	Public Overridable Property s_Empresa_opp As System.String
		Get
               ' The NULL check comes first, so the typed conversion helper never sees a NULL
               ' field.
               If Me.IsColumnNull("Empresa_opp") Then
                   Return String.Empty 
               Else
                   Return Me.GetShortAsString(Me.GetField(fields.Empresa_opp, "Empresa_opp"))
               End If
		End Get
		Set(ByVal Value AS System.String)
               ' In VB, comparing String.Empty with Nothing using = is True. So both an empty
               ' string and Nothing set the column to NULL.
               If String.Empty = value Then
                   Me.SetColumnNull("Empresa_opp")
               Else
                   ' Non-empty text is converted by SetShortAsString and written through the typed
                   ' Empresa_opp setter. It therefore ends in the same field that a direct typed
                   ' assignment would reach.
                   Empresa_opp = Me.SetShortAsString(Value)
               End If
		End Set
	End Property

	Public Overridable Property s_Obra_opp As System.String
		Get
               If Me.IsColumnNull("Obra_opp") Then
                   Return String.Empty 
               Else
                   Return Me.GetStringAsString(Me.GetField(fields.Obra_opp, "Obra_opp"))
               End If
		End Get
		Set(ByVal Value AS System.String)
               If String.Empty = value Then
                   Me.SetColumnNull("Obra_opp")
               Else
                   ' The converted text goes through the Obra_opp setter, so it uses the same
                   ' GetField slot as the typed property.
                   Obra_opp = Me.SetStringAsString(Value)
               End If
		End Set
	End Property

	Public Overridable Property s_Dias_opp As System.String
		Get
               If Me.IsColumnNull("Dias_opp") Then
                   Return String.Empty 
               Else
                   Return Me.GetShortAsString(Me.GetField(fields.Dias_opp, "Dias_opp"))
               End If
		End Get
		Set(ByVal Value AS System.String)
               If String.Empty = value Then
                   Me.SetColumnNull("Dias_opp")
               Else
                   Dias_opp = Me.SetShortAsString(Value)
               End If
		End Set
	End Property

	Public Overridable Property s_PorcRec_opp As System.String
		Get
               If Me.IsColumnNull("PorcRec_opp") Then
                   Return String.Empty 
               Else
                   Return Me.GetDoubleAsString(Me.GetField(fields.PorcRec_opp, "PorcRec_opp"))
               End If
		End Get
		Set(ByVal Value AS System.String)
               If String.Empty = value Then
                   Me.SetColumnNull("PorcRec_opp")
               Else
                   ' The text is turned into a Double by SetDoubleAsString before the typed setter
                   ' stores it.
                   PorcRec_opp = Me.SetDoubleAsString(Value)
               End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_opp As System.String
		Get
               If Me.IsColumnNull("UsrCad_opp") Then
                   Return String.Empty 
               Else
                   Return Me.GetStringAsString(Me.GetField(fields.UsrCad_opp, "UsrCad_opp"))
               End If
		End Get
		Set(ByVal Value AS System.String)
               If String.Empty = value Then
                   Me.SetColumnNull("UsrCad_opp")
               Else
                   UsrCad_opp = Me.SetStringAsString(Value)
               End If
		End Set
	End Property

	Public Overridable Property s_DataCad_opp As System.String
		Get
               If Me.IsColumnNull("DataCad_opp") Then
                   Return String.Empty 
               Else
                   Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_opp, "DataCad_opp"))
               End If
		End Get
		Set(ByVal Value AS System.String)
               If String.Empty = value Then
                   Me.SetColumnNull("DataCad_opp")
               Else
                   ' The text is converted by SetDateTimeAsString and stored through the
                   ' DataCad_opp setter. An empty text instead makes the column NULL.
                   DataCad_opp = Me.SetDateTimeAsString(Value)
               End If
		End Set
	End Property


	#End Region		

	#Region "Where Clause"
	''' <summary>
	''' The clause is created on the first read of Where and then reused, so its cached parameters
	''' survive between reads.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Has two access layers. The column properties cache the first WhereParameter they receive,
	''' while the TearOff properties create and register a new one on every read. Reading
	''' Where.Empresa_opp twice adds one condition; reading Where.TearOff.Empresa_opp twice adds
	''' two.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' The entity is kept so the tear-off can reach its Query and QuerySource through this
		''' private field, which a nested class is allowed to read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off object itself is created once per clause. Only the parameters it hands out
		''' are new on each read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_opp() As WhereParameter
				Get
					' Every tear-off condition starts with the Equal operand and uses the shared
					' parameter definition for type and size. It is added to the entity's Query
					' under QuerySource, and the caller can then adjust the returned object.
					Dim where As WhereParameter = New WhereParameter("Empresa_opp", _ObraParametroProposta.Parameters.Empresa_opp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_opp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obra_opp", _ObraParametroProposta.Parameters.Obra_opp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dias_opp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Dias_opp", _ObraParametroProposta.Parameters.Dias_opp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcRec_opp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcRec_opp", _ObraParametroProposta.Parameters.PorcRec_opp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_opp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_opp", _ObraParametroProposta.Parameters.UsrCad_opp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_opp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_opp", _ObraParametroProposta.Parameters.DataCad_opp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Empresa_opp() As WhereParameter 
			Get
				' Caching here means the first read registers the parameter and later reads return
				' that same registered object.
				If _Empresa_opp_W Is Nothing Then
					_Empresa_opp_W = TearOff.Empresa_opp
				End If
				Return _Empresa_opp_W
			End Get
		End Property

		Public ReadOnly Property Obra_opp() As WhereParameter 
			Get
				If _Obra_opp_W Is Nothing Then
					_Obra_opp_W = TearOff.Obra_opp
				End If
				Return _Obra_opp_W
			End Get
		End Property

		Public ReadOnly Property Dias_opp() As WhereParameter 
			Get
				If _Dias_opp_W Is Nothing Then
					_Dias_opp_W = TearOff.Dias_opp
				End If
				Return _Dias_opp_W
			End Get
		End Property

		Public ReadOnly Property PorcRec_opp() As WhereParameter 
			Get
				If _PorcRec_opp_W Is Nothing Then
					_PorcRec_opp_W = TearOff.PorcRec_opp
				End If
				Return _PorcRec_opp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_opp() As WhereParameter 
			Get
				If _UsrCad_opp_W Is Nothing Then
					_UsrCad_opp_W = TearOff.UsrCad_opp
				End If
				Return _UsrCad_opp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_opp() As WhereParameter 
			Get
				If _DataCad_opp_W Is Nothing Then
					_DataCad_opp_W = TearOff.DataCad_opp
				End If
				Return _DataCad_opp_W
			End Get
		End Property

		''' <summary>
		''' Clears the caches and flushes the Query's where parameters together. Clearing only the
		''' caches would leave old conditions on the Query. Flushing only would make the next read
		''' return a parameter the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Empresa_opp_W = Nothing
			Me._Obra_opp_W = Nothing
			Me._Dias_opp_W = Nothing
			Me._PorcRec_opp_W = Nothing
			Me._UsrCad_opp_W = Nothing
			Me._DataCad_opp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _Empresa_opp_W As WhereParameter = Nothing
		Private _Obra_opp_W As WhereParameter = Nothing
		Private _Dias_opp_W As WhereParameter = Nothing
		Private _PorcRec_opp_W As WhereParameter = Nothing
		Private _UsrCad_opp_W As WhereParameter = Nothing
		Private _DataCad_opp_W As WhereParameter = Nothing
		
		Private _tearOff As TearOffWhereParameter
		Private _entity As BusinessEntity
	End Class

		
	#End Region	

	#Region "Aggregate Clause"

	''' <summary>
	''' Built lazily on the first read and reused after that, in the same way as Where.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	''' <summary>
	''' Follows the same cache-over-tear-off pattern as WhereClause, except that
	''' AddAggregateParameter receives no table name and no operand is set.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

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

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_opp() As AggregateParameter
				Get
					' A new aggregate parameter is created and registered on every tear-off read.
					' Only the column properties below cache one.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_opp", _ObraParametroProposta.Parameters.Empresa_opp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_opp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_opp", _ObraParametroProposta.Parameters.Obra_opp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dias_opp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Dias_opp", _ObraParametroProposta.Parameters.Dias_opp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcRec_opp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcRec_opp", _ObraParametroProposta.Parameters.PorcRec_opp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_opp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_opp", _ObraParametroProposta.Parameters.UsrCad_opp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_opp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_opp", _ObraParametroProposta.Parameters.DataCad_opp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Empresa_opp() As AggregateParameter 
			Get
				If _Empresa_opp_W Is Nothing Then
					_Empresa_opp_W = TearOff.Empresa_opp
				End If
				Return _Empresa_opp_W
			End Get
		End Property

		Public ReadOnly Property Obra_opp() As AggregateParameter 
			Get
				If _Obra_opp_W Is Nothing Then
					_Obra_opp_W = TearOff.Obra_opp
				End If
				Return _Obra_opp_W
			End Get
		End Property

		Public ReadOnly Property Dias_opp() As AggregateParameter 
			Get
				If _Dias_opp_W Is Nothing Then
					_Dias_opp_W = TearOff.Dias_opp
				End If
				Return _Dias_opp_W
			End Get
		End Property

		Public ReadOnly Property PorcRec_opp() As AggregateParameter 
			Get
				If _PorcRec_opp_W Is Nothing Then
					_PorcRec_opp_W = TearOff.PorcRec_opp
				End If
				Return _PorcRec_opp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_opp() As AggregateParameter 
			Get
				If _UsrCad_opp_W Is Nothing Then
					_UsrCad_opp_W = TearOff.UsrCad_opp
				End If
				Return _UsrCad_opp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_opp() As AggregateParameter 
			Get
				If _DataCad_opp_W Is Nothing Then
					_DataCad_opp_W = TearOff.DataCad_opp
				End If
				Return _DataCad_opp_W
			End Get
		End Property

           ''' <summary>
           ''' Resets the six caches and flushes the Query's aggregate parameters in the same call,
           ''' so no cache can point at a parameter that was flushed.
           ''' </summary>
           Public Sub AggregateClauseReset()

               Me._Empresa_opp_W = nothing
               Me._Obra_opp_W = nothing
               Me._Dias_opp_W = nothing
               Me._PorcRec_opp_W = nothing
               Me._UsrCad_opp_W = nothing
               Me._DataCad_opp_W = nothing
               Me._entity.Query.FlushAggregateParameters()

           End Sub

           Private _Empresa_opp_W As AggregateParameter = Nothing
           Private _Obra_opp_W As AggregateParameter = Nothing
           Private _Dias_opp_W As AggregateParameter = Nothing
           Private _PorcRec_opp_W As AggregateParameter = Nothing
           Private _UsrCad_opp_W As AggregateParameter = Nothing
           Private _DataCad_opp_W As AggregateParameter = Nothing
		Private _tearOff As TearOffAggregateParameter
		Private _entity As BusinessEntity
	End Class
		
	#End Region	

	''' <summary>
	''' The INSERT text is derived from the parameter list. Each parameter name without its @
	''' becomes a bracketed column, and each adds one positional ? placeholder. With the six
	''' parameters from CreateParameters this gives ([Empresa_opp],…,[DataCad_opp]) VALUES
	''' (?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
           Dim cmd As UAUADODB.Command = New UAUADODB.Command()
           Dim sfields As System.Text.StringBuilder = new System.Text.StringBuilder()
           Dim svalues As System.Text.StringBuilder = new System.Text.StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

           ' The placeholders are positional, so the parameter order set by CreateParameters is
           ' also the column order. Reordering one without the other would bind values to the
           ' wrong columns.
           CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters
               sfields.Append("[")
               sfields.Append(p.Name.Replace("@", ""))
               sfields.Append("],")
               svalues.Append("?,")
		Next 

           ' ToString(0, Length - 1) drops the trailing comma left by the loop from both lists.
           cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                   Me.QuerySource, _
                   sfields.ToString(0, sfields.Length - 1), _
                   svalues.ToString(0, svalues.Length - 1))

		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' The SET and WHERE text comes from the base GetSQLUpdate, which receives the same six
		' parameters that INSERT uses.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the three key parameters are appended. Their declarations form the start of the command
	''' text, and the DELETE and key condition follow.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sfields As System.Text.StringBuilder = new System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText 
		cmd.Parameters.Append(_ObraParametroProposta.Parameters.Empresa_opp)
		cmd.Parameters.Append(_ObraParametroProposta.Parameters.Obra_opp)
		cmd.Parameters.Append(_ObraParametroProposta.Parameters.Dias_opp)
		' The declaration prefix is built from the parameters already appended, so the three
		' Append calls must come before this line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey() 
		Return cmd
	End Function

	''' <summary>
	''' Defines the one column order shared by the insert and update commands. Adding a column means
	''' adding it here and in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_ObraParametroProposta.Parameters.Empresa_opp)
		cmd.Parameters.Append(_ObraParametroProposta.Parameters.Obra_opp)
		cmd.Parameters.Append(_ObraParametroProposta.Parameters.Dias_opp)
		cmd.Parameters.Append(_ObraParametroProposta.Parameters.PorcRec_opp)
		cmd.Parameters.Append(_ObraParametroProposta.Parameters.UsrCad_opp)
		cmd.Parameters.Append(_ObraParametroProposta.Parameters.DataCad_opp)
	End Sub

	''' <summary>
	''' Returns the three key column names used for key handling, in Dias, Empresa, Obra order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim _fields() As String = { "Dias_opp" ,  "Empresa_opp" ,  "Obra_opp" }
		Return _fields
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward. With RowCount 5,
	''' Index 2 steps twice to the third row. Index 7 steps four times to the last row. Zero or a
	''' negative Index stays on the first row.
	''' </summary>
	Sub Item(Index as Integer)
		Dim _count as Integer
		' Maior que a qtde de linhas, vai pro fim da fila...
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Looping from 0 to RowCount - 2 makes RowCount - 1 moves, which lands on the last
			' row. With no rows the loop does not run.
			For _Count = 0 to MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Exit Sub
		End If
		' CAso seja zero vai pro inicio...
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		Else
			' Qualquer outro valor, vai pro indice passado
			MyBase.Rewind()			
			For _Count = 0 to Index -1
				MyBase.MoveNext()
			Next 
		End If	
	End Sub

	''' <summary>
	''' On first access the proxy is created and handed to Query.SetJoins once. Later reads return
	''' the same registered proxy.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy()
				Me.Query.SetJoins(Me._joins)
			End If
			Return Me._joins
		End Get
	End Property
	''' <summary>
	''' Each indexer read wraps the stored JoinParameter in a new JoinClause and returns Nothing for
	''' an unknown alias. The cached fields of one JoinClause therefore do not carry over to the
	''' next lookup.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
           Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias returns Nothing instead of
				' reaching MyBase.Item.
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class		
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Wraps the JoinParameter directly, so its conditions live on the shared parameter and not
		''' in this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	
		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the where tear-offs, these properties look up an existing condition by column
			''' name before creating one. Repeated reads, even through new JoinClause wrappers,
			''' therefore never add the same column twice.
			''' </summary>
			Public ReadOnly Property Empresa_opp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("Empresa_opp") Then
						' The last argument is the literal table name, not QuerySource.
						' AddJoinCondition below passes Nothing in that position.
						where = New JoinCondition("Empresa_opp", _ObraParametroProposta.Parameters.Empresa_opp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraParametroProposta")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item("Empresa_opp")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_opp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("Obra_opp") Then
						where = New JoinCondition("Obra_opp", _ObraParametroProposta.Parameters.Obra_opp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraParametroProposta")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item("Obra_opp")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Dias_opp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("Dias_opp") Then
						where = New JoinCondition("Dias_opp", _ObraParametroProposta.Parameters.Dias_opp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraParametroProposta")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item("Dias_opp")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property PorcRec_opp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("PorcRec_opp") Then
						where = New JoinCondition("PorcRec_opp", _ObraParametroProposta.Parameters.PorcRec_opp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraParametroProposta")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item("PorcRec_opp")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_opp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("UsrCad_opp") Then
						where = New JoinCondition("UsrCad_opp", _ObraParametroProposta.Parameters.UsrCad_opp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraParametroProposta")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item("UsrCad_opp")
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_opp() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Not Me._clause.JoinConditions.ContainsKey("DataCad_opp") Then
						where = New JoinCondition("DataCad_opp", _ObraParametroProposta.Parameters.DataCad_opp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraParametroProposta")
						Me._clause.AddJoinCondition(where)
					Else
						where = Me._clause.JoinConditions.Item("DataCad_opp")
					End If

					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		Public ReadOnly Property Empresa_opp() As JoinCondition
			Get
				' This cache only spares a dictionary lookup, since the tear-off already returns
				' the stored condition when one exists.
				If Me._Empresa_opp_J Is Nothing Then
					Me._Empresa_opp_J = TearOff.Empresa_opp
				End If
				Return Me._Empresa_opp_J
			End Get
		End Property

		Public ReadOnly Property Obra_opp() As JoinCondition
			Get
				If Me._Obra_opp_J Is Nothing Then
					Me._Obra_opp_J = TearOff.Obra_opp
				End If
				Return Me._Obra_opp_J
			End Get
		End Property

		Public ReadOnly Property Dias_opp() As JoinCondition
			Get
				If Me._Dias_opp_J Is Nothing Then
					Me._Dias_opp_J = TearOff.Dias_opp
				End If
				Return Me._Dias_opp_J
			End Get
		End Property

		Public ReadOnly Property PorcRec_opp() As JoinCondition
			Get
				If Me._PorcRec_opp_J Is Nothing Then
					Me._PorcRec_opp_J = TearOff.PorcRec_opp
				End If
				Return Me._PorcRec_opp_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_opp() As JoinCondition
			Get
				If Me._UsrCad_opp_J Is Nothing Then
					Me._UsrCad_opp_J = TearOff.UsrCad_opp
				End If
				Return Me._UsrCad_opp_J
			End Get
		End Property

		Public ReadOnly Property DataCad_opp() As JoinCondition
			Get
				If Me._DataCad_opp_J Is Nothing Then
					Me._DataCad_opp_J = TearOff.DataCad_opp
				End If
				Return Me._DataCad_opp_J
			End Get
		End Property

		Private _Empresa_opp_J As JoinCondition = Nothing
		Private _Obra_opp_J As JoinCondition = Nothing
		Private _Dias_opp_J As JoinCondition = Nothing
		Private _PorcRec_opp_J As JoinCondition = Nothing
		Private _UsrCad_opp_J As JoinCondition = Nothing
		Private _DataCad_opp_J As JoinCondition = Nothing
		Private _tearOff As TearOffJoinParameter
	
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Forwards to the JoinParameter, so result columns stay attached to the shared join and
		''' not to this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
		    Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		Public Sub ClearResultColumn()
		    Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
			
		''' <summary>
		''' Clears the stored conditions and the six cached references together. A cached condition
		''' left behind would no longer be part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
		    Me._joinparameter.JoinConditions.Clear()
		    Me._Empresa_opp_J = Nothing
		    Me._Obra_opp_J = Nothing
		    Me._Dias_opp_J = Nothing
		    Me._PorcRec_opp_J = Nothing
		    Me._UsrCad_opp_J = Nothing
		    Me._DataCad_opp_J = Nothing
		End Sub
	
           Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
               Dim condition As JoinCondition
               Dim name As String
               If FromJoinClause Is Nothing Then
                   name = ColumnParameter.Name.Replace("@", "")
               Else
                   name = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
               End If

               ' If a condition with this name already exists it is returned unchanged, and the
               ' Operand argument is ignored in that case.
               If Me._joinparameter.JoinConditions.ContainsKey(name) Then
                   condition = Me._joinparameter.JoinConditions.Item(name)
               Else
                   condition = new JoinCondition(name, ColumnParameter, "", Operand, False, Nothing, Nothing)
                   Me._joinparameter.AddJoinCondition(condition)
               End If
               Return condition
           End Function

       End Class		

       ''' <summary>
       ''' Runs the not-null check. The bare Throw rethrows the same exception with its stack trace
       ''' kept.
       ''' </summary>
       Private Sub ValidaDados(objObraParametroPropostaInfo AS ObraParametroPropostaInfo)

           Try
               ValidaDadosNotNull(objObraParametroPropostaInfo)

           Catch ex As Exception
               Throw
           End Try

       End Sub

       Private Sub ValidaDELETE(Dias_opp As Int16, Empresa_opp As Int16, Obra_opp As String)
       End Sub
       ''' <summary>
       ''' Procedimento que Válida os dados para evitar NULOS.
       ''' </summary>
       ''' <param name="objObraParametroPropostaInfo">objeto que que é comparado.</param>
       Private Sub ValidaDadosNotNull(objObraParametroPropostaInfo As ObraParametroPropostaInfo)

           ' Collects the names of missing required text fields, each followed by a comma. If both
           ' are Nothing the text is "Obra_opp,UsrCad_opp,", and it becomes the second argument of
           ' ExceptionValoresInvalidos.
           Dim _campos as String
           _campos = ""

           Try
               ' Only Obra_opp and UsrCad_opp are checked. The Int16, Double and DateTime fields
               ' cannot be Nothing here, and an empty string passes this test.
               If objObraParametroPropostaInfo.Obra_opp Is Nothing Then
                   _campos = _campos + "Obra_opp,"
               End If
               If objObraParametroPropostaInfo.UsrCad_opp Is Nothing Then
                   _campos = _campos + "UsrCad_opp,"
               End If

               If _campos <> "" Then
                   Throw New ExceptionValoresInvalidos("", _campos)
               End If

           Catch ex As Exception
               Throw
           End Try

       End Sub

       ''' <summary>
       ''' Inserts or overwrites in memory. With rows loaded it searches for the info's key: EOF
       ''' means no match and a row is appended, otherwise the found row becomes current and is
       ''' overwritten. With no rows loaded a new row is always appended.
       ''' </summary>
       Public Overloads Sub AddNew(objObraParametroPropostaInfo as ObraParametroPropostaInfo)

           Try
               ValidaDados(objObraParametroPropostaInfo)
                   
               If MyBase.RowCount <> 0 Then

                   MyBase.FindByPrimaryKey(objObraParametroPropostaInfo)

                   ' When the key is found, the cursor stays on that row, so the assignments below
                   ' replace its values instead of adding a second row with the same key.
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If

               Else
                   MyBase.AddNew()
               End If

               Empresa_opp = objObraParametroPropostaInfo.Empresa_opp                
               Obra_opp = objObraParametroPropostaInfo.Obra_opp                
               Dias_opp = objObraParametroPropostaInfo.Dias_opp                
			' The nullable columns copy NULL as NULL, using the info's own column names. Otherwise
			' the typed property would store the info's default value.
			If objObraParametroPropostaInfo.IsColumnNull(objObraParametroPropostaInfo.ColumnNames().PorcRec_opp) Then
				MyBase.SetColumnNull(objObraParametroPropostaInfo.ColumnNames().PorcRec_opp)
			Else
				PorcRec_opp = objObraParametroPropostaInfo.PorcRec_opp
			End If
               UsrCad_opp = objObraParametroPropostaInfo.UsrCad_opp                
			If objObraParametroPropostaInfo.IsColumnNull(objObraParametroPropostaInfo.ColumnNames().DataCad_opp) Then
				MyBase.SetColumnNull(objObraParametroPropostaInfo.ColumnNames().DataCad_opp)
			Else
				DataCad_opp = objObraParametroPropostaInfo.DataCad_opp
			End If

           Catch ex As Exception
               Throw
           End Try

       End Sub

       ''' <summary>
       ''' Validation runs before the base Insert, so an info with a missing required field never
       ''' reaches it.
       ''' </summary>
       Public Sub Insert(objObraParametroPropostaInfo As ObraParametroPropostaInfo)

           Try
               ValidaDados(objObraParametroPropostaInfo) 
               MyBase.Insert(objObraParametroPropostaInfo)
	
           Catch ex As Exception
               Throw
           End Try

       End Sub

       ''' <summary>
       ''' Validates with the same not-null rules as Insert before the base Alter.
       ''' </summary>
       Public Sub Alter(objObraParametroPropostaInfo As ObraParametroPropostaInfo)

           Try
               ValidaDados(objObraParametroPropostaInfo) 
               MyBase.Alter(objObraParametroPropostaInfo)
	
           Catch ex As Exception
               Throw
           End Try

       End Sub


       ''' <summary>
       ''' Builds an info that holds only the three key values and deletes through the info
       ''' overload. The other fields keep their defaults and are not used by that path.
       ''' </summary>
       Public Sub Delete(Dias_opp As Int16, Empresa_opp As Int16, Obra_opp As String)

           Try
               ValidaDELETE(Dias_opp, Empresa_opp, Obra_opp)
               Dim info As ObraParametroPropostaInfo = new ObraParametroPropostaInfo()
               info.Empresa_opp = Empresa_opp
               info.Obra_opp = Obra_opp
               info.Dias_opp = Dias_opp
               Delete(info) 

           Catch ex As Exception
               Throw
           End Try
			
       End Sub

       ''' <summary>
       ''' Deletes through the base class and then removes the same key from the loaded rows so they
       ''' match. The saved position and filter are restored after the local delete.
       ''' </summary>
       Public Sub Delete(objObraParametroPropostaInfo As ObraParametroPropostaInfo)
           Dim _Repositorio AS New ObraParametroProposta()

           Try
               ValidaDELETE(objObraParametroPropostaInfo.Dias_opp, objObraParametroPropostaInfo.Empresa_opp, objObraParametroPropostaInfo.Obra_opp) 
               MyBase.Delete(objObraParametroPropostaInfo)

               ' With no rows loaded there is nothing to sync. The early exit happens before
               ' ArmazenarPosicaoEFiltro, so the store and restore calls stay paired.
               If MyBase.RowCount = 0 Then
                   Exit Sub
               End If

               MyBase.ArmazenarPosicaoEFiltro()

               ' The search uses a new info carrying only the key fields.
               Dim infoPK AS new ObraParametroPropostaInfo
               infoPK.Empresa_opp = objObraParametroPropostaInfo.Empresa_opp 
               infoPK.Obra_opp = objObraParametroPropostaInfo.Obra_opp 
               infoPK.Dias_opp = objObraParametroPropostaInfo.Dias_opp 
               MyBase.FindByPrimaryKey(infoPK)

               If Not Me.DefaultView.EOF Then
                   ' Deletes only the current row found by the search and accepts that change for
                   ' the current row alone, leaving other pending edits as they are.
                   Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                   Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
               End If

               MyBase.RestaurarPosicaoFiltro()

           Catch ex As Exception
               Throw
           End Try

       End Sub

       Public Function GetInfoData() As ObraParametroPropostaInfo
           Dim info AS new ObraParametroPropostaInfo()

           ' The fields are copied only when there is a current row, that is, when the view is
           ' at neither BOF nor EOF. Otherwise an info with default values is returned.
           If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
                   
               info.Empresa_opp = Empresa_opp                
               info.Obra_opp = Obra_opp                
               info.Dias_opp = Dias_opp                

               ' A NULL column leaves info's value at its default.
               If Not MyBase.IsColumnNull("PorcRec_opp") Then
                   info.PorcRec_opp = PorcRec_opp
               End If                

               ' UsrCad_opp, like the three key fields, is copied without a NULL check.
               ' ValidaDadosNotNull treats it as required.
               info.UsrCad_opp = UsrCad_opp                

               If Not MyBase.IsColumnNull("DataCad_opp") Then
                   info.DataCad_opp = DataCad_opp
               End If                

           End If

           Return info

       End Function

       ''' <summary>
       ''' Holds one Field slot per column. Every typed property passes its slot to GetField, and
       ''' all slots start as Nothing.
       ''' </summary>
       Private fields As New MyFields()
       Private _aggregateClause As AggregateClause = Nothing
       Private _joins As JoinsProxy = Nothing

       ''' <summary>
       ''' A private holder with one UAUADODB.Field property for each of the six columns, named like
       ''' the columns.
       ''' </summary>
       Private Class MyFields
           Public Property Empresa_opp As UAUADODB.Field
           Public Property Obra_opp As UAUADODB.Field
           Public Property Dias_opp As UAUADODB.Field
           Public Property PorcRec_opp As UAUADODB.Field
           Public Property UsrCad_opp As UAUADODB.Field
           Public Property DataCad_opp As UAUADODB.Field

       End Class
   End Class
