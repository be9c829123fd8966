' Maps rows of the NotaFiscalLoteNFe table onto a recordset-backed entity. Each of the six columns
' is exposed as a typed property and as an s_ string property, in which an empty string stands for
' a database null. Rows are read through LoadAll or LoadByPrimaryKey. AddNew, Insert, Alter and
' Delete first validate an NotaFiscalLoteNFeInfo object and then hand off to the base entity,
' while the GetInsertCommand, GetUpdateCommand and GetDeleteCommand overrides build the
' parameterised SQL for those operations. Filters, aggregates and joins are built through lazily
' created clause objects that register parameters on the entity's shared Query. The constructor
' must set QuerySource first, because the SELECT, INSERT and DELETE text and the where
' registrations all read it.
Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports System.Reflection

Imports System.Text
Imports Talledex.UAU.DAL

Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' The column properties are Overridable, and each s_ setter writes through them, so a derived
''' class that overrides a typed setter also sees writes made through the string form.
''' </summary>
Public MustInherit Class _NotaFiscalLoteNFe
	Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New() 
        ' QuerySource doubles as the table name in the generated SQL and as the source name under
        ' which where parameters are registered.
        Me.QuerySource = "NotaFiscalLoteNFe"
    End Sub

	''' <summary>
	''' This override only defers to the base. The AddNew overload further down calls MyBase.AddNew
	''' directly, so it does not pass through here.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub

	
	''' <summary>
	''' Passes a Nothing parameter list and returns the base loader's Boolean. Unlike the other
	''' statements in this file, the table name is not bracketed here.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
		
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_nfle As Int32) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim sqlWhere as String = ""

		
		' The ListDictionary key is the Parameter object read from Parameters.Num_nfle, paired
		' with the requested key value.
		parms.Add(Parameters.Num_nfle, Num_nfle)

		
		' The text built from parms goes in front of the SELECT, so the command runs it first.
		Dim sqlEntrada as String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		
		

		' sqlWhere is still empty at this point, so only "...WHERE " is appended. The key
		' predicate is fetched on the next line and appended in the LoadFromSql call, giving
		' declarations + "SELECT * FROM [NotaFiscalLoteNFe] WHERE " + the primary-key predicate.
		sqlEntrada = sqlEntrada & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
		
		sqlWhere = MyBase.GetWherePrimaryKey

		Return MyBase.LoadFromSql(sqlEntrada + sqlWhere, parms, CommandTypeEnum.adCmdText)

	End Function

	Private _columnNames As NotaFiscalLoteNFeColumnNames

	''' <summary>
	''' Creates one NotaFiscalLoteNFeColumnNames on first call and returns that same instance
	''' afterwards. This gives COM clients instance properties in place of the ColumnNames
	''' constants, which are hidden from COM.
	''' </summary>
	Public Function ColumnNamesCOM() As NotaFiscalLoteNFeColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New NotaFiscalLoteNFeColumnNames()
		End If

		Return _columnNames

	End Function

	''' <summary>
	''' Each typed accessor hands GetField its MyFields slot together with the column name, then
	''' reads or writes the value through the base typed getter or setter.
	''' </summary>
	Public Overridable Property Num_nfle As Int32 
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.m_fields.Num_nfle, "Num_nfle"))
		End Get
		Set (ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.m_fields.Num_nfle, "Num_nfle"), Value)
		End Set
	End Property

	Public Overridable Property NumLote_nfle As Int32 
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.m_fields.NumLote_nfle, "NumLote_nfle"))
		End Get
		Set (ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.m_fields.NumLote_nfle, "NumLote_nfle"), Value)
		End Set
	End Property

	Public Overridable Property DataEnvio_nfle As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.m_fields.DataEnvio_nfle, "DataEnvio_nfle"))
		End Get
		Set (ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.m_fields.DataEnvio_nfle, "DataEnvio_nfle"), Value)
		End Set
	End Property

	Public Overridable Property NumRecibo_nfle As String 
		Get
			Return MyBase.GetString(MyBase.GetField(Me.m_fields.NumRecibo_nfle, "NumRecibo_nfle"))
		End Get
		Set (ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.m_fields.NumRecibo_nfle, "NumRecibo_nfle"), Value)
		End Set
	End Property

	Public Overridable Property ObsRetorno_nfle As String 
		Get
			Return MyBase.GetString(MyBase.GetField(Me.m_fields.ObsRetorno_nfle, "ObsRetorno_nfle"))
		End Get
		Set (ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.m_fields.ObsRetorno_nfle, "ObsRetorno_nfle"), Value)
		End Set
	End Property

	Public Overridable Property Usrcad_nfle As String 
		Get
			Return MyBase.GetString(MyBase.GetField(Me.m_fields.Usrcad_nfle, "Usrcad_nfle"))
		End Get
		Set (ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.m_fields.Usrcad_nfle, "Usrcad_nfle"), Value)
		End Set
	End Property


	''' <summary>
	''' A null column reads back as String.Empty. On write, an empty string clears the column to
	''' null. Because VB string "=" treats Nothing as "", assigning Nothing also sets null. Any
	''' other text, such as "42", is converted by SetIntegerAsString and stored through Num_nfle.
	''' </summary>
	Public Overridable Property s_Num_nfle As String 
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_nfle) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.m_fields.Num_nfle, "Num_nfle"))
			End If

		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_nfle)
				
			Else
				' The write goes through the Overridable typed property, whereas the getter above
				' reads the field through the base directly.
				Me.Num_nfle = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumLote_nfle As String 
		Get
			If MyBase.IsColumnNull(ColumnNames.NumLote_nfle) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.m_fields.NumLote_nfle, "NumLote_nfle"))
			End If

		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumLote_nfle)
				
			Else
				Me.NumLote_nfle = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same empty-to-null rule holds for the date. Non-empty text is converted by
	''' SetDateTimeAsString before it is assigned to DataEnvio_nfle.
	''' </summary>
	Public Overridable Property s_DataEnvio_nfle As String 
		Get
			If MyBase.IsColumnNull(ColumnNames.DataEnvio_nfle) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.m_fields.DataEnvio_nfle, "DataEnvio_nfle"))
			End If

		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataEnvio_nfle)
				
			Else
				Me.DataEnvio_nfle = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns the round trip cannot tell null from an empty value: an empty string
	''' written here becomes null, and a null reads back as an empty string.
	''' </summary>
	Public Overridable Property s_NumRecibo_nfle As String 
		Get
			If MyBase.IsColumnNull(ColumnNames.NumRecibo_nfle) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.NumRecibo_nfle, "NumRecibo_nfle"))
			End If

		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumRecibo_nfle)
				
			Else
				Me.NumRecibo_nfle = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObsRetorno_nfle As String 
		Get
			If MyBase.IsColumnNull(ColumnNames.ObsRetorno_nfle) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.ObsRetorno_nfle, "ObsRetorno_nfle"))
			End If

		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObsRetorno_nfle)
				
			Else
				Me.ObsRetorno_nfle = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Usrcad_nfle As String 
		Get
			If MyBase.IsColumnNull(ColumnNames.Usrcad_nfle) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.Usrcad_nfle, "Usrcad_nfle"))
			End If

		End Get
		Set (ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Usrcad_nfle)
				
			Else
				Me.Usrcad_nfle = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#Region "Where Clause"

    ''' <summary>
    ''' One WhereClause exists per entity instance, so the WhereParameters it caches persist across
    ''' reads until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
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
    ''' Created once per entity, like Where. The AggregateParameters it hands out stay cached until
    ''' AggregateClauseReset is called.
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

#Region "CRUD Defaults"

	''' <summary>
	''' Builds the INSERT from the same parameter list that CreateParameters appends. Each parameter
	''' name, with "@" removed, becomes a bracketed column, and each parameter adds one positional
	''' "?" marker.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		
		Dim cmd As Command = New Command()
		Dim param As Parameter
		Dim fields as StringBuilder = new StringBuilder()
		Dim values as StringBuilder = new StringBuilder()
			
		cmd.CommandType = Global.UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		
		' For the six parameters this yields "INSERT INTO [NotaFiscalLoteNFe]
		' ([Num_nfle],[NumLote_nfle],[DataEnvio_nfle],[NumRecibo_nfle],[ObsRetorno_nfle],[Usrcad_nfle])
		' VALUES (?,?,?,?,?,?)".
		For Each param In cmd.Parameters
			fields.Append("[")
			fields.Append(param.Name.Replace("@", ""))
			fields.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma from both lists. The length is never
		' zero, because CreateParameters appends six parameters before this point.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))
		
		Return cmd

	End Function

	''' <summary>
	''' Uses the same six parameters as the insert. The SQL text comes from the base GetSQLUpdate,
	''' built over that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()
		cmd.CommandType = Global.UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended, since the statement needs nothing but the primary-key
	''' predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlColunmsWhere As StringBuilder = New StringBuilder ()
		Dim cmd As Command = New Command ()
		
		cmd.CommandType = Global.UAUADODB.CommandTypeEnum.adCmdText


		cmd.Parameters.Append(Parameters.Num_nfle)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


		' Appends to the declaration text set on the line above, so the DELETE runs after those
		' declarations. Assigning instead of appending would drop them.
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
    
		Return cmd

	End Function

	''' <summary>
	''' This order fixes the INSERT column list and the position of each "?" marker. Reordering
	''' these lines changes both together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Num_nfle)
		cmd.Parameters.Append(Parameters.NumLote_nfle)
		cmd.Parameters.Append(Parameters.DataEnvio_nfle)
		cmd.Parameters.Append(Parameters.NumRecibo_nfle)
		cmd.Parameters.Append(Parameters.ObsRetorno_nfle)
		cmd.Parameters.Append(Parameters.Usrcad_nfle)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()

		' New String(0) declares an upper bound of 0, so the array holds exactly one element:
		' Num_nfle is the only key column.
		Return New String(0){ "Num_nfle"}

	End Function
#End Region

#Region "Parameters"

	''' <summary>
	''' Every property calls CriaADODBAParameter on each read; nothing is cached here. The "@"
	''' prefix in each name is stripped by GetInsertCommand and AddJoinCondition to recover the
	''' column name.
	''' </summary>
	<ComVisible(false)> Public Class Parameters
	
		Public Shared ReadOnly Property Num_nfle As Parameter
			Get
				' The size argument is 0 for the Int and DateTime parameters. The text parameters
				' pass 20, 8 and 1073741823 (2^30 − 1).
				Return UAUADODBUtil.CriaADODBAParameter("@Num_nfle", SqlDbType.Int, 0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property NumLote_nfle As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumLote_nfle", SqlDbType.Int, 0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property DataEnvio_nfle As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEnvio_nfle", SqlDbType.DateTime, 0 )
			End Get
		End Property
		
		Public Shared ReadOnly Property NumRecibo_nfle As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRecibo_nfle", SqlDbType.VarChar, 20 )
			End Get
		End Property
		
		Public Shared ReadOnly Property ObsRetorno_nfle As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObsRetorno_nfle", SqlDbType.NText, 1073741823 )
			End Get
		End Property
		
		Public Shared ReadOnly Property Usrcad_nfle As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usrcad_nfle", SqlDbType.VarChar, 8 )
			End Get
		End Property
		
	End Class
#End Region	

#Region "ColumnNames"

	''' <summary>
	''' Marked ComClass so COM clients can read the column names as properties. The returned strings
	''' match the ColumnNames constants exactly.
	''' </summary>
	<ComClass()> Public Class NotaFiscalLoteNFeColumnNames
		
		ReadOnly Property Num_nfle() As System.String
			Get
				return "Num_nfle"
			End Get
		End Property
		
		ReadOnly Property NumLote_nfle() As System.String
			Get
				return "NumLote_nfle"
			End Get
		End Property
		
		ReadOnly Property DataEnvio_nfle() As System.String
			Get
				return "DataEnvio_nfle"
			End Get
		End Property
		
		ReadOnly Property NumRecibo_nfle() As System.String
			Get
				return "NumRecibo_nfle"
			End Get
		End Property
		
		ReadOnly Property ObsRetorno_nfle() As System.String
			Get
				return "ObsRetorno_nfle"
			End Get
		End Property
		
		ReadOnly Property Usrcad_nfle() As System.String
			Get
				return "Usrcad_nfle"
			End Get
		End Property
		
	End Class

	''' <summary>
	''' These constants drive the null checks in the s_ properties and the where, aggregate and join
	''' builders. They must stay equal to the names given to GetField.
	''' </summary>
	<ComVisibleAttribute(false)> Public Class ColumnNames

		Public Const Num_nfle As String = "Num_nfle"
		Public Const NumLote_nfle As String = "NumLote_nfle"
		Public Const DataEnvio_nfle As String = "DataEnvio_nfle"
		Public Const NumRecibo_nfle As String = "NumRecibo_nfle"
		Public Const ObsRetorno_nfle As String = "ObsRetorno_nfle"
		Public Const Usrcad_nfle As String = "Usrcad_nfle"
	End Class
#End Region

	#Region "FlattenHierarchy Fields Mapping"
		''' <summary>
		''' Holds one Field slot per column. Each property accessor passes its slot to GetField
		''' together with the column name.
		''' </summary>
		Private Class MyFields
			Public Property Num_nfle As Field
			Public Property NumLote_nfle As Field
			Public Property DataEnvio_nfle As Field
			Public Property NumRecibo_nfle As Field
			Public Property ObsRetorno_nfle As Field
			Public Property Usrcad_nfle As Field
		End Class
		
		Private m_fields As New MyFields		
	#End Region
    
	#Region "Where Clause"
		''' <summary>
		''' Builds equality filters against the owning entity's Query. The per-column properties
		''' return a cached parameter, while TearOff creates a fresh one on every read.
		''' </summary>
		<ComVisible(false)> Public Class WhereClause

		#Region "Private _TearOff Class"
			''' <summary>
			''' Every property read here creates a new WhereParameter and registers it. Reading the
			''' same column twice therefore adds two filters, for example two conditions on
			''' DataEnvio_nfle.
			''' </summary>
			<ComVisible(False)> Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub

					Public ReadOnly Property Num_nfle() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nfle, Parameters.Num_nfle, WhereParameter.Operand.Equal)
							' Registration is keyed by the entity's QuerySource, which the
							' constructor sets to the table name.
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
				End Property 
					
					Public ReadOnly Property NumLote_nfle() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLote_nfle, Parameters.NumLote_nfle, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
				End Property 
					
					Public ReadOnly Property DataEnvio_nfle() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEnvio_nfle, Parameters.DataEnvio_nfle, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
				End Property 
					
					Public ReadOnly Property NumRecibo_nfle() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRecibo_nfle, Parameters.NumRecibo_nfle, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
				End Property 
					
					Public ReadOnly Property ObsRetorno_nfle() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsRetorno_nfle, Parameters.ObsRetorno_nfle, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
				End Property 
					
					Public ReadOnly Property Usrcad_nfle() As WhereParameter
						Get
							Dim where As WhereParameter = New WhereParameter(ColumnNames.Usrcad_nfle, Parameters.Usrcad_nfle, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
							Return where
						End Get
				End Property 
					

				Private _clause as WhereClause
		End Class
		#End Region	

			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "TearOff's"
					''' <summary>
					''' The first read registers a parameter through TearOff and caches it. Later
					''' reads return that same object, so this column is registered only once per
					''' reset.
					''' </summary>
					Public ReadOnly Property Num_nfle() As WhereParameter
				Get 
					If Not (_Num_nfle_W Is Nothing) Then
						Return _Num_nfle_W
					End If
					
					_Num_nfle_W = TearOff.Num_nfle
					Return _Num_nfle_W
				End Get
			End Property 
			Public ReadOnly Property NumLote_nfle() As WhereParameter
				Get 
					If Not (_NumLote_nfle_W Is Nothing) Then
						Return _NumLote_nfle_W
					End If
					
					_NumLote_nfle_W = TearOff.NumLote_nfle
					Return _NumLote_nfle_W
				End Get
			End Property 
			Public ReadOnly Property DataEnvio_nfle() As WhereParameter
				Get 
					If Not (_DataEnvio_nfle_W Is Nothing) Then
						Return _DataEnvio_nfle_W
					End If
					
					_DataEnvio_nfle_W = TearOff.DataEnvio_nfle
					Return _DataEnvio_nfle_W
				End Get
			End Property 
			Public ReadOnly Property NumRecibo_nfle() As WhereParameter
				Get 
					If Not (_NumRecibo_nfle_W Is Nothing) Then
						Return _NumRecibo_nfle_W
					End If
					
					_NumRecibo_nfle_W = TearOff.NumRecibo_nfle
					Return _NumRecibo_nfle_W
				End Get
			End Property 
			Public ReadOnly Property ObsRetorno_nfle() As WhereParameter
				Get 
					If Not (_ObsRetorno_nfle_W Is Nothing) Then
						Return _ObsRetorno_nfle_W
					End If
					
					_ObsRetorno_nfle_W = TearOff.ObsRetorno_nfle
					Return _ObsRetorno_nfle_W
				End Get
			End Property 
			Public ReadOnly Property Usrcad_nfle() As WhereParameter
				Get 
					If Not (_Usrcad_nfle_W Is Nothing) Then
						Return _Usrcad_nfle_W
					End If
					
					_Usrcad_nfle_W = TearOff.Usrcad_nfle
					Return _Usrcad_nfle_W
				End Get
			End Property 
    
		''' <summary>
		''' The caches must be cleared together with the flush. Otherwise a later read would return
		''' a parameter that is no longer part of the Query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_nfle_W = Nothing
			_NumLote_nfle_W = Nothing
			_DataEnvio_nfle_W = Nothing
			_NumRecibo_nfle_W = Nothing
			_ObsRetorno_nfle_W = Nothing
			_Usrcad_nfle_W = Nothing

			Me._entity.Query.FlushWhereParameters()

		End Sub

			Private _Num_nfle_W As WhereParameter = Nothing
			Private _NumLote_nfle_W As WhereParameter = Nothing
			Private _DataEnvio_nfle_W As WhereParameter = Nothing
			Private _NumRecibo_nfle_W As WhereParameter = Nothing
			Private _ObsRetorno_nfle_W As WhereParameter = Nothing
			Private _Usrcad_nfle_W As WhereParameter = Nothing
			#End Region	

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
				
			Private _tearOff As TearOffWhereParameter
			Private _entity As BusinessEntity
		End Class

	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters: cached per-column properties on top of a
	''' TearOff that registers a new parameter on each read.
	''' </summary>
	<ComVisible(false)> Public class AggregateClause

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
		<ComVisible(false)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
						Public ReadOnly Property Num_nfle() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_nfle, Parameters.Num_nfle)
						' Unlike the where builder, aggregate registration passes no source name,
						' only the parameter.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
					
						Public ReadOnly Property NumLote_nfle() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLote_nfle, Parameters.NumLote_nfle)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
					
						Public ReadOnly Property DataEnvio_nfle() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEnvio_nfle, Parameters.DataEnvio_nfle)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
					
						Public ReadOnly Property NumRecibo_nfle() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRecibo_nfle, Parameters.NumRecibo_nfle)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
					
						Public ReadOnly Property ObsRetorno_nfle() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsRetorno_nfle, Parameters.ObsRetorno_nfle)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
					
						Public ReadOnly Property Usrcad_nfle() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usrcad_nfle, Parameters.Usrcad_nfle)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
					

			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_nfle() As AggregateParameter 
			Get
				If _Num_nfle_W Is Nothing Then
					_Num_nfle_W = TearOff.Num_nfle
				End If
				Return _Num_nfle_W
			End Get
		End Property

		Public ReadOnly Property NumLote_nfle() As AggregateParameter 
			Get
				If _NumLote_nfle_W Is Nothing Then
					_NumLote_nfle_W = TearOff.NumLote_nfle
				End If
				Return _NumLote_nfle_W
			End Get
		End Property

		Public ReadOnly Property DataEnvio_nfle() As AggregateParameter 
			Get
				If _DataEnvio_nfle_W Is Nothing Then
					_DataEnvio_nfle_W = TearOff.DataEnvio_nfle
				End If
				Return _DataEnvio_nfle_W
			End Get
		End Property

		Public ReadOnly Property NumRecibo_nfle() As AggregateParameter 
			Get
				If _NumRecibo_nfle_W Is Nothing Then
					_NumRecibo_nfle_W = TearOff.NumRecibo_nfle
				End If
				Return _NumRecibo_nfle_W
			End Get
		End Property

		Public ReadOnly Property ObsRetorno_nfle() As AggregateParameter 
			Get
				If _ObsRetorno_nfle_W Is Nothing Then
					_ObsRetorno_nfle_W = TearOff.ObsRetorno_nfle
				End If
				Return _ObsRetorno_nfle_W
			End Get
		End Property

		Public ReadOnly Property Usrcad_nfle() As AggregateParameter 
			Get
				If _Usrcad_nfle_W Is Nothing Then
					_Usrcad_nfle_W = TearOff.Usrcad_nfle
				End If
				Return _Usrcad_nfle_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters before flushing the Query's aggregate list, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset(  )
					
			_Num_nfle_W = Nothing
					
			_NumLote_nfle_W = Nothing
					
			_DataEnvio_nfle_W = Nothing
					
			_NumRecibo_nfle_W = Nothing
					
			_ObsRetorno_nfle_W = Nothing
					
			_Usrcad_nfle_W = Nothing

			Me._entity.Query.FlushAggregateParameters()

		End Sub 

		Private _Num_nfle_W As AggregateParameter = Nothing
		Private _NumLote_nfle_W As AggregateParameter = Nothing
		Private _DataEnvio_nfle_W As AggregateParameter = Nothing
		Private _NumRecibo_nfle_W As AggregateParameter = Nothing
		Private _ObsRetorno_nfle_W As AggregateParameter = Nothing
		Private _Usrcad_nfle_W As AggregateParameter = Nothing

		Private _tearOff As TearOffAggregateParameter
		Private _entity As BusinessEntity

	End Class
	
	#End Region	

	#Region "JoinClause Inner Class"
		''' <summary>
		''' Wraps one JoinParameter taken from the joins list. All of its conditions live in that
		''' JoinParameter's JoinConditions dictionary.
		''' </summary>
		<ComVisible(false)> Public class JoinClause

			Public Sub New(byVal JParameter As JoinParameter)
				_joinparameter = JParameter
			End Sub

			Public Sub AddResultColumn(byVal  ColumnName As String)

				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

			End Sub

			Public Sub ClearResultColumn()

				_joinparameter.ClearResultColumnFromJoinedTable()

			End Sub

			''' <summary>
			''' Protected, so only derived join clauses can call it. It clears both the dictionary
			''' and the cached per-column conditions, so no stale cache survives.
			''' </summary>
			Protected Sub ClearJoinConditions()

				_joinparameter.JoinConditions.Clear()
				_Num_nfle_J = Nothing
				_NumLote_nfle_J = Nothing
				_DataEnvio_nfle_J = Nothing
				_NumRecibo_nfle_J = Nothing
				_ObsRetorno_nfle_J = Nothing
				_Usrcad_nfle_J = Nothing

			End Sub

			''' <summary>
			''' The lookup key is the bare column name when FromJoinClause is Nothing. Otherwise it
			''' is qualified with the other clause's alias: a clause aliased L with
			''' Parameters.Num_nfle gives "[L].[Num_nfle]".
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As _NotaFiscalLoteNFe.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal  Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

				Dim _jc As JoinCondition
				Dim ColumnAlias As String
				
				If (FromJoinClause is nothing)
					ColumnAlias = ColumnParameter.Name.Replace("@","")
				Else
					ColumnAlias = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
				End If			

				' An existing condition under the same key is returned unchanged, so the Operand
				' of a repeated call is ignored.
				If _joinparameter.JoinConditions.ContainsKey(ColumnAlias) Then
					_jc = _joinparameter.JoinConditions.Item(ColumnAlias)
				Else
					_jc = New JoinCondition(ColumnAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition( _jc ) 
				End If
					
				Return _jc

			End Function

			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property


			#Region "JoinParameter TearOff's"

				''' <summary>
				''' Keys its conditions by the bare column name, which is the same key
				''' AddJoinCondition builds when FromJoinClause is Nothing. Both paths therefore
				''' return one shared condition for a given column.
				''' </summary>
				<ComVisible(False)> Public Class TearOffJoinParameter

					Public Sub New(ByVal clause As JoinParameter)
						Me._clause = clause
					End Sub
		
							Public ReadOnly Property Num_nfle() As JoinCondition
						Get
							Dim where As JoinCondition

							If Me._clause.JoinConditions.ContainsKey("Num_nfle") Then
								where = Me._clause.JoinConditions.Item("Num_nfle")
							Else
								' The table name is written out here rather than read from
								' QuerySource.
								where = New JoinCondition(ColumnNames.Num_nfle, Parameters.Num_nfle, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteNFe")
								Me._clause.AddJoinCondition(where)								
							End If
					
							Return where
						End Get
					End Property
					
							Public ReadOnly Property NumLote_nfle() As JoinCondition
						Get
							Dim where As JoinCondition

							If Me._clause.JoinConditions.ContainsKey("NumLote_nfle") Then
								where = Me._clause.JoinConditions.Item("NumLote_nfle")
							Else
								where = New JoinCondition(ColumnNames.NumLote_nfle, Parameters.NumLote_nfle, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteNFe")
								Me._clause.AddJoinCondition(where)								
							End If
					
							Return where
						End Get
					End Property
					
							Public ReadOnly Property DataEnvio_nfle() As JoinCondition
						Get
							Dim where As JoinCondition

							If Me._clause.JoinConditions.ContainsKey("DataEnvio_nfle") Then
								where = Me._clause.JoinConditions.Item("DataEnvio_nfle")
							Else
								where = New JoinCondition(ColumnNames.DataEnvio_nfle, Parameters.DataEnvio_nfle, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteNFe")
								Me._clause.AddJoinCondition(where)								
							End If
					
							Return where
						End Get
					End Property
					
							Public ReadOnly Property NumRecibo_nfle() As JoinCondition
						Get
							Dim where As JoinCondition

							If Me._clause.JoinConditions.ContainsKey("NumRecibo_nfle") Then
								where = Me._clause.JoinConditions.Item("NumRecibo_nfle")
							Else
								where = New JoinCondition(ColumnNames.NumRecibo_nfle, Parameters.NumRecibo_nfle, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteNFe")
								Me._clause.AddJoinCondition(where)								
							End If
					
							Return where
						End Get
					End Property
					
							Public ReadOnly Property ObsRetorno_nfle() As JoinCondition
						Get
							Dim where As JoinCondition

							If Me._clause.JoinConditions.ContainsKey("ObsRetorno_nfle") Then
								where = Me._clause.JoinConditions.Item("ObsRetorno_nfle")
							Else
								where = New JoinCondition(ColumnNames.ObsRetorno_nfle, Parameters.ObsRetorno_nfle, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteNFe")
								Me._clause.AddJoinCondition(where)								
							End If
					
							Return where
						End Get
					End Property
					
							Public ReadOnly Property Usrcad_nfle() As JoinCondition
						Get
							Dim where As JoinCondition

							If Me._clause.JoinConditions.ContainsKey("Usrcad_nfle") Then
								where = Me._clause.JoinConditions.Item("Usrcad_nfle")
							Else
								where = New JoinCondition(ColumnNames.Usrcad_nfle, Parameters.Usrcad_nfle, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteNFe")
								Me._clause.AddJoinCondition(where)								
							End If
					
							Return where
						End Get
					End Property
					

					Private _clause as JoinParameter
				End Class	
			#End Region	

			''' <summary>
			''' The cache lives in this JoinClause object only. Because JoinsProxy.Item returns a
			''' new JoinClause on each read, repeated lookups rely on the dictionary rather than on
			''' this field.
			''' </summary>
			Public ReadOnly Property Num_nfle() As JoinCondition
				Get
					If _Num_nfle_J Is Nothing Then
						_Num_nfle_J = TearOff.Num_nfle
					End If
					Return _Num_nfle_J
				End Get
			End Property

			Public ReadOnly Property NumLote_nfle() As JoinCondition
				Get
					If _NumLote_nfle_J Is Nothing Then
						_NumLote_nfle_J = TearOff.NumLote_nfle
					End If
					Return _NumLote_nfle_J
				End Get
			End Property

			Public ReadOnly Property DataEnvio_nfle() As JoinCondition
				Get
					If _DataEnvio_nfle_J Is Nothing Then
						_DataEnvio_nfle_J = TearOff.DataEnvio_nfle
					End If
					Return _DataEnvio_nfle_J
				End Get
			End Property

			Public ReadOnly Property NumRecibo_nfle() As JoinCondition
				Get
					If _NumRecibo_nfle_J Is Nothing Then
						_NumRecibo_nfle_J = TearOff.NumRecibo_nfle
					End If
					Return _NumRecibo_nfle_J
				End Get
			End Property

			Public ReadOnly Property ObsRetorno_nfle() As JoinCondition
				Get
					If _ObsRetorno_nfle_J Is Nothing Then
						_ObsRetorno_nfle_J = TearOff.ObsRetorno_nfle
					End If
					Return _ObsRetorno_nfle_J
				End Get
			End Property

			Public ReadOnly Property Usrcad_nfle() As JoinCondition
				Get
					If _Usrcad_nfle_J Is Nothing Then
						_Usrcad_nfle_J = TearOff.Usrcad_nfle
					End If
					Return _Usrcad_nfle_J
				End Get
			End Property


			Private _Num_nfle_J As JoinCondition = Nothing
			Private _NumLote_nfle_J As JoinCondition = Nothing
			Private _DataEnvio_nfle_J As JoinCondition = Nothing
			Private _NumRecibo_nfle_J As JoinCondition = Nothing
			Private _ObsRetorno_nfle_J As JoinCondition = Nothing
			Private _Usrcad_nfle_J As JoinCondition = Nothing

			Private _tearOff As TearOffJoinParameter
			Private _joinparameter As JoinParameter

		End Class

	#End Region	

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first read and registered with the Query through SetJoins exactly once. Later
	''' reads return the same proxy.
	''' </summary>
	Public ReadOnly Property Joins( ) As JoinsProxy
		Get
				If _joins Is Nothing Then
					_joins = new JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If
				Return _joins
		End Get
	End Property

	<ComVisible(false)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		Public Sub New()
		End Sub

		''' <summary>
		''' Returns a new JoinClause on every read for a known alias, and Nothing for an unknown
		''' one, so callers must check for Nothing.
		''' </summary>
		Default Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If (MyBase.Contains(JoinedAlias)) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return nothing
				End If
			End Get
		End Property

	End Class

		#Region "RECORDSET LOOP ITERATION"
		''' <summary>
		''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the
		''' cost grows with Index. An Index of zero or less lands on the first row. An Index at or
		''' past RowCount steps RowCount - 1 times, leaving the cursor on the last row. With
		''' RowCount 3, Index 2 takes two MoveNext calls and Index 5 takes two.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
		
			Dim i As Integer
		
			' With RowCount 0, an Index of 0 takes this branch. The loop bound of -2 runs no
			' steps, so the call only rewinds.
			If (Index >= Me.RowCount) Then
				Rewind
		
				For i = 0 to Me.RowCount - 2
					MoveNext
				Next
		
				Exit Sub
			End If
		
			If (Index <= 0) Then
				Rewind
				Exit Sub
			End If
		
			Rewind
		
			For i = 0 to Index - 1
				MoveNext
			Next
		
		End Sub
	#End Region

#Region "VALIDAÇÕES"

		''' <summary>
		''' The Catch rethrows with Throw alone, which keeps the original exception and its stack
		''' trace.
		''' </summary>
		Private Sub ValidaDados(objNotaFiscalLoteNFeInfo as NotaFiscalLoteNFeInfo)
		
			'Validação dos dados informados para o Insert
			Try
				ValidaDadosNotNull(objNotaFiscalLoteNFeInfo)
            Catch ex As Exception
                Throw
			End Try
		
		End Sub

		Private Sub ValidaDELETE(Num_nfle As Int32)
		
		End Sub

		''' <summary>
		''' Each failing column name is appended with a trailing comma. A non-empty list raises
		''' ExceptionValoresInvalidos, carrying the list as its second argument.
		''' </summary>
		Private Sub ValidaDadosNotNull(objNotaFiscalLoteNFeInfo as NotaFiscalLoteNFeInfo)
		
			Dim variosClientes as string
				
			variosClientes = ""
		
			Try
				
        		If objNotaFiscalLoteNFeInfo.DataEnvio_nfle = "#12:00:00 AM#" Then
					variosClientes = variosClientes + "DataEnvio_nfle,"				
                End If
				 				
				If variosClientes <> "" Then
					Throw New ExceptionValoresInvalidos("", variosClientes)
				End If
				
            Catch ex As Exception
                Throw
			End Try
		
		End Sub
#End Region

#Region "INCLUSÃO DE ENTIDADES NA TABELA"

		''' <summary>
        ''' <para>Adiciona um registro com os valores passados de "objNotaFiscalLoteNFeInfo</para>
        ''' </summary>
		''' <param name="objNotaFiscalLoteNFeInfo">entity de <see cref=" objNotaFiscalLoteNFeInfo"> que contem os dados a serem adicionados.</see></param>
		''' <remarks>Não é a mesma coisa que a Insert().</remarks>
		Public Overloads Sub AddNew (ByVal objNotaFiscalLoteNFeInfo As NotaFiscalLoteNFeInfo)

			Try
				
				Me.ValidaDados(objNotaFiscalLoteNFeInfo)
				
				'Grava o registro
				If MyBase.RowCount <> 0 Then
                    ' With rows loaded, FindByPrimaryKey positions on the row matching the info's
                    ' key. A new row is added only when none matches (EOF); otherwise the
                    ' assignments below overwrite the row that was found. With no rows loaded, a
                    ' new row is always added.
                    MyBase.FindByPrimaryKey(objNotaFiscalLoteNFeInfo)
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
				
				
				' The key and the two other non-nullable columns are copied as they are. The three
				' nullable columns are set to null when the info marks them null, so a null is not
				' replaced by a default value.
				Me.Num_nfle = objNotaFiscalLoteNFeInfo.Num_nfle
				Me.NumLote_nfle = objNotaFiscalLoteNFeInfo.NumLote_nfle
				Me.DataEnvio_nfle = objNotaFiscalLoteNFeInfo.DataEnvio_nfle
				If objNotaFiscalLoteNFeInfo.IsColumnNull(objNotaFiscalLoteNFeInfo.ColumnNames().NumRecibo_nfle) Then
					MyBase.SetColumnNull(objNotaFiscalLoteNFeInfo.ColumnNames().NumRecibo_nfle)
				Else
					Me.NumRecibo_nfle = objNotaFiscalLoteNFeInfo.NumRecibo_nfle
				End If
				If objNotaFiscalLoteNFeInfo.IsColumnNull(objNotaFiscalLoteNFeInfo.ColumnNames().ObsRetorno_nfle) Then
					MyBase.SetColumnNull(objNotaFiscalLoteNFeInfo.ColumnNames().ObsRetorno_nfle)
				Else
					Me.ObsRetorno_nfle = objNotaFiscalLoteNFeInfo.ObsRetorno_nfle
				End If
				If objNotaFiscalLoteNFeInfo.IsColumnNull(objNotaFiscalLoteNFeInfo.ColumnNames().Usrcad_nfle) Then
					MyBase.SetColumnNull(objNotaFiscalLoteNFeInfo.ColumnNames().Usrcad_nfle)
				Else
					Me.Usrcad_nfle = objNotaFiscalLoteNFeInfo.Usrcad_nfle
				End If

			Catch ex As Exception
				Throw
			End Try
		End Sub

		''' <summary>
        ''' <para>Adiciona um registro com os valores passados de "objNotaFiscalLoteNFeInfo</para>
        ''' </summary>
		''' <param name="objNotaFiscalLoteNFeInfo">entity de <see cref=" objNotaFiscalLoteNFeInfo"> que contem os dados a serem adicionados.</see></param>
		''' <remarks>Na verdade a AddNew não está adicinando o registro na tabela, apesar do nome passar essa idéia.</remarks>
		Public Sub Insert (ByVal objNotaFiscalLoteNFeInfo As NotaFiscalLoteNFeInfo)

			Try
			
				' Validation runs first, so invalid info never reaches the base Insert.
				Me.ValidaDados(objNotaFiscalLoteNFeInfo)
				MyBase.Insert(objNotaFiscalLoteNFeInfo)
				
			Catch ex As Exception
				Throw
			End Try

		End Sub
#End Region

#Region "ALTERAÇÃO DE ENTIDADES NA TABELA"

		Public Sub Alter (ByVal objNotaFiscalLoteNFeInfo As NotaFiscalLoteNFeInfo)
						
			Try
				
				' Applies the same validate-then-delegate order as Insert.
				Me.ValidaDados(objNotaFiscalLoteNFeInfo)
				MyBase.Alter(objNotaFiscalLoteNFeInfo)
												
			Catch ex As Exception
				Throw
			End Try

		End Sub
#End Region

#Region "DELEÇÃO DE ENTIDADES NA TABELA"

		Public Sub Delete (ByVal Num_nfle As Int32)

			Try
				
				Me.ValidaDELETE(Num_nfle)
				
				' Builds an info object carrying only the key and reuses the object overload, so
				' both delete paths share one implementation.
				Dim tmp As New NotaFiscalLoteNFeInfo
				
	 			tmp.Num_nfle = Num_nfle
	 			
				Me.Delete(tmp)
			
			Catch ex As Exception
				Throw
			End Try
			
		End Sub
		
		Public Sub Delete (ByVal objNotaFiscalLoteNFeInfo As NotaFiscalLoteNFeInfo)

			Dim aux As New NotaFiscalLoteNFe()
			
			Try
			
				Me.ValidaDELETE(objNotaFiscalLoteNFeInfo.Num_nfle)
				MyBase.Delete(objNotaFiscalLoteNFeInfo)
				
				' After the base delete, any matching row in the loaded recordset is removed as
				' well. The search moves the cursor, so ArmazenarPosicaoEFiltro and
				' RestaurarPosicaoFiltro must stay paired around it.
				If MyBase.RowCount <> 0 Then
					'Não se pode usar o Filter, pois ele não funciona com o auto incremento do Id
					MyBase.ArmazenarPosicaoEFiltro()
					Dim tmp As New NotaFiscalLoteNFeInfo

					tmp.Num_nfle = objNotaFiscalLoteNFeInfo.Num_nfle
					MyBase.FindByPrimaryKey(tmp)
					If Not Me.DefaultView.Eof Then				
						' Deletes only the current row and accepts that change alone, leaving
						' other pending changes in the view untouched.
						Me.DefaultView.Delete(Global.UAUADODB.AffectEnum.adAffectCurrent)
						Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
					End If
					MyBase.RestaurarPosicaoFiltro()
				End If
					
			Catch ex As Exception
				Throw
			End Try

		End Sub

#End Region

#Region "DADOS DA ENTIDADE"

		Public Function GetInfoData () As NotaFiscalLoteNFeInfo
		
			Dim dataInfo As New NotaFiscalLoteNFeInfo()
			
			' The values are read only when the view is at neither BOF nor EOF. Otherwise the
			' returned object keeps only its default values.
			If Not (Me.DefaultView.Eof) AndAlso Not (Me.DefaultView.Bof ) Then
				dataInfo.Num_nfle = Me.Num_nfle		
				dataInfo.NumLote_nfle = Me.NumLote_nfle		
				dataInfo.DataEnvio_nfle = Me.DataEnvio_nfle		
				' The three nullable columns are copied only when not null. Otherwise the info
				' keeps its default for that field.
				If Not MyBase.IsColumnNull("NumRecibo_nfle") Then
					dataInfo.NumRecibo_nfle = Me.NumRecibo_nfle
				End If
						
				If Not MyBase.IsColumnNull("ObsRetorno_nfle") Then
					dataInfo.ObsRetorno_nfle = Me.ObsRetorno_nfle
				End If
						
				If Not MyBase.IsColumnNull("Usrcad_nfle") Then
					dataInfo.Usrcad_nfle = Me.Usrcad_nfle
				End If
						
			End If
			
			Return dataInfo
				
		End Function

#End Region


End Class
