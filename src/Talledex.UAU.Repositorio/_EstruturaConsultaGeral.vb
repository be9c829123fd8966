' Maps the EstruturaConsultaGeral table onto an ADODB-backed entity. Typed and string properties
' read and write the current row through the base class, and LoadAll and LoadByPrimaryKey fill the
' entity with SQL text built here. The nested Where, Aggregate and Joins helpers register
' parameters in the base Query object, and each caches what it hands out, so repeated access to a
' column reuses one parameter until the matching reset. AddNew, Insert, Alter and both Delete
' overloads take an EstruturaConsultaGeralInfo and run ValidaDados or ValidaDELETE before handing
' off to the base class, while GetInsertCommand, GetUpdateCommand and GetDeleteCommand supply the
' command text. The key has five columns: IntExtCons_ecg, IntExtEstrut_ecg, NumCons_ecg,
' NumEtc_ecg and Num_ecg; the five Pai columns may be null and are copied only when set.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Data.SqlTypes


''' <summary>
''' Declared MustInherit, so callers use a derived type. Every column property is Overridable, so a
''' subclass can replace the mapping of a single column while keeping the query helpers, validation
''' and command builders defined here.
''' </summary>
Public MustInherit Class _EstruturaConsultaGeral
	Inherits SqlClientEntity


#Region "Repetição associada com Conexão de Entidades"

#Region "Connected Entity"
	''' <summary>
	''' Holds one Field slot per column. Every typed getter and setter passes its slot together with
	''' the column name to MyBase.GetField to reach the value in the current row, so this instance
	''' must exist before any property is touched.
	''' </summary>
	Private fields As New MyFields
#End Region

#End Region


#Region "Construtor"

	Public Sub New() 
		' QuerySource names the table in every SQL text built here: LoadAll, LoadByPrimaryKey, the
		' insert command and the delete command. It is also the table under which Where parameters
		' are registered, so it is set in the constructor before any of those can run.
		Me.QuerySource = "EstruturaConsultaGeral"
	End Sub
	
#End Region


#Region "Métodos para incluir nova linha"

	Public Overrides Sub AddNew() 
		MyBase.AddNew()
	End Sub

#End Region


#Region "Métodos de pesquisa"

	''' <summary>
	''' Reads every row and column of the table into the entity. QuerySource is appended without
	''' square brackets here, unlike in the other statements this class builds.
	''' </summary>
	Public Function [LoadAll]()  As Boolean
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource) 
	End Function

	''' <summary>
	''' Loads the row whose five-part key matches. The values go into a ListDictionary keyed by
	''' Parameter objects, and CriaDeclaracaoParametros turns that list into a declaration prefix.
	''' The final text is the declarations, then SELECT * FROM [table] WHERE, then the key
	''' predicate. The same parameter list is passed to LoadFromSql so the values can be bound.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(IntExtCons_ecg As Byte, IntExtEstrut_ecg As Byte, NumCons_ecg As Integer, NumEtc_ecg As Integer, Num_ecg As Integer) As Boolean
		Dim parameterList As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""
		' Entries are added in the order NumEtc, NumCons, Num, IntExtCons, IntExtEstrut. This is
		' the same order in which GetDeleteCommand appends its key parameters.
		parameterList.Add(_EstruturaConsultaGeral.Parameters.NumEtc_ecg, NumEtc_ecg)
		parameterList.Add(_EstruturaConsultaGeral.Parameters.NumCons_ecg, NumCons_ecg)
		parameterList.Add(_EstruturaConsultaGeral.Parameters.Num_ecg, Num_ecg)
		parameterList.Add(_EstruturaConsultaGeral.Parameters.IntExtCons_ecg, IntExtCons_ecg)
		parameterList.Add(_EstruturaConsultaGeral.Parameters.IntExtEstrut_ecg, IntExtEstrut_ecg)
		Dim sqlDeclaraParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
		' wherePrimaryKey is still an empty string at this point, so the text ends with "WHERE ".
		' The predicate is attached only by the concatenation inside the LoadFromSql call below.
		sqlDeclaraParameters = sqlDeclaraParameters + "SELECT * FROM [" + Me.QuerySource  + "] WHERE " + wherePrimaryKey
		' GetWherePrimaryKey supplies the predicate over the key columns. The next line
		' concatenates it after the declarations and the SELECT.
		wherePrimaryKey = Me.GetWherePrimaryKey
		Return MyBase.LoadFromSql(sqlDeclaraParameters + wherePrimaryKey, parameterList) 
	End Function


#End Region



#Region "ColumnNames embutido para o Bind"

	''' <summary>
	''' Exposes the column names as read-only properties on a COM class, because the Const members
	''' of ColumnNames cannot be reached that way. Each getter returns the same literal as the
	''' constant of the same name, so the two lists must be changed together.
	''' </summary>
	<ComClass()>
	Public Class EstruturaConsultaGeralColumnNames

	
		Public ReadOnly Property NumEtc_ecg() As String
			Get
				Return "NumEtc_ecg"
			End Get
		End Property

		Public ReadOnly Property NumCons_ecg() As String
			Get
				Return "NumCons_ecg"
			End Get
		End Property

		Public ReadOnly Property Num_ecg() As String
			Get
				Return "Num_ecg"
			End Get
		End Property

		Public ReadOnly Property NumEcgPai_ecg() As String
			Get
				Return "NumEcgPai_ecg"
			End Get
		End Property

		Public ReadOnly Property NumConsPai_ecg() As String
			Get
				Return "NumConsPai_ecg"
			End Get
		End Property

		Public ReadOnly Property NumEtcPai_ecg() As String
			Get
				Return "NumEtcPai_ecg"
			End Get
		End Property

		Public ReadOnly Property IntExtCons_ecg() As String
			Get
				Return "IntExtCons_ecg"
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_ecg() As String
			Get
				Return "IntExtEstrut_ecg"
			End Get
		End Property

		Public ReadOnly Property IntExtConsPai_ecg() As String
			Get
				Return "IntExtConsPai_ecg"
			End Get
		End Property

		Public ReadOnly Property IntExtEstrutPai_ecg() As String
			Get
				Return "IntExtEstrutPai_ecg"
			End Get
		End Property

End Class

#End Region	

#Region "ColumnNames embutido para o SQL"

''' <summary>
''' Holds the names used by the property accessors, by the IsColumnNull and SetColumnNull calls, and
''' by every Where, Aggregate and Join parameter. Renaming a column means changing its literal here,
''' in EstruturaConsultaGeralColumnNames and in the matching Parameters entry.
''' </summary>
<ComVisible(False)>
Public Class ColumnNames
	
		Public Const NumEtc_ecg As String = "NumEtc_ecg"
		Public Const NumCons_ecg As String = "NumCons_ecg"
		Public Const Num_ecg As String = "Num_ecg"
		Public Const NumEcgPai_ecg As String = "NumEcgPai_ecg"
		Public Const NumConsPai_ecg As String = "NumConsPai_ecg"
		Public Const NumEtcPai_ecg As String = "NumEtcPai_ecg"
		Public Const IntExtCons_ecg As String = "IntExtCons_ecg"
		Public Const IntExtEstrut_ecg As String = "IntExtEstrut_ecg"
		Public Const IntExtConsPai_ecg As String = "IntExtConsPai_ecg"
		Public Const IntExtEstrutPai_ecg As String = "IntExtEstrutPai_ecg"

End Class

#End Region	


#Region "Variável para o ColumnNames com Bind"

''' <summary>
''' Returns one EstruturaConsultaGeralColumnNames per entity object. A Static local in an instance
''' method keeps its value between calls on the same instance, so only the first call constructs the
''' object and later calls return that same object.
''' </summary>
Public Function ColumnNamesCOM() As EstruturaConsultaGeralColumnNames
	Static columnNamesInstance As EstruturaConsultaGeralColumnNames
	If columnNamesInstance Is Nothing Then
		columnNamesInstance = New EstruturaConsultaGeralColumnNames
	End If
	Return columnNamesInstance
End Function

#End Region


#Region "Propriedades Mapeadas para as colunas da tabela EstruturaConsultaGeral"

	''' <summary>
	''' GetField resolves the column's Field from its slot and name, then GetInteger reads the value
	''' or SetInteger writes it. Int32 properties pair with SqlDbType.Int parameters in the
	''' Parameters class.
	''' </summary>
	Public Overridable Property NumEtc_ecg As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEtc_ecg, ColumnNames.NumEtc_ecg))   
		End Get
		Set(ByVal Value As System.Int32)			
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumEtc_ecg, ColumnNames.NumEtc_ecg), Value)
		End Set
	End Property
	
	Public Overridable Property NumCons_ecg As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCons_ecg, ColumnNames.NumCons_ecg))   
		End Get
		Set(ByVal Value As System.Int32)			
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCons_ecg, ColumnNames.NumCons_ecg), Value)
		End Set
	End Property
	
	Public Overridable Property Num_ecg As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ecg, ColumnNames.Num_ecg))   
		End Get
		Set(ByVal Value As System.Int32)			
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ecg, ColumnNames.Num_ecg), Value)
		End Set
	End Property
	
	Public Overridable Property NumEcgPai_ecg As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEcgPai_ecg, ColumnNames.NumEcgPai_ecg))   
		End Get
		Set(ByVal Value As System.Int32)			
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumEcgPai_ecg, ColumnNames.NumEcgPai_ecg), Value)
		End Set
	End Property
	
	Public Overridable Property NumConsPai_ecg As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumConsPai_ecg, ColumnNames.NumConsPai_ecg))   
		End Get
		Set(ByVal Value As System.Int32)			
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumConsPai_ecg, ColumnNames.NumConsPai_ecg), Value)
		End Set
	End Property
	
	Public Overridable Property NumEtcPai_ecg As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEtcPai_ecg, ColumnNames.NumEtcPai_ecg))   
		End Get
		Set(ByVal Value As System.Int32)			
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumEtcPai_ecg, ColumnNames.NumEtcPai_ecg), Value)
		End Set
	End Property
	
	''' <summary>
	''' The four IntExt columns are Byte and pair with TinyInt parameters. Values outside 0 to 255
	''' cannot be assigned through these properties.
	''' </summary>
	Public Overridable Property IntExtCons_ecg As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtCons_ecg, ColumnNames.IntExtCons_ecg))   
		End Get
		Set(ByVal Value As System.Byte)			
			MyBase.SetByte(MyBase.GetField(Me.fields.IntExtCons_ecg, ColumnNames.IntExtCons_ecg), Value)
		End Set
	End Property
	
	Public Overridable Property IntExtEstrut_ecg As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtEstrut_ecg, ColumnNames.IntExtEstrut_ecg))   
		End Get
		Set(ByVal Value As System.Byte)			
			MyBase.SetByte(MyBase.GetField(Me.fields.IntExtEstrut_ecg, ColumnNames.IntExtEstrut_ecg), Value)
		End Set
	End Property
	
	Public Overridable Property IntExtConsPai_ecg As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtConsPai_ecg, ColumnNames.IntExtConsPai_ecg))   
		End Get
		Set(ByVal Value As System.Byte)			
			MyBase.SetByte(MyBase.GetField(Me.fields.IntExtConsPai_ecg, ColumnNames.IntExtConsPai_ecg), Value)
		End Set
	End Property
	
	Public Overridable Property IntExtEstrutPai_ecg As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExtEstrutPai_ecg, ColumnNames.IntExtEstrutPai_ecg))   
		End Get
		Set(ByVal Value As System.Byte)			
			MyBase.SetByte(MyBase.GetField(Me.fields.IntExtEstrutPai_ecg, ColumnNames.IntExtEstrutPai_ecg), Value)
		End Set
	End Property
	
	''' <summary>
	''' The string views map a null column to an empty string and back. Reading a null column
	''' returns "", and assigning "" calls SetColumnNull instead of parsing. Other text is converted
	''' by SetIntegerAsString and stored through the typed property, so setting s_NumEtc_ecg to "42"
	''' stores 42 in NumEtc_ecg.
	''' </summary>
	Overridable Property s_NumEtc_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.NumEtc_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEtc_ecg, ColumnNames.NumEtc_ecg))
			End If
		End Get
		Set(value As String)
			' In Visual Basic, Nothing compares equal to String.Empty under the = operator, so
			' assigning Nothing also sets the column to null.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumEtc_ecg)
			Else
				Me.NumEtc_ecg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_NumCons_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCons_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCons_ecg, ColumnNames.NumCons_ecg))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCons_ecg)
			Else
				Me.NumCons_ecg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_Num_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ecg, ColumnNames.Num_ecg))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_ecg)
			Else
				Me.Num_ecg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_NumEcgPai_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.NumEcgPai_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEcgPai_ecg, ColumnNames.NumEcgPai_ecg))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumEcgPai_ecg)
			Else
				Me.NumEcgPai_ecg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_NumConsPai_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.NumConsPai_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumConsPai_ecg, ColumnNames.NumConsPai_ecg))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumConsPai_ecg)
			Else
				Me.NumConsPai_ecg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_NumEtcPai_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.NumEtcPai_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEtcPai_ecg, ColumnNames.NumEtcPai_ecg))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumEtcPai_ecg)
			Else
				Me.NumEtcPai_ecg = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Byte-typed string views keep the same empty-means-null rule but convert through
	''' GetByteAsString and SetByteAsString.
	''' </summary>
	Overridable Property s_IntExtCons_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtCons_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtCons_ecg, ColumnNames.IntExtCons_ecg))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IntExtCons_ecg)
			Else
				Me.IntExtCons_ecg = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_IntExtEstrut_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtEstrut_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtEstrut_ecg, ColumnNames.IntExtEstrut_ecg))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IntExtEstrut_ecg)
			Else
				Me.IntExtEstrut_ecg = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_IntExtConsPai_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtConsPai_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtConsPai_ecg, ColumnNames.IntExtConsPai_ecg))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IntExtConsPai_ecg)
			Else
				Me.IntExtConsPai_ecg = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Overridable Property s_IntExtEstrutPai_ecg As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtEstrutPai_ecg) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExtEstrutPai_ecg, ColumnNames.IntExtEstrutPai_ecg))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IntExtEstrutPai_ecg)
			Else
				Me.IntExtEstrutPai_ecg = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region	


#Region "Classes internas - WhereClause"

#Region "WhereClause"
	''' <summary>
	''' Builds filters for the base Query. The nested TearOffWhereParameter creates and registers a
	''' new WhereParameter on every property read. The properties of WhereClause itself keep the
	''' first parameter per column, so reading Where.Num_ecg twice gives one parameter and one
	''' registration.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created on first use and kept for the life of the clause. It holds no per-column state;
		''' it only reaches the entity through _clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOffWhereParameter class"

		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		''' <summary>
		''' Each read builds a WhereParameter from the column name and its Parameter, then adds it
		''' to the entity's Query under QuerySource. Reading it twice adds two filters on the same
		''' column.
		''' </summary>
		Public ReadOnly Property NumEtc_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEtc_ecg, Parameters.NumEtc_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property NumCons_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCons_ecg, Parameters.NumCons_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property Num_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_ecg, Parameters.Num_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property NumEcgPai_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEcgPai_ecg, Parameters.NumEcgPai_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property NumConsPai_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumConsPai_ecg, Parameters.NumConsPai_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property NumEtcPai_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEtcPai_ecg, Parameters.NumEtcPai_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property IntExtCons_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_ecg, Parameters.IntExtCons_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_ecg, Parameters.IntExtEstrut_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property IntExtConsPai_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IntExtConsPai_ecg, Parameters.IntExtConsPai_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property

		Public ReadOnly Property IntExtEstrutPai_ecg() As WhereParameter
			Get
				Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrutPai_ecg, Parameters.IntExtEstrutPai_ecg)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
				Return whereParam
			End Get
		End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the tear-off result. After WhereClauseReset the slot is Nothing again, and the
		''' next read registers a fresh parameter with the Query.
		''' </summary>
		Public ReadOnly Property NumEtc_ecg() As WhereParameter 
			Get
				If _NumEtc_ecg_W Is Nothing Then
					_NumEtc_ecg_W = TearOff.NumEtc_ecg
				End If
				Return _NumEtc_ecg_W
			End Get
		End Property

		Public ReadOnly Property NumCons_ecg() As WhereParameter 
			Get
				If _NumCons_ecg_W Is Nothing Then
					_NumCons_ecg_W = TearOff.NumCons_ecg
				End If
				Return _NumCons_ecg_W
			End Get
		End Property

		Public ReadOnly Property Num_ecg() As WhereParameter 
			Get
				If _Num_ecg_W Is Nothing Then
					_Num_ecg_W = TearOff.Num_ecg
				End If
				Return _Num_ecg_W
			End Get
		End Property

		Public ReadOnly Property NumEcgPai_ecg() As WhereParameter 
			Get
				If _NumEcgPai_ecg_W Is Nothing Then
					_NumEcgPai_ecg_W = TearOff.NumEcgPai_ecg
				End If
				Return _NumEcgPai_ecg_W
			End Get
		End Property

		Public ReadOnly Property NumConsPai_ecg() As WhereParameter 
			Get
				If _NumConsPai_ecg_W Is Nothing Then
					_NumConsPai_ecg_W = TearOff.NumConsPai_ecg
				End If
				Return _NumConsPai_ecg_W
			End Get
		End Property

		Public ReadOnly Property NumEtcPai_ecg() As WhereParameter 
			Get
				If _NumEtcPai_ecg_W Is Nothing Then
					_NumEtcPai_ecg_W = TearOff.NumEtcPai_ecg
				End If
				Return _NumEtcPai_ecg_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_ecg() As WhereParameter 
			Get
				If _IntExtCons_ecg_W Is Nothing Then
					_IntExtCons_ecg_W = TearOff.IntExtCons_ecg
				End If
				Return _IntExtCons_ecg_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_ecg() As WhereParameter 
			Get
				If _IntExtEstrut_ecg_W Is Nothing Then
					_IntExtEstrut_ecg_W = TearOff.IntExtEstrut_ecg
				End If
				Return _IntExtEstrut_ecg_W
			End Get
		End Property

		Public ReadOnly Property IntExtConsPai_ecg() As WhereParameter 
			Get
				If _IntExtConsPai_ecg_W Is Nothing Then
					_IntExtConsPai_ecg_W = TearOff.IntExtConsPai_ecg
				End If
				Return _IntExtConsPai_ecg_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrutPai_ecg() As WhereParameter 
			Get
				If _IntExtEstrutPai_ecg_W Is Nothing Then
					_IntExtEstrutPai_ecg_W = TearOff.IntExtEstrutPai_ecg
				End If
				Return _IntExtEstrutPai_ecg_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means no filter has been registered for that column
		''' since the last reset.
		''' </summary>
		Private _NumEtc_ecg_W As WhereParameter = Nothing
		Private _NumCons_ecg_W As WhereParameter = Nothing
		Private _Num_ecg_W As WhereParameter = Nothing
		Private _NumEcgPai_ecg_W As WhereParameter = Nothing
		Private _NumConsPai_ecg_W As WhereParameter = Nothing
		Private _NumEtcPai_ecg_W As WhereParameter = Nothing
		Private _IntExtCons_ecg_W As WhereParameter = Nothing
		Private _IntExtEstrut_ecg_W As WhereParameter = Nothing
		Private _IntExtConsPai_ecg_W As WhereParameter = Nothing
		Private _IntExtEstrutPai_ecg_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both sides together. Clearing only the caches would leave old filters in the
		''' Query. Flushing only the Query would leave cached parameters that are no longer
		''' registered, so values set on them would never reach the SQL.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumEtc_ecg_W = Nothing
			_NumCons_ecg_W = Nothing
			_Num_ecg_W = Nothing
			_NumEcgPai_ecg_W = Nothing
			_NumConsPai_ecg_W = Nothing
			_NumEtcPai_ecg_W = Nothing
			_IntExtCons_ecg_W = Nothing
			_IntExtEstrut_ecg_W = Nothing
			_IntExtConsPai_ecg_W = Nothing
			_IntExtEstrutPai_ecg_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
		
		''' <summary>
		''' The owning entity, whose Query receives every parameter built through this clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first access. Cached filters therefore persist across
	''' calls until WhereClauseReset is called.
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


#End Region	


#Region "Classes internas - AggregateClause"

#Region "AggregateClause"
	''' <summary>
	''' Mirrors WhereClause for aggregate columns. The tear-off registers a new AggregateParameter
	''' with the Query on every read, and the clause properties cache one per column.
	''' </summary>
	<ComVisible(False)>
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
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		''' <summary>
		''' Aggregate parameters are added without the table name, unlike Where parameters, which
		''' are registered under QuerySource.
		''' </summary>
		Public ReadOnly Property NumEtc_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_ecg, Parameters.NumEtc_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property NumCons_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_ecg, Parameters.NumCons_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property Num_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_ecg, Parameters.Num_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property NumEcgPai_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEcgPai_ecg, Parameters.NumEcgPai_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property NumConsPai_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumConsPai_ecg, Parameters.NumConsPai_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property NumEtcPai_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEtcPai_ecg, Parameters.NumEtcPai_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property IntExtCons_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_ecg, Parameters.IntExtCons_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_ecg, Parameters.IntExtEstrut_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property IntExtConsPai_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.IntExtConsPai_ecg, Parameters.IntExtConsPai_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property

		Public ReadOnly Property IntExtEstrutPai_ecg() As AggregateParameter
			Get
				Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrutPai_ecg, Parameters.IntExtEstrutPai_ecg)
				Me._clause._entity.Query.AddAggregateParameter(aggParam)
				Return aggParam
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Returns the cached aggregate for this column. After AggregateClauseReset the slot is
		''' empty, and the next read registers a new parameter.
		''' </summary>
		Public ReadOnly Property NumEtc_ecg() As AggregateParameter 
			Get
				If _NumEtc_ecg_W Is Nothing Then
					_NumEtc_ecg_W = TearOff.NumEtc_ecg
				End If
				Return _NumEtc_ecg_W
			End Get
		End Property

		Public ReadOnly Property NumCons_ecg() As AggregateParameter 
			Get
				If _NumCons_ecg_W Is Nothing Then
					_NumCons_ecg_W = TearOff.NumCons_ecg
				End If
				Return _NumCons_ecg_W
			End Get
		End Property

		Public ReadOnly Property Num_ecg() As AggregateParameter 
			Get
				If _Num_ecg_W Is Nothing Then
					_Num_ecg_W = TearOff.Num_ecg
				End If
				Return _Num_ecg_W
			End Get
		End Property

		Public ReadOnly Property NumEcgPai_ecg() As AggregateParameter 
			Get
				If _NumEcgPai_ecg_W Is Nothing Then
					_NumEcgPai_ecg_W = TearOff.NumEcgPai_ecg
				End If
				Return _NumEcgPai_ecg_W
			End Get
		End Property

		Public ReadOnly Property NumConsPai_ecg() As AggregateParameter 
			Get
				If _NumConsPai_ecg_W Is Nothing Then
					_NumConsPai_ecg_W = TearOff.NumConsPai_ecg
				End If
				Return _NumConsPai_ecg_W
			End Get
		End Property

		Public ReadOnly Property NumEtcPai_ecg() As AggregateParameter 
			Get
				If _NumEtcPai_ecg_W Is Nothing Then
					_NumEtcPai_ecg_W = TearOff.NumEtcPai_ecg
				End If
				Return _NumEtcPai_ecg_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_ecg() As AggregateParameter 
			Get
				If _IntExtCons_ecg_W Is Nothing Then
					_IntExtCons_ecg_W = TearOff.IntExtCons_ecg
				End If
				Return _IntExtCons_ecg_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_ecg() As AggregateParameter 
			Get
				If _IntExtEstrut_ecg_W Is Nothing Then
					_IntExtEstrut_ecg_W = TearOff.IntExtEstrut_ecg
				End If
				Return _IntExtEstrut_ecg_W
			End Get
		End Property

		Public ReadOnly Property IntExtConsPai_ecg() As AggregateParameter 
			Get
				If _IntExtConsPai_ecg_W Is Nothing Then
					_IntExtConsPai_ecg_W = TearOff.IntExtConsPai_ecg
				End If
				Return _IntExtConsPai_ecg_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrutPai_ecg() As AggregateParameter 
			Get
				If _IntExtEstrutPai_ecg_W Is Nothing Then
					_IntExtEstrutPai_ecg_W = TearOff.IntExtEstrutPai_ecg
				End If
				Return _IntExtEstrutPai_ecg_W
			End Get
		End Property

		Private _NumEtc_ecg_W As AggregateParameter = Nothing
		Private _NumCons_ecg_W As AggregateParameter = Nothing
		Private _Num_ecg_W As AggregateParameter = Nothing
		Private _NumEcgPai_ecg_W As AggregateParameter = Nothing
		Private _NumConsPai_ecg_W As AggregateParameter = Nothing
		Private _NumEtcPai_ecg_W As AggregateParameter = Nothing
		Private _IntExtCons_ecg_W As AggregateParameter = Nothing
		Private _IntExtEstrut_ecg_W As AggregateParameter = Nothing
		Private _IntExtConsPai_ecg_W As AggregateParameter = Nothing
		Private _IntExtEstrutPai_ecg_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the ten cached parameters and flushes the aggregates from the Query in the same
		''' call, so the cache never points at parameters the Query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumEtc_ecg_W = Nothing
		_NumCons_ecg_W = Nothing
		_Num_ecg_W = Nothing
		_NumEcgPai_ecg_W = Nothing
		_NumConsPai_ecg_W = Nothing
		_NumEtcPai_ecg_W = Nothing
		_IntExtCons_ecg_W = Nothing
		_IntExtEstrut_ecg_W = Nothing
		_IntExtConsPai_ecg_W = Nothing
		_IntExtEstrutPai_ecg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created lazily like Where, so aggregates accumulate until
	''' they are reset.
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

#End Region	

#Region "Query Dinâmica"

#Region "JoinClause"

''' <summary>
''' Wraps one JoinParameter taken from the Joins list. Conditions live in that JoinParameter's
''' JoinConditions dictionary, keyed by column text, so asking again for a column that already has a
''' condition returns the existing one instead of adding a second.
''' </summary>
<ComVisible(False)>	
Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' The tear-off is bound to the JoinParameter, not to this clause. Conditions it creates
		''' therefore remain visible to any later JoinClause built over the same join.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Adds a column of the joined table to the result columns. ClearResultColumn below removes
		''' every such column again.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(columnname)
		End Sub
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
           ''' <summary>
           ''' Empties the dictionary and the ten cached conditions in one step. Without this, the
           ''' next property read could return a cached condition that has already been removed from
           ''' JoinConditions.
           ''' </summary>
           Protected Sub ClearJoinConditions()
               _joinparameter.JoinConditions.Clear()
               _NumEtc_ecg_J = Nothing
               _NumCons_ecg_J = Nothing
               _Num_ecg_J = Nothing
               _NumEcgPai_ecg_J = Nothing
               _NumConsPai_ecg_J = Nothing
               _NumEtcPai_ecg_J = Nothing
               _IntExtCons_ecg_J = Nothing
               _IntExtEstrut_ecg_J = Nothing
               _IntExtConsPai_ecg_J = Nothing
               _IntExtEstrutPai_ecg_J = Nothing
           End Sub
		
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim join As JoinCondition
			Dim ColumnName As String
               If FromJoinClause Is Nothing Then
                   ColumnName = ColumnParameter.Name.Replace("@", "")
               Else
                   ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
               End If

               If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                   join = _joinparameter.JoinConditions.Item(ColumnName)
               Else
                   join = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)

                   _joinparameter.AddJoinCondition(join)
               End If

               Return join
		End Function
		
	''' <summary>
	''' Caches the tear-off condition for this column until ClearJoinConditions resets the slot.
	''' </summary>
	Public ReadOnly Property NumEtc_ecg() As JoinCondition
		Get
			If _NumEtc_ecg_J Is Nothing Then
				_NumEtc_ecg_J = TearOff.NumEtc_ecg
			End If
			Return _NumEtc_ecg_J
		End Get
	End Property

	Public ReadOnly Property NumCons_ecg() As JoinCondition
		Get
			If _NumCons_ecg_J Is Nothing Then
				_NumCons_ecg_J = TearOff.NumCons_ecg
			End If
			Return _NumCons_ecg_J
		End Get
	End Property

	Public ReadOnly Property Num_ecg() As JoinCondition
		Get
			If _Num_ecg_J Is Nothing Then
				_Num_ecg_J = TearOff.Num_ecg
			End If
			Return _Num_ecg_J
		End Get
	End Property

	Public ReadOnly Property NumEcgPai_ecg() As JoinCondition
		Get
			If _NumEcgPai_ecg_J Is Nothing Then
				_NumEcgPai_ecg_J = TearOff.NumEcgPai_ecg
			End If
			Return _NumEcgPai_ecg_J
		End Get
	End Property

	Public ReadOnly Property NumConsPai_ecg() As JoinCondition
		Get
			If _NumConsPai_ecg_J Is Nothing Then
				_NumConsPai_ecg_J = TearOff.NumConsPai_ecg
			End If
			Return _NumConsPai_ecg_J
		End Get
	End Property

	Public ReadOnly Property NumEtcPai_ecg() As JoinCondition
		Get
			If _NumEtcPai_ecg_J Is Nothing Then
				_NumEtcPai_ecg_J = TearOff.NumEtcPai_ecg
			End If
			Return _NumEtcPai_ecg_J
		End Get
	End Property

	Public ReadOnly Property IntExtCons_ecg() As JoinCondition
		Get
			If _IntExtCons_ecg_J Is Nothing Then
				_IntExtCons_ecg_J = TearOff.IntExtCons_ecg
			End If
			Return _IntExtCons_ecg_J
		End Get
	End Property

	Public ReadOnly Property IntExtEstrut_ecg() As JoinCondition
		Get
			If _IntExtEstrut_ecg_J Is Nothing Then
				_IntExtEstrut_ecg_J = TearOff.IntExtEstrut_ecg
			End If
			Return _IntExtEstrut_ecg_J
		End Get
	End Property

	Public ReadOnly Property IntExtConsPai_ecg() As JoinCondition
		Get
			If _IntExtConsPai_ecg_J Is Nothing Then
				_IntExtConsPai_ecg_J = TearOff.IntExtConsPai_ecg
			End If
			Return _IntExtConsPai_ecg_J
		End Get
	End Property

	Public ReadOnly Property IntExtEstrutPai_ecg() As JoinCondition
		Get
			If _IntExtEstrutPai_ecg_J Is Nothing Then
				_IntExtEstrutPai_ecg_J = TearOff.IntExtEstrutPai_ecg
			End If
			Return _IntExtEstrutPai_ecg_J
		End Get
	End Property

	''' <summary>
	''' Per-column condition caches. Because JoinsProxy.Item builds a new JoinClause on every
	''' lookup, these start empty on each wrapper.
	''' </summary>
	Private _NumEtc_ecg_J As JoinCondition = Nothing
	Private _NumCons_ecg_J As JoinCondition = Nothing
	Private _Num_ecg_J As JoinCondition = Nothing
	Private _NumEcgPai_ecg_J As JoinCondition = Nothing
	Private _NumConsPai_ecg_J As JoinCondition = Nothing
	Private _NumEtcPai_ecg_J As JoinCondition = Nothing
	Private _IntExtCons_ecg_J As JoinCondition = Nothing
	Private _IntExtEstrut_ecg_J As JoinCondition = Nothing
	Private _IntExtConsPai_ecg_J As JoinCondition = Nothing
	Private _IntExtEstrutPai_ecg_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter


#Region "TearOffJoinParameter class"

''' <summary>
''' Produces per-column join conditions directly on the JoinParameter, with no caching of its own.
''' </summary>
<ComVisible(False)>
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause= clause
		End Sub
	
	''' <summary>
	''' Looks up the column name in JoinConditions and creates an Equal condition only when the name
	''' is absent. Repeated reads, and different JoinClause wrappers over the same join, therefore
	''' get back the one stored condition.
	''' </summary>
	Public ReadOnly Property NumEtc_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.NumEtc_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.NumEtc_ecg, Parameters.NumEtc_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

	Public ReadOnly Property NumCons_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCons_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.NumCons_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.NumCons_ecg, Parameters.NumCons_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

	Public ReadOnly Property Num_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.Num_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.Num_ecg, Parameters.Num_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

	Public ReadOnly Property NumEcgPai_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEcgPai_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.NumEcgPai_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.NumEcgPai_ecg, Parameters.NumEcgPai_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

	Public ReadOnly Property NumConsPai_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumConsPai_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.NumConsPai_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.NumConsPai_ecg, Parameters.NumConsPai_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

	Public ReadOnly Property NumEtcPai_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEtcPai_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.NumEtcPai_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.NumEtcPai_ecg, Parameters.NumEtcPai_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

	Public ReadOnly Property IntExtCons_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.IntExtCons_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.IntExtCons_ecg, Parameters.IntExtCons_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

	Public ReadOnly Property IntExtEstrut_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.IntExtEstrut_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.IntExtEstrut_ecg, Parameters.IntExtEstrut_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

	Public ReadOnly Property IntExtConsPai_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtConsPai_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.IntExtConsPai_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.IntExtConsPai_ecg, Parameters.IntExtConsPai_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

	Public ReadOnly Property IntExtEstrutPai_ecg() As JoinCondition
		Get
			Dim joinCond As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrutPai_ecg) Then
				joinCond =  Me._clause.JoinConditions.Item(ColumnNames.IntExtEstrutPai_ecg)
			Else
				joinCond = New JoinCondition(ColumnNames.IntExtEstrutPai_ecg, Parameters.IntExtEstrutPai_ecg, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaConsultaGeral")
				Me._clause.AddJoinCondition(joinCond)	
			End If
		
			Return joinCond
		End Get
	End Property

			Private _clause as JoinParameter
		End Class
	#End Region	
	End Class

	''' <summary>
	''' Presents the base join list through JoinClause wrappers indexed by alias.
	''' </summary>
	<ComVisible(False)>	
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Builds a new JoinClause on every lookup, so the wrapper's caches start empty, although
		''' conditions persist in the shared JoinParameter. An alias that is not in the list returns
		''' Nothing, so callers must check the result before use.
		''' </summary>
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
	
	End Class

	''' <summary>
	''' Created once and handed to Query.SetJoins when it is created, so the Query and callers share
	''' one list. Later reads return that same list without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
               If _joins Is Nothing Then
                   _joins = New JoinsProxy

                   MyBase.Query.SetJoins(_joins)
               End If

               Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

#End Region


#End Region


#Region "Validação e Manutenção"

	#Region "ValidaDados"

	''' <summary>
	''' The single pre-write check used by AddNew, Insert and Alter. The catch rethrows with a bare
	''' Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(objEstruturaConsultaGeralInfo As EstruturaConsultaGeralInfo)

		Try
			ValidaDadosNotNull(objEstruturaConsultaGeralInfo)

			
		Catch ex As Exception
			Throw
		End Try

	End Sub
	

	''' <summary>
	''' Both Delete overloads call this with the key values in the order IntExtCons, IntExtEstrut,
	''' NumCons, NumEtc, Num, which matches GetPrimaryKeyFields.
	''' </summary>
	Private Sub ValidaDELETE(IntExtCons_ecg As Byte, IntExtEstrut_ecg As Byte, NumCons_ecg As Integer, NumEtc_ecg As Integer, Num_ecg As Integer)
	End Sub
	

	Private Sub ValidaDadosNotNull(objEstruturaConsultaGeralInfo As EstruturaConsultaGeralInfo)

		Dim validationExceptionMessage As String = ""

		Try
		
			' Raises ExceptionValoresInvalidos, with an empty first argument, whenever the message
			' text is not empty.
			If validationExceptionMessage <> "" Then
				Throw New ExceptionValoresInvalidos("", validationExceptionMessage)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	#End Region

	#Region "AddNew"

	''' <summary>
	''' Upserts into the loaded rows rather than the database. When rows are loaded,
	''' FindByPrimaryKey positions on the row with the same key, and a row is appended only if the
	''' search ends at EOF; otherwise the found row is overwritten. With no rows loaded a new row is
	''' always appended. The values are then copied onto whichever row is current.
	''' </summary>
	Public Overloads Sub AddNew(objEstruturaConsultaGeralInfo As EstruturaConsultaGeralInfo)

		Try
			ValidaDados(objEstruturaConsultaGeralInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objEstruturaConsultaGeralInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key and IntExt columns are copied directly. The five Pai columns copy their null
			' state explicitly, so a null in the info clears any value left in an overwritten row.
			Me.NumEtc_ecg = objEstruturaConsultaGeralInfo.NumEtc_ecg
			Me.NumCons_ecg = objEstruturaConsultaGeralInfo.NumCons_ecg
			Me.Num_ecg = objEstruturaConsultaGeralInfo.Num_ecg
			If objEstruturaConsultaGeralInfo.IsColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.NumEcgPai_ecg) Then
				Me.SetColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.NumEcgPai_ecg)
			Else
				Me.NumEcgPai_ecg = objEstruturaConsultaGeralInfo.NumEcgPai_ecg
			End If
			If objEstruturaConsultaGeralInfo.IsColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.NumConsPai_ecg) Then
				Me.SetColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.NumConsPai_ecg)
			Else
				Me.NumConsPai_ecg = objEstruturaConsultaGeralInfo.NumConsPai_ecg
			End If
			If objEstruturaConsultaGeralInfo.IsColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.NumEtcPai_ecg) Then
				Me.SetColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.NumEtcPai_ecg)
			Else
				Me.NumEtcPai_ecg = objEstruturaConsultaGeralInfo.NumEtcPai_ecg
			End If
			Me.IntExtCons_ecg = objEstruturaConsultaGeralInfo.IntExtCons_ecg
			Me.IntExtEstrut_ecg = objEstruturaConsultaGeralInfo.IntExtEstrut_ecg
			If objEstruturaConsultaGeralInfo.IsColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.IntExtConsPai_ecg) Then
				Me.SetColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.IntExtConsPai_ecg)
			Else
				Me.IntExtConsPai_ecg = objEstruturaConsultaGeralInfo.IntExtConsPai_ecg
			End If
			If objEstruturaConsultaGeralInfo.IsColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.IntExtEstrutPai_ecg) Then
				Me.SetColumnNull(objEstruturaConsultaGeralInfo.ColumnNames.IntExtEstrutPai_ecg)
			Else
				Me.IntExtEstrutPai_ecg = objEstruturaConsultaGeralInfo.IntExtEstrutPai_ecg
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "Insert"

	''' <summary>
	''' Validates before the base Insert. A validation exception propagates unchanged and stops the
	''' write.
	''' </summary>
	Public Sub Insert(objEstruturaConsultaGeralInfo As EstruturaConsultaGeralInfo)

		Try
			ValidaDados(objEstruturaConsultaGeralInfo)

			MyBase.Insert(objEstruturaConsultaGeralInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "Alter"

	''' <summary>
	''' Runs the same validation as Insert, then passes the info to the base Alter.
	''' </summary>
	Public Sub Alter(objEstruturaConsultaGeralInfo As EstruturaConsultaGeralInfo)

		Try
			ValidaDados(objEstruturaConsultaGeralInfo)

			MyBase.Alter(objEstruturaConsultaGeralInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "Delete"

	''' <summary>
	''' Deletes by key alone. Only the five key fields are set on a new info object before
	''' delegating to the other overload, so its Pai fields keep their defaults; ValidaDELETE then
	''' runs a second time inside that overload.
	''' </summary>
	Public Overloads Sub Delete( _
		IntExtCons_ecg As Byte, _
		IntExtEstrut_ecg As Byte, _
		NumCons_ecg As Integer, _
		NumEtc_ecg As Integer, _
		Num_ecg As Integer _
		)

		Try
			ValidaDELETE( _
				IntExtCons_ecg, _
				IntExtEstrut_ecg, _
				NumCons_ecg, _
				NumEtc_ecg, _
				Num_ecg)
			
			Dim objEstruturaConsultaGeralInfo As New EstruturaConsultaGeralInfo
		    
			objEstruturaConsultaGeralInfo.NumEtc_ecg = NumEtc_ecg
			objEstruturaConsultaGeralInfo.NumCons_ecg = NumCons_ecg
			objEstruturaConsultaGeralInfo.Num_ecg = Num_ecg
			objEstruturaConsultaGeralInfo.IntExtCons_ecg = IntExtCons_ecg
			objEstruturaConsultaGeralInfo.IntExtEstrut_ecg = IntExtEstrut_ecg


			Delete(objEstruturaConsultaGeralInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the row through the base class, then removes the same row from the loaded set so the
	''' in-memory data matches.
	''' </summary>
	Public Overloads Sub Delete(objEstruturaConsultaGeralInfo As EstruturaConsultaGeralInfo)
		Dim dao As EstruturaConsultaGeral = New EstruturaConsultaGeral
		Try
			ValidaDELETE( _
				objEstruturaConsultaGeralInfo.IntExtCons_ecg, _
				objEstruturaConsultaGeralInfo.IntExtEstrut_ecg, _
				objEstruturaConsultaGeralInfo.NumCons_ecg, _
				objEstruturaConsultaGeralInfo.NumEtc_ecg, _
				objEstruturaConsultaGeralInfo.Num_ecg)
								

			MyBase.Delete(objEstruturaConsultaGeralInfo)

               ' Local cleanup is needed only when rows are loaded. The position and filter are
               ' saved first because FindByPrimaryKey moves the cursor, and they are restored
               ' afterwards whether or not a match was found.
               If RowCount <> 0 Then
                   ArmazenarPosicaoEFiltro()

                   ' A fresh info with only the key fields serves as the search value for
                   ' FindByPrimaryKey.
                   Dim keyDAO As New EstruturaConsultaGeralInfo

                   keyDAO.NumEtc_ecg = objEstruturaConsultaGeralInfo.NumEtc_ecg
                   keyDAO.NumCons_ecg = objEstruturaConsultaGeralInfo.NumCons_ecg
                   keyDAO.Num_ecg = objEstruturaConsultaGeralInfo.Num_ecg
                   keyDAO.IntExtCons_ecg = objEstruturaConsultaGeralInfo.IntExtCons_ecg
                   keyDAO.IntExtEstrut_ecg = objEstruturaConsultaGeralInfo.IntExtEstrut_ecg

                   FindByPrimaryKey(keyDAO)

                   If Not Me.DefaultView.EOF Then
                       ' Deletes only the current row, then accepts that change locally so the
                       ' removal is not left pending in the recordset.
                       DefaultView.Delete(AffectEnum.adAffectCurrent)
                       AcceptChanges(AffectEnum.adAffectCurrent)
                   End If

                   RestaurarPosicaoFiltro()
               End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region
	
#End Region


	#Region "GetInfoData"
	''' <summary>
	''' Copies the current row into a new EstruturaConsultaGeralInfo. Each Pai column is copied only
	''' when it is not null, so a null column leaves the info's default for that field.
	''' </summary>
	Public Function GetInfoData() As EstruturaConsultaGeralInfo
	
		Dim info As New EstruturaConsultaGeralInfo

		' When the view is at EOF or BOF (no current row), this block is skipped and an
		' info object with default values is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then


			info.NumEtc_ecg = Me.NumEtc_ecg
			info.NumCons_ecg = Me.NumCons_ecg
			info.Num_ecg = Me.Num_ecg
               If Not Me.IsColumnNull(ColumnNames.NumEcgPai_ecg) Then
                   info.NumEcgPai_ecg = Me.NumEcgPai_ecg
               End If
			If Not Me.IsColumnNull(ColumnNames.NumConsPai_ecg) Then
                   info.NumConsPai_ecg = Me.NumConsPai_ecg
               End If
               If Not Me.IsColumnNull(ColumnNames.NumEtcPai_ecg) Then
                   info.NumEtcPai_ecg = Me.NumEtcPai_ecg
               End If
			info.IntExtCons_ecg = Me.IntExtCons_ecg
			info.IntExtEstrut_ecg = Me.IntExtEstrut_ecg
               If Not Me.IsColumnNull(ColumnNames.IntExtConsPai_ecg) Then
                   info.IntExtConsPai_ecg = Me.IntExtConsPai_ecg
               End If
               If Not Me.IsColumnNull(ColumnNames.IntExtEstrutPai_ecg) Then
                   info.IntExtEstrutPai_ecg = Me.IntExtEstrutPai_ecg
               End If

		End If
		
		Return info
	End Function
	#End Region
	
#Region "Parâmeters embutido Classe EstruturaConsultaGeral"

	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of caching the result. Names
	''' carry an @ prefix, which GetInsertCommand and AddJoinCondition strip to get the column name,
	''' so each name must match its column. Int32 columns use SqlDbType.Int, Byte columns use
	''' TinyInt, and all sizes are 0.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 
	
		Public Shared ReadOnly Property NumEtc_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_ecg", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCons_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCons_ecg", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ecg", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumEcgPai_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEcgPai_ecg", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumConsPai_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumConsPai_ecg", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumEtcPai_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEtcPai_ecg", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntExtCons_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_ecg", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntExtEstrut_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_ecg", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntExtConsPai_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtConsPai_ecg", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntExtEstrutPai_ecg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrutPai_ecg", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "Classe MyField"
	''' <summary>
	''' One Field slot per column, read and written only through MyBase.GetField in the typed
	''' properties.
	''' </summary>
	Private class MyFields
       
		Public Property NumEtc_ecg As Field
		Public Property NumCons_ecg As Field
		Public Property Num_ecg As Field
		Public Property NumEcgPai_ecg As Field
		Public Property NumConsPai_ecg As Field
		Public Property NumEtcPai_ecg As Field
		Public Property IntExtCons_ecg As Field
		Public Property IntExtEstrut_ecg As Field
		Public Property IntExtConsPai_ecg As Field
		Public Property IntExtEstrutPai_ecg As Field

	End Class
#End Region	

#Region "Métodos abstratos"
	''' <summary>
	''' Builds an INSERT over all ten columns in CreateParameters order. Each parameter name, minus
	''' the @, becomes a bracketed column and adds one ? placeholder, and ToString(0, Length - 1)
	''' cuts each trailing comma. With ten parameters the text is INSERT INTO
	''' [EstruturaConsultaGeral] ([NumEtc_ecg],...,[IntExtEstrutPai_ecg]) VALUES followed by ten ?
	''' placeholders in parentheses.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command  
		Dim cmd As Command = New Command
		Dim columnList As New StringBuilder
		Dim values As New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText


		CreateParameters(cmd)
		' The placeholders are positional, so the column list and the parameter collection must
		' stay in the same order.
		for each p As Parameter In cmd.Parameters
			columnList.Append("[")
			columnList.Append(p.Name.Replace("@",""))
			columnList.Append("],")
			values.Append("?,")


		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), values.ToString(0, values.Length - 1))
		
		Return cmd

	End Function

	''' <summary>
	''' Uses the same ten parameters as the insert, and GetSQLUpdate builds the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command 
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	''' <summary>
	''' Only the five key parameters are appended, in the order NumEtc, NumCons, Num, IntExtCons,
	''' IntExtEstrut. CriaDeclaracaoParametros prefixes declarations for them, and the DELETE with
	''' the GetWherePrimaryKey predicate follows.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command 
		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText
        
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.NumEtc_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.NumCons_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.Num_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.IntExtCons_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.IntExtEstrut_ecg)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey

		Return cmd
	End Function
	
	''' <summary>
	''' Appends all ten column parameters in one fixed order that GetInsertCommand and
	''' GetUpdateCommand both depend on. A new column also needs a property, a ColumnNames constant
	''' and a Parameters entry.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)

		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.NumEtc_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.NumCons_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.Num_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.NumEcgPai_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.NumConsPai_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.NumEtcPai_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.IntExtCons_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.IntExtEstrut_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.IntExtConsPai_ecg)
		cmd.Parameters.Append(_EstruturaConsultaGeral.Parameters.IntExtEstrutPai_ecg)

	End Sub

	''' <summary>
	''' New String(4) sets the upper bound to 4, giving five elements. These are the key column
	''' names handed to the base class, listed in a different order from the delete parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(4) {
			"IntExtCons_ecg",
			"IntExtEstrut_ecg",
			"NumCons_ecg",
			"NumEtc_ecg",
			"Num_ecg"
			}
	End Function
#End Region

	
#Region "Métodos Virtuais"
	
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, clamping
	''' out-of-range values to the first or last row. It returns nothing; callers read the row
	''' through the properties afterwards.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An Index at or beyond RowCount steps forward RowCount - 1 times from the rewound
		' position, which leaves the cursor on the last row. With three rows, Item(5) calls
		' MoveNext twice.
		If Index >= RowCount Then
			' With no rows loaded RowCount is 0, so any Index of 0 or more takes this branch, and
			' the loop from 0 to -2 makes no steps.
			Rewind()

			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next i

			Return
		End If

		' A zero or negative Index leaves the cursor on the first row after Rewind.
		If Index <= 0 Then
			Rewind()

			Return
		End If

		Rewind()

		' Steps forward Index times from the first row. For example, Item(2) calls MoveNext twice
		' and stops on the third row.
		For i As Integer = 0 To Index - 1
			MoveNext()
		Next i
	End Sub

#End Region

End Class
