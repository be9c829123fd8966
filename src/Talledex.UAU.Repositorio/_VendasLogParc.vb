' Maps the VendasLogParc table onto a row-based entity. The typed and text properties read and
' write the current row through per-column Field slots, and the Parameters class builds one ADO
' parameter per column, from which the insert, update and delete commands are assembled. The
' Where, Aggregate and Joins properties each create one helper object per entity, and that helper
' registers conditions on the shared Query until the matching reset clears them. AddNew, Insert,
' Alter, Delete and GetInfoData move data between a VendasLogParcInfo and the loaded rows, and
' every write except Delete runs ValidaDados first. Lookups are made by column-name strings, so
' ColumnNames, VendasLogParcColumnNames, Parameters and the info class must spell each column
' identically.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Base entity for the VendasLogParc table, keyed by Empresa_vlp, NumParam_Vlp, NumVen_Vlp and
''' Obra_Vlp. It is MustInherit; Delete creates the concrete VendasLogParc.
''' </summary>
Public MustInherit Class _VendasLogParc
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity, shared by every typed getter and setter. Each accessor
	''' passes its own slot together with its column name to GetField, so a slot and its name must
	''' stay paired; swapping either one would read or write the wrong column without any error at
	''' compile time.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Sets only the table name. No row is loaded and no query is built until LoadAll,
	''' LoadByPrimaryKey or one of the clause properties is used.
	''' </summary>
	Public Sub New() 
		' Table name used by LoadAll, LoadByPrimaryKey, the insert, the delete and the where
		' and aggregate conditions.
		Me.QuerySource = "VendasLogParc"
	End Sub

	''' <summary>
	''' Calls straight through to the base AddNew. The AddNew(info) overload below calls
	''' MyBase.AddNew, which reaches the base implementation directly and not this override, so
	''' logic added here would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub

	''' <summary>
	''' Reads every row of the table into this entity and passes back the Boolean from LoadFromSql
	''' unchanged. Here the table name is concatenated without brackets, while LoadByPrimaryKey, the
	''' insert and the delete wrap it in [ ].
	''' </summary>
	Public Function LoadAll() As Boolean

		' The SELECT has no placeholders, so Nothing is passed instead of an empty list.
		Dim parameters As ListDictionary = Nothing
		

		' Passes no parameters and returns every row of the table.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the row with this four-column key. All four values are required; there is no
	''' partial-key lookup.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_vlp As Short, NumParam_Vlp As Short, NumVen_Vlp As Integer, Obra_Vlp As String) As Boolean

		' Maps each key Parameter, built fresh by the Parameters class, to the value it should
		' carry. ListDictionary keeps insertion order, so any walk over it sees Empresa_vlp,
		' NumVen_Vlp, Obra_Vlp and then NumParam_Vlp.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim strAux As String
		Dim paramAux As String
		strAux = ""
		' Each Add uses a newly built Parameter object as its key. Parameters returns a new
		' instance on every read, so the four keys are distinct objects and the Add calls cannot
		' collide.
		parameters.Add(_VendasLogParc.Parameters.Empresa_vlp, Empresa_vlp)
		parameters.Add(_VendasLogParc.Parameters.NumVen_Vlp, NumVen_Vlp)
		' Obra_Vlp is declared VarChar of length 5 by its Parameters entry.
		parameters.Add(_VendasLogParc.Parameters.Obra_Vlp, Obra_Vlp)
		parameters.Add(_VendasLogParc.Parameters.NumParam_Vlp, NumParam_Vlp)

		' The declaration text built from the four key parameters is placed ahead of the
		' SELECT in the same command text.
		paramAux = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' strAux is still empty here, so this line ends with "WHERE ". The key predicate from
		' GetWherePrimaryKey is concatenated at the return below.
		paramAux = paramAux + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strAux
		strAux = MyBase.GetWherePrimaryKey()

		' Example: LoadByPrimaryKey(1, 2, 300, "A1") pairs Empresa_vlp with 1, NumParam_Vlp with
		' 2, NumVen_Vlp with 300 and Obra_Vlp with "A1". The arguments arrive in the order
		' Empresa, NumParam, NumVen, Obra, but the Add calls above pair each value with its
		' parameter by name, so the argument order differs from the insertion order without mixing
		' the values up.
		Return MyBase.LoadFromSql(paramAux + strAux, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Filled by ColumnNamesCOM on its first call and then kept for the life of the entity.
	''' </summary>
	Private avw_Columns as VendasLogParcColumnNames
	
	''' <summary>
	''' ColumnNames is hidden from COM and its members are constants. This returns one lazily
	''' created VendasLogParcColumnNames instance whose properties repeat the same strings for
	''' COM callers.
	''' </summary>
	Public Function ColumnNamesCOM() As VendasLogParcColumnNames
		' Only the first call creates the instance. The object has no state, so sharing it between
		' callers changes nothing except the number of allocations.
		If avw_Columns Is Nothing Then
			avw_Columns = New VendasLogParcColumnNames()
		End If
		Return avw_Columns
	End Function

	#Region "ColumnNames"
	''' <summary>
	''' Column names used by every accessor, condition and parameter lookup. With "@" added,
	''' each is also the name of its parameter.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		''' <summary>
		''' Declared in the same order in which CreateParameters appends parameters, with the four
		''' key columns first. Keeping this order makes the two lists easy to compare when a column
		''' is added.
		''' </summary>
		Public Const Empresa_vlp As String = "Empresa_vlp"
		Public Const NumVen_Vlp As String = "NumVen_Vlp"
		Public Const Obra_Vlp As String = "Obra_Vlp"
		Public Const NumParam_Vlp As String = "NumParam_Vlp"
		Public Const Tipo_Vlp As String = "Tipo_Vlp"
		Public Const NumParc_Vlp As String = "NumParc_Vlp"
		Public Const Valor_Vlp As String = "Valor_Vlp"
		Public Const Juros_Vlp As String = "Juros_Vlp"
		Public Const Como_Vlp As String = "Como_Vlp"
		Public Const IdxReaj_Vlp As String = "IdxReaj_Vlp"
		Public Const Amort_Vlp As String = "Amort_Vlp"
		Public Const BeginEnd_Vlp As String = "BeginEnd_Vlp"
		Public Const DtParc_Vlp As String = "DtParc_Vlp"
		Public Const DtJuros_Vlp As String = "DtJuros_Vlp"
		Public Const DtReaj_Vlp As String = "DtReaj_Vlp"
		''' <summary>
		''' The suffix casing varies between columns (_Vlp and _vlp). These strings are used
		''' verbatim as JoinConditions keys and, with "@" in front, as parameter names, so the
		''' casing must be copied exactly when a column is added or referenced.
		''' </summary>
		Public Const DtJurosComJuros_vlp As String = "DtJurosComJuros_vlp"
		Public Const DataSegJuros_vlp As String = "DataSegJuros_vlp"
		Public Const PorcSegJuros_vlp As String = "PorcSegJuros_vlp"
		Public Const CarenciaAtraso_vlp As String = "CarenciaAtraso_vlp"
		Public Const CarenciaAtrasoCorrecao_vlp As String = "CarenciaAtrasoCorrecao_vlp"
		Public Const CobrarJurosProRata_vlp As String = "CobrarJurosProRata_vlp"
		Public Const CobrarJurosProRataPrimeiroMes_Vlp As String = "CobrarJurosProRataPrimeiroMes_Vlp"
	End Class

	''' <summary>
	''' COM-visible copy of ColumnNames. Each property returns the same literal as the matching
	''' constant, so the two lists must be kept in step.
	''' </summary>
	<ComClass()> Public Class VendasLogParcColumnNames

		Public ReadOnly Property Empresa_vlp As String
			Get
				Return "Empresa_vlp"
			End Get
		End Property

		Public ReadOnly Property NumVen_Vlp As String
			Get
				Return "NumVen_Vlp"
			End Get
		End Property

		Public ReadOnly Property Obra_Vlp As String
			Get
				Return "Obra_Vlp"
			End Get
		End Property

		Public ReadOnly Property NumParam_Vlp As String
			Get
				Return "NumParam_Vlp"
			End Get
		End Property

		Public ReadOnly Property Tipo_Vlp As String
			Get
				Return "Tipo_Vlp"
			End Get
		End Property

		Public ReadOnly Property NumParc_Vlp As String
			Get
				Return "NumParc_Vlp"
			End Get
		End Property

		Public ReadOnly Property Valor_Vlp As String
			Get
				Return "Valor_Vlp"
			End Get
		End Property

		Public ReadOnly Property Juros_Vlp As String
			Get
				Return "Juros_Vlp"
			End Get
		End Property

		Public ReadOnly Property Como_Vlp As String
			Get
				Return "Como_Vlp"
			End Get
		End Property

		Public ReadOnly Property IdxReaj_Vlp As String
			Get
				Return "IdxReaj_Vlp"
			End Get
		End Property

		Public ReadOnly Property Amort_Vlp As String
			Get
				Return "Amort_Vlp"
			End Get
		End Property

		Public ReadOnly Property BeginEnd_Vlp As String
			Get
				Return "BeginEnd_Vlp"
			End Get
		End Property

		Public ReadOnly Property DtParc_Vlp As String
			Get
				Return "DtParc_Vlp"
			End Get
		End Property

		Public ReadOnly Property DtJuros_Vlp As String
			Get
				Return "DtJuros_Vlp"
			End Get
		End Property

		Public ReadOnly Property DtReaj_Vlp As String
			Get
				Return "DtReaj_Vlp"
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_vlp As String
			Get
				Return "DtJurosComJuros_vlp"
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_vlp As String
			Get
				Return "DataSegJuros_vlp"
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_vlp As String
			Get
				Return "PorcSegJuros_vlp"
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_vlp As String
			Get
				Return "CarenciaAtraso_vlp"
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_vlp As String
			Get
				Return "CarenciaAtrasoCorrecao_vlp"
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_vlp As String
			Get
				Return "CobrarJurosProRata_vlp"
			End Get
		End Property

		''' <summary>
		''' Last of the 22 properties. ColumnNames also declares 22 constants, and each property
		''' here corresponds to one of them.
		''' </summary>
		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_Vlp As String
			Get
				Return "CobrarJurosProRataPrimeiroMes_Vlp"
			End Get
		End Property

	End Class

	''' <summary>
	''' One Field slot per column, passed to GetField together with the column name on every
	''' typed read and write.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' All 22 slots start as Nothing, and nothing in this class assigns them. They are only
		''' handed to GetField together with the column name.
		''' </summary>
		Public Property Empresa_vlp As UAUADODB.Field
		Public Property NumVen_Vlp As UAUADODB.Field
		Public Property Obra_Vlp As UAUADODB.Field
		Public Property NumParam_Vlp As UAUADODB.Field
		Public Property Tipo_Vlp As UAUADODB.Field
		Public Property NumParc_Vlp As UAUADODB.Field
		Public Property Valor_Vlp As UAUADODB.Field
		Public Property Juros_Vlp As UAUADODB.Field
		Public Property Como_Vlp As UAUADODB.Field
		Public Property IdxReaj_Vlp As UAUADODB.Field
		Public Property Amort_Vlp As UAUADODB.Field
		Public Property BeginEnd_Vlp As UAUADODB.Field
		Public Property DtParc_Vlp As UAUADODB.Field
		Public Property DtJuros_Vlp As UAUADODB.Field
		Public Property DtReaj_Vlp As UAUADODB.Field
		Public Property DtJurosComJuros_vlp As UAUADODB.Field
		Public Property DataSegJuros_vlp As UAUADODB.Field
		Public Property PorcSegJuros_vlp As UAUADODB.Field
		Public Property CarenciaAtraso_vlp As UAUADODB.Field
		Public Property CarenciaAtrasoCorrecao_vlp As UAUADODB.Field
		Public Property CobrarJurosProRata_vlp As UAUADODB.Field
		Public Property CobrarJurosProRataPrimeiroMes_Vlp As UAUADODB.Field
	End Class
	#End Region	
	
	#Region "Properties"

	''' <summary>
	''' Typed accessors read and write the current row. Use the s_ properties to see or set
	''' null.
	''' </summary>
	Public Overridable Property Empresa_vlp As Short
		Get
			' No null test is made here; a null column read through a typed getter is handled by
			' GetShort. For nullable columns GetInfoData calls IsColumnNull before it reads the
			' value.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vlp, _VendasLogParc.ColumnNames.Empresa_vlp))
		End Get
		Set(ByVal Value As Short)
			' Short matches the SmallInt declaration of its parameter, so the type itself limits
			' the values to -32,768 through 32,767 before anything reaches the row.
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vlp, _VendasLogParc.ColumnNames.Empresa_vlp), Value)
		End Set
	End Property

	Public Overridable Property NumVen_Vlp As Integer
		Get
			' Integer pairs with the Int parameter, which covers -2,147,483,648 through
			' 2,147,483,647.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_Vlp, _VendasLogParc.ColumnNames.NumVen_Vlp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVen_Vlp, _VendasLogParc.ColumnNames.NumVen_Vlp), Value)
		End Set
	End Property

	Public Overridable Property Obra_Vlp As String
		Get
			' Text key column. ValidaDadosNotNull rejects Nothing for this column before AddNew,
			' Insert and Alter copy it.
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Vlp, _VendasLogParc.ColumnNames.Obra_Vlp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_Vlp, _VendasLogParc.ColumnNames.Obra_Vlp), Value)
		End Set
	End Property

	Public Overridable Property NumParam_Vlp As Short
		Get
			' Same SmallInt range as Empresa_vlp. AddNew(info) and GetInfoData assign this
			' property and the other three key accessors without null checks.
			Return MyBase.GetShort(MyBase.GetField(fields.NumParam_Vlp, _VendasLogParc.ColumnNames.NumParam_Vlp))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumParam_Vlp, _VendasLogParc.ColumnNames.NumParam_Vlp), Value)
		End Set
	End Property

	Public Overridable Property Tipo_Vlp As String
		Get
			' Tipo_Vlp's parameter is VarChar of length 3, the shortest text declaration in the
			' class.
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_Vlp, _VendasLogParc.ColumnNames.Tipo_Vlp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_Vlp, _VendasLogParc.ColumnNames.Tipo_Vlp), Value)
		End Set
	End Property

	Public Overridable Property NumParc_Vlp As Integer
		Get
			' Integer like NumVen_Vlp. Its Int parameter is built with size 0, as all integer
			' parameters in this class are.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_Vlp, _VendasLogParc.ColumnNames.NumParc_Vlp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_Vlp, _VendasLogParc.ColumnNames.NumParc_Vlp), Value)
		End Set
	End Property

	Public Overridable Property Valor_Vlp As Double
		Get
			' Held as Double in the row. The precision 18 and scale 6 given to its parameter
			' belong to the command side only; this accessor applies no rounding.
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Vlp, _VendasLogParc.ColumnNames.Valor_Vlp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_Vlp, _VendasLogParc.ColumnNames.Valor_Vlp), Value)
		End Set
	End Property

	Public Overridable Property Juros_Vlp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Juros_Vlp, _VendasLogParc.ColumnNames.Juros_Vlp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Juros_Vlp, _VendasLogParc.ColumnNames.Juros_Vlp), Value)
		End Set
	End Property

	Public Overridable Property Como_Vlp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Como_Vlp, _VendasLogParc.ColumnNames.Como_Vlp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Como_Vlp, _VendasLogParc.ColumnNames.Como_Vlp), Value)
		End Set
	End Property

	Public Overridable Property IdxReaj_Vlp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IdxReaj_Vlp, _VendasLogParc.ColumnNames.IdxReaj_Vlp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.IdxReaj_Vlp, _VendasLogParc.ColumnNames.IdxReaj_Vlp), Value)
		End Set
	End Property

	Public Overridable Property Amort_Vlp As Byte
		Get
			' Byte holds 0 through 255, the same range as its TinyInt parameter. A wider value
			' from a Short or Integer has to be converted by the caller before it can be assigned
			' here.
			Return MyBase.GetByte(MyBase.GetField(fields.Amort_Vlp, _VendasLogParc.ColumnNames.Amort_Vlp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Amort_Vlp, _VendasLogParc.ColumnNames.Amort_Vlp), Value)
		End Set
	End Property

	Public Overridable Property BeginEnd_Vlp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BeginEnd_Vlp, _VendasLogParc.ColumnNames.BeginEnd_Vlp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BeginEnd_Vlp, _VendasLogParc.ColumnNames.BeginEnd_Vlp), Value)
		End Set
	End Property

	Public Overridable Property DtParc_Vlp As DateTime
		Get
			' DateTime getter with no null test. s_DtParc_Vlp returns "" for a null date, so it is
			' the way to tell a null date from a set one.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtParc_Vlp, _VendasLogParc.ColumnNames.DtParc_Vlp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtParc_Vlp, _VendasLogParc.ColumnNames.DtParc_Vlp), Value)
		End Set
	End Property

	Public Overridable Property DtJuros_Vlp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtJuros_Vlp, _VendasLogParc.ColumnNames.DtJuros_Vlp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtJuros_Vlp, _VendasLogParc.ColumnNames.DtJuros_Vlp), Value)
		End Set
	End Property

	Public Overridable Property DtReaj_Vlp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtReaj_Vlp, _VendasLogParc.ColumnNames.DtReaj_Vlp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtReaj_Vlp, _VendasLogParc.ColumnNames.DtReaj_Vlp), Value)
		End Set
	End Property

	''' <summary>
	''' Typed Byte, matching its GetByteAsString text accessor and its TinyInt parameter.
	''' </summary>
	Public Overridable Property DtJurosComJuros_vlp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DtJurosComJuros_vlp, _VendasLogParc.ColumnNames.DtJurosComJuros_vlp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.DtJurosComJuros_vlp, _VendasLogParc.ColumnNames.DtJurosComJuros_vlp), Value)
		End Set
	End Property

	Public Overridable Property DataSegJuros_vlp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataSegJuros_vlp, _VendasLogParc.ColumnNames.DataSegJuros_vlp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataSegJuros_vlp, _VendasLogParc.ColumnNames.DataSegJuros_vlp), Value)
		End Set
	End Property

	Public Overridable Property PorcSegJuros_vlp As Double
		Get
			' Double, with the same precision 18 and scale 15 parameter declaration as Juros_Vlp.
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcSegJuros_vlp, _VendasLogParc.ColumnNames.PorcSegJuros_vlp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcSegJuros_vlp, _VendasLogParc.ColumnNames.PorcSegJuros_vlp), Value)
		End Set
	End Property

	Public Overridable Property CarenciaAtraso_vlp As Short
		Get
			' Short. AddNew(info) and GetInfoData copy this column without an IsColumnNull test,
			' unlike most of the other non-key columns.
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtraso_vlp, _VendasLogParc.ColumnNames.CarenciaAtraso_vlp))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CarenciaAtraso_vlp, _VendasLogParc.ColumnNames.CarenciaAtraso_vlp), Value)
		End Set
	End Property

	Public Overridable Property CarenciaAtrasoCorrecao_vlp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_vlp, _VendasLogParc.ColumnNames.CarenciaAtrasoCorrecao_vlp))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_vlp, _VendasLogParc.ColumnNames.CarenciaAtrasoCorrecao_vlp), Value)
		End Set
	End Property

	Public Overridable Property CobrarJurosProRata_vlp As Short
		Get
			' Short and declared SmallInt. CobrarJurosProRataPrimeiroMes_Vlp, the next column, is
			' the only Boolean and Bit pair in the class.
			Return MyBase.GetShort(MyBase.GetField(fields.CobrarJurosProRata_vlp, _VendasLogParc.ColumnNames.CobrarJurosProRata_vlp))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CobrarJurosProRata_vlp, _VendasLogParc.ColumnNames.CobrarJurosProRata_vlp), Value)
		End Set
	End Property

	Public Overridable Property CobrarJurosProRataPrimeiroMes_Vlp As Boolean
		Get
			' GetBoolean reads the Bit column. As with the other typed getters, null handling is
			' left to the base class.
			Return MyBase.GetBoolean(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_Vlp, _VendasLogParc.ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_Vlp, _VendasLogParc.ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp), Value)
		End Set
	End Property


	#End Region  

	#Region "String Properties"

	''' <summary>
	''' Text view of the column. Null reads as "", and setting "" writes null, so an empty value
	''' cannot be stored through the s_ properties. Any other text is converted by
	''' SetShortAsString and stored through the typed setter.
	''' </summary>
	Public Overridable Property s_Empresa_vlp As String
		Get
			' The null test uses the column name alone. The Field slot is fetched only in the
			' non-null branch, when a value has to be formatted.
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Empresa_vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vlp, _VendasLogParc.ColumnNames.Empresa_vlp))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, comparing String.Empty with a Nothing string through = gives True,
			' so assigning Nothing also sets the column null.
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.Empresa_vlp)
			Else
				' SetShortAsString does the conversion, and the result is written through the
				' Overridable Empresa_vlp property. A derived class that overrides that property
				' therefore also sees writes made through the text form.
				Me.Empresa_vlp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVen_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.NumVen_Vlp) Then
				Return String.Empty
			Else
				' GetIntegerAsString produces the text, and the base class decides its exact
				' format.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_Vlp, _VendasLogParc.ColumnNames.NumVen_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.NumVen_Vlp)
			Else
				' Example: assigning "" takes the branch above and sets the column null. Any other
				' text reaches NumVen_Vlp only after SetIntegerAsString has returned an Integer.
				Me.NumVen_Vlp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns too, "" is written as null, not as an empty string.
	''' </summary>
	Public Overridable Property s_Obra_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Obra_Vlp) Then
				Return String.Empty
			Else
				' GetStringAsString is used even for text columns, so every s_ getter goes through
				' the same base-class path.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Vlp, _VendasLogParc.ColumnNames.Obra_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.Obra_Vlp)
			Else
				Me.Obra_Vlp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParam_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.NumParam_Vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParam_Vlp, _VendasLogParc.ColumnNames.NumParam_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.NumParam_Vlp)
			Else
				Me.NumParam_Vlp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Tipo_Vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_Vlp, _VendasLogParc.ColumnNames.Tipo_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.Tipo_Vlp)
			Else
				' Text made only of spaces is not equal to String.Empty, so it goes through
				' SetStringAsString and is stored instead of becoming null.
				Me.Tipo_Vlp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.NumParc_Vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_Vlp, _VendasLogParc.ColumnNames.NumParc_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.NumParc_Vlp)
			Else
				Me.NumParc_Vlp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Valor_Vlp) Then
				Return String.Empty
			Else
				' GetDoubleAsString produces the text, and setting it back goes through
				' SetDoubleAsString. Both the formatting and the parsing of a round trip are done
				' by the base class.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_Vlp, _VendasLogParc.ColumnNames.Valor_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.Valor_Vlp)
			Else
				Me.Valor_Vlp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Juros_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Juros_Vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Juros_Vlp, _VendasLogParc.ColumnNames.Juros_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.Juros_Vlp)
			Else
				Me.Juros_Vlp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Como_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Como_Vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Como_Vlp, _VendasLogParc.ColumnNames.Como_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.Como_Vlp)
			Else
				Me.Como_Vlp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdxReaj_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.IdxReaj_Vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IdxReaj_Vlp, _VendasLogParc.ColumnNames.IdxReaj_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.IdxReaj_Vlp)
			Else
				Me.IdxReaj_Vlp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Amort_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Amort_Vlp) Then
				Return String.Empty
			Else
				' The Byte text helpers handle this TinyInt column, and the converted value is
				' assigned to the Byte property Amort_Vlp.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Amort_Vlp, _VendasLogParc.ColumnNames.Amort_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.Amort_Vlp)
			Else
				Me.Amort_Vlp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_BeginEnd_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.BeginEnd_Vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.BeginEnd_Vlp, _VendasLogParc.ColumnNames.BeginEnd_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.BeginEnd_Vlp)
			Else
				Me.BeginEnd_Vlp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtParc_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.DtParc_Vlp) Then
				Return String.Empty
			Else
				' GetDateTimeAsString formats the date. Reading this property tells a null date
				' ("") from a set one without calling the typed getter.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtParc_Vlp, _VendasLogParc.ColumnNames.DtParc_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.DtParc_Vlp)
			Else
				' Any non-empty text is handed to SetDateTimeAsString, and the base class decides
				' how dates are parsed.
				Me.DtParc_Vlp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtJuros_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.DtJuros_Vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtJuros_Vlp, _VendasLogParc.ColumnNames.DtJuros_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.DtJuros_Vlp)
			Else
				Me.DtJuros_Vlp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtReaj_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.DtReaj_Vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtReaj_Vlp, _VendasLogParc.ColumnNames.DtReaj_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.DtReaj_Vlp)
			Else
				Me.DtReaj_Vlp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtJurosComJuros_vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.DtJurosComJuros_vlp) Then
				Return String.Empty
			Else
				' Read through the Byte text helpers, matching its Byte typed property.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.DtJurosComJuros_vlp, _VendasLogParc.ColumnNames.DtJurosComJuros_vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.DtJurosComJuros_vlp)
			Else
				Me.DtJurosComJuros_vlp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataSegJuros_vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.DataSegJuros_vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataSegJuros_vlp, _VendasLogParc.ColumnNames.DataSegJuros_vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.DataSegJuros_vlp)
			Else
				Me.DataSegJuros_vlp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcSegJuros_vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.PorcSegJuros_vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSegJuros_vlp, _VendasLogParc.ColumnNames.PorcSegJuros_vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.PorcSegJuros_vlp)
			Else
				Me.PorcSegJuros_vlp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CarenciaAtraso_vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.CarenciaAtraso_vlp) Then
				Return String.Empty
			Else
				' This property reports null as "", even though AddNew(info) copies this column
				' without a null check.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CarenciaAtraso_vlp, _VendasLogParc.ColumnNames.CarenciaAtraso_vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.CarenciaAtraso_vlp)
			Else
				Me.CarenciaAtraso_vlp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CarenciaAtrasoCorrecao_vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.CarenciaAtrasoCorrecao_vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CarenciaAtrasoCorrecao_vlp, _VendasLogParc.ColumnNames.CarenciaAtrasoCorrecao_vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.CarenciaAtrasoCorrecao_vlp)
			Else
				Me.CarenciaAtrasoCorrecao_vlp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CobrarJurosProRata_vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.CobrarJurosProRata_vlp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CobrarJurosProRata_vlp, _VendasLogParc.ColumnNames.CobrarJurosProRata_vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.CobrarJurosProRata_vlp)
			Else
				Me.CobrarJurosProRata_vlp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CobrarJurosProRataPrimeiroMes_Vlp As String
		Get
			If MyBase.IsColumnNull(_VendasLogParc.ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp) Then
				Return String.Empty
			Else
				' GetBooleanAsString formats the Bit column; this is the only Boolean among the s_
				' properties.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_Vlp, _VendasLogParc.ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(_VendasLogParc.ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp)
			Else
				' SetBooleanAsString turns the text into a Boolean before the typed setter runs.
				Me.CobrarJurosProRataPrimeiroMes_Vlp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property


	#End Region	

	#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity and reused, so conditions added through it accumulate on this
    ''' entity's Query until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
		Get
			' Created on the first read. The clause keeps a reference to this entity so that its
			' tear-off can reach Query and QuerySource.
			If Me._whereClause Is Nothing Then				
				Me._whereClause = New WhereClause(Me)					
			End If
			Return Me._whereClause
        End Get
	End Property

	''' <summary>
	''' Nothing until Where is first read. The property has no setter, so conditions are removed
	''' through WhereClauseReset and never by replacing this field.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	#Region "WhereClause"
	''' <summary>
	''' Hidden from COM. Each column property caches one WhereParameter, so repeated reads of
	''' Where.X refer to a single condition, while TearOff.X adds a new one on every read.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' The entity is typed as BusinessEntity; the code in this clause uses only its Query and
		''' QuerySource members.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause. The tear-off holds no per-column cache of its own; it keeps
        ''' only the clause reference.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
			Get				
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffWhereParameter(Me)
				End If			

				Return Me._tearOff
			End Get
		End Property

        ''' <summary>
        ''' The first read registers an Equal condition through TearOff. Later reads return that
        ''' same parameter without adding another.
        ''' </summary>
        Public ReadOnly Property Empresa_vlp() As WhereParameter 
			Get
				' The Nothing test is what keeps the condition single. After WhereClauseReset sets
				' the field back to Nothing, the next read registers a new condition.
				If Me._Empresa_vlp_W Is Nothing Then
					Me._Empresa_vlp_W = TearOff.Empresa_vlp
				End If
				Return Me._Empresa_vlp_W
			End Get			
        End Property

        Public ReadOnly Property NumVen_Vlp() As WhereParameter 
			Get
				If Me._NumVen_Vlp_W Is Nothing Then
					Me._NumVen_Vlp_W = TearOff.NumVen_Vlp
				End If
				Return Me._NumVen_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Obra_Vlp() As WhereParameter 
			Get
				If Me._Obra_Vlp_W Is Nothing Then
					Me._Obra_Vlp_W = TearOff.Obra_Vlp
				End If
				Return Me._Obra_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property NumParam_Vlp() As WhereParameter 
			Get
				If Me._NumParam_Vlp_W Is Nothing Then
					Me._NumParam_Vlp_W = TearOff.NumParam_Vlp
				End If
				Return Me._NumParam_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Tipo_Vlp() As WhereParameter 
			Get
				If Me._Tipo_Vlp_W Is Nothing Then
					Me._Tipo_Vlp_W = TearOff.Tipo_Vlp
				End If
				Return Me._Tipo_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property NumParc_Vlp() As WhereParameter 
			Get
				If Me._NumParc_Vlp_W Is Nothing Then
					Me._NumParc_Vlp_W = TearOff.NumParc_Vlp
				End If
				Return Me._NumParc_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Valor_Vlp() As WhereParameter 
			Get
				If Me._Valor_Vlp_W Is Nothing Then
					Me._Valor_Vlp_W = TearOff.Valor_Vlp
				End If
				Return Me._Valor_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Juros_Vlp() As WhereParameter 
			Get
				If Me._Juros_Vlp_W Is Nothing Then
					Me._Juros_Vlp_W = TearOff.Juros_Vlp
				End If
				Return Me._Juros_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Como_Vlp() As WhereParameter 
			Get
				If Me._Como_Vlp_W Is Nothing Then
					Me._Como_Vlp_W = TearOff.Como_Vlp
				End If
				Return Me._Como_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property IdxReaj_Vlp() As WhereParameter 
			Get
				If Me._IdxReaj_Vlp_W Is Nothing Then
					Me._IdxReaj_Vlp_W = TearOff.IdxReaj_Vlp
				End If
				Return Me._IdxReaj_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Amort_Vlp() As WhereParameter 
			Get
				If Me._Amort_Vlp_W Is Nothing Then
					Me._Amort_Vlp_W = TearOff.Amort_Vlp
				End If
				Return Me._Amort_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property BeginEnd_Vlp() As WhereParameter 
			Get
				If Me._BeginEnd_Vlp_W Is Nothing Then
					Me._BeginEnd_Vlp_W = TearOff.BeginEnd_Vlp
				End If
				Return Me._BeginEnd_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property DtParc_Vlp() As WhereParameter 
			Get
				If Me._DtParc_Vlp_W Is Nothing Then
					Me._DtParc_Vlp_W = TearOff.DtParc_Vlp
				End If
				Return Me._DtParc_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property DtJuros_Vlp() As WhereParameter 
			Get
				If Me._DtJuros_Vlp_W Is Nothing Then
					Me._DtJuros_Vlp_W = TearOff.DtJuros_Vlp
				End If
				Return Me._DtJuros_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property DtReaj_Vlp() As WhereParameter 
			Get
				If Me._DtReaj_Vlp_W Is Nothing Then
					Me._DtReaj_Vlp_W = TearOff.DtReaj_Vlp
				End If
				Return Me._DtReaj_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property DtJurosComJuros_vlp() As WhereParameter 
			Get
				If Me._DtJurosComJuros_vlp_W Is Nothing Then
					Me._DtJurosComJuros_vlp_W = TearOff.DtJurosComJuros_vlp
				End If
				Return Me._DtJurosComJuros_vlp_W
			End Get			
        End Property

        Public ReadOnly Property DataSegJuros_vlp() As WhereParameter 
			Get
				If Me._DataSegJuros_vlp_W Is Nothing Then
					Me._DataSegJuros_vlp_W = TearOff.DataSegJuros_vlp
				End If
				Return Me._DataSegJuros_vlp_W
			End Get			
        End Property

        Public ReadOnly Property PorcSegJuros_vlp() As WhereParameter 
			Get
				If Me._PorcSegJuros_vlp_W Is Nothing Then
					Me._PorcSegJuros_vlp_W = TearOff.PorcSegJuros_vlp
				End If
				Return Me._PorcSegJuros_vlp_W
			End Get			
        End Property

        Public ReadOnly Property CarenciaAtraso_vlp() As WhereParameter 
			Get
				If Me._CarenciaAtraso_vlp_W Is Nothing Then
					Me._CarenciaAtraso_vlp_W = TearOff.CarenciaAtraso_vlp
				End If
				Return Me._CarenciaAtraso_vlp_W
			End Get			
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As WhereParameter 
			Get
				If Me._CarenciaAtrasoCorrecao_vlp_W Is Nothing Then
					Me._CarenciaAtrasoCorrecao_vlp_W = TearOff.CarenciaAtrasoCorrecao_vlp
				End If
				Return Me._CarenciaAtrasoCorrecao_vlp_W
			End Get			
        End Property

        Public ReadOnly Property CobrarJurosProRata_vlp() As WhereParameter 
			Get
				If Me._CobrarJurosProRata_vlp_W Is Nothing Then
					Me._CobrarJurosProRata_vlp_W = TearOff.CobrarJurosProRata_vlp
				End If
				Return Me._CobrarJurosProRata_vlp_W
			End Get			
        End Property

        ''' <summary>
        ''' Same caching pattern as the other 21 columns, keys included.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_Vlp() As WhereParameter 
			Get
				If Me._CobrarJurosProRataPrimeiroMes_Vlp_W Is Nothing Then
					Me._CobrarJurosProRataPrimeiroMes_Vlp_W = TearOff.CobrarJurosProRataPrimeiroMes_Vlp
				End If
				Return Me._CobrarJurosProRataPrimeiroMes_Vlp_W
			End Get			
        End Property


		''' <summary>
		''' Clears this clause's 22 cached parameters, then the query's where list. The TearOff
		''' object is kept, and that is enough because it caches nothing per column.
		''' </summary>
		Public Sub WhereClauseReset()
		
			Me._Empresa_vlp_W = Nothing
			Me._NumVen_Vlp_W = Nothing
			Me._Obra_Vlp_W = Nothing
			Me._NumParam_Vlp_W = Nothing
			Me._Tipo_Vlp_W = Nothing
			Me._NumParc_Vlp_W = Nothing
			Me._Valor_Vlp_W = Nothing
			Me._Juros_Vlp_W = Nothing
			Me._Como_Vlp_W = Nothing
			Me._IdxReaj_Vlp_W = Nothing
			Me._Amort_Vlp_W = Nothing
			Me._BeginEnd_Vlp_W = Nothing
			Me._DtParc_Vlp_W = Nothing
			Me._DtJuros_Vlp_W = Nothing
			Me._DtReaj_Vlp_W = Nothing
			Me._DtJurosComJuros_vlp_W = Nothing
			Me._DataSegJuros_vlp_W = Nothing
			Me._PorcSegJuros_vlp_W = Nothing
			Me._CarenciaAtraso_vlp_W = Nothing
			Me._CarenciaAtrasoCorrecao_vlp_W = Nothing
			Me._CobrarJurosProRata_vlp_W = Nothing
			Me._CobrarJurosProRataPrimeiroMes_Vlp_W = Nothing
			' Clearing the cached parameters alone would leave the old conditions in the
			' query. Flushing removes them, so the next read of a column property registers a
			' fresh condition.
			Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
		''' <summary>
		''' Set once in the constructor. TearOffWhereParameter reaches it through _clause._entity.
		''' </summary>
		Private _entity As BusinessEntity	
		Private _tearOff As TearOffWhereParameter	

        ''' <summary>
        ''' One cache field per column. Each is Nothing until its property is first read, and again
        ''' after WhereClauseReset.
        ''' </summary>
        Private _Empresa_vlp_W As WhereParameter = Nothing
        Private _NumVen_Vlp_W As WhereParameter = Nothing
        Private _Obra_Vlp_W As WhereParameter = Nothing
        Private _NumParam_Vlp_W As WhereParameter = Nothing
        Private _Tipo_Vlp_W As WhereParameter = Nothing
        Private _NumParc_Vlp_W As WhereParameter = Nothing
        Private _Valor_Vlp_W As WhereParameter = Nothing
        Private _Juros_Vlp_W As WhereParameter = Nothing
        Private _Como_Vlp_W As WhereParameter = Nothing
        Private _IdxReaj_Vlp_W As WhereParameter = Nothing
        Private _Amort_Vlp_W As WhereParameter = Nothing
        Private _BeginEnd_Vlp_W As WhereParameter = Nothing
        Private _DtParc_Vlp_W As WhereParameter = Nothing
        Private _DtJuros_Vlp_W As WhereParameter = Nothing
        Private _DtReaj_Vlp_W As WhereParameter = Nothing
        Private _DtJurosComJuros_vlp_W As WhereParameter = Nothing
        Private _DataSegJuros_vlp_W As WhereParameter = Nothing
        Private _PorcSegJuros_vlp_W As WhereParameter = Nothing
        Private _CarenciaAtraso_vlp_W As WhereParameter = Nothing
        Private _CarenciaAtrasoCorrecao_vlp_W As WhereParameter = Nothing
        Private _CobrarJurosProRata_vlp_W As WhereParameter = Nothing
        Private _CobrarJurosProRataPrimeiroMes_Vlp_W As WhereParameter = Nothing

		''' <summary>
		''' Nested inside WhereClause, so it can read WhereClause's private _entity through _clause.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			''' <summary>
			''' Stores only the clause. The entity is looked up through the clause on every property
			''' read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	

			''' <summary>
			''' Every read creates a new Equal condition and registers it with the query under
			''' QuerySource. Reading TearOff.X twice therefore adds two conditions for X.
			''' </summary>
			Public ReadOnly Property Empresa_vlp() As WhereParameter
				Get
					' Each condition pairs the column name with a freshly built Parameter and is
					' created with Operand.Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vlp, Parameters.Empresa_vlp, WhereParameter.Operand.Equal)
					' The table name registered with the condition is read from QuerySource at the
					' moment of the read, so it follows the value set in the constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property NumVen_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_Vlp, Parameters.NumVen_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property Obra_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Vlp, Parameters.Obra_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property NumParam_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParam_Vlp, Parameters.NumParam_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property Tipo_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Vlp, Parameters.Tipo_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property NumParc_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_Vlp, Parameters.NumParc_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property Valor_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Vlp, Parameters.Valor_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property Juros_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Juros_Vlp, Parameters.Juros_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property Como_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Como_Vlp, Parameters.Como_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property IdxReaj_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdxReaj_Vlp, Parameters.IdxReaj_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property Amort_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Amort_Vlp, Parameters.Amort_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property BeginEnd_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BeginEnd_Vlp, Parameters.BeginEnd_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property DtParc_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtParc_Vlp, Parameters.DtParc_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property DtJuros_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtJuros_Vlp, Parameters.DtJuros_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property DtReaj_Vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtReaj_Vlp, Parameters.DtReaj_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property DtJurosComJuros_vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtJurosComJuros_vlp, Parameters.DtJurosComJuros_vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property DataSegJuros_vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataSegJuros_vlp, Parameters.DataSegJuros_vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property PorcSegJuros_vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcSegJuros_vlp, Parameters.PorcSegJuros_vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property CarenciaAtraso_vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtraso_vlp, Parameters.CarenciaAtraso_vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtrasoCorrecao_vlp, Parameters.CarenciaAtrasoCorrecao_vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property CobrarJurosProRata_vlp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRata_vlp, Parameters.CobrarJurosProRata_vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_Vlp() As WhereParameter
				Get
					' Every tear-off property follows this create, register, return sequence; only
					' the column name and the parameter change.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp, Parameters.CobrarJurosProRataPrimeiroMes_Vlp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get	
			End Property


			Private _clause as WhereClause
		End Class
	End Class		
	#End Region	

	#End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Created once per entity and reused, so aggregates accumulate on this entity's Query
    ''' until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created on the first read with a reference to this entity; later reads reuse the
			' same clause.
			If Me._aggregateClause Is Nothing Then				
				Me._aggregateClause = New AggregateClause(Me)					
			End If
			Return Me._aggregateClause
        End Get
	End Property

	''' <summary>
	''' Nothing until Aggregate is first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	#Region "AggregateClause"
	''' <summary>
	''' Mirrors WhereClause: each column property caches one AggregateParameter, while TearOff adds
	''' a new one on every read.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get				
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffAggregateParameter(Me)
				End If			

				Return Me._tearOff
			End Get
		End Property

        Public ReadOnly Property Empresa_vlp() As AggregateParameter 
			Get
				' The first read registers an aggregate through TearOff. Later reads return the
				' cached parameter without adding another to the query.
				If Me._Empresa_vlp_W Is Nothing Then
					Me._Empresa_vlp_W = TearOff.Empresa_vlp
				End If
				Return Me._Empresa_vlp_W
			End Get			
        End Property

        Public ReadOnly Property NumVen_Vlp() As AggregateParameter 
			Get
				If Me._NumVen_Vlp_W Is Nothing Then
					Me._NumVen_Vlp_W = TearOff.NumVen_Vlp
				End If
				Return Me._NumVen_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Obra_Vlp() As AggregateParameter 
			Get
				If Me._Obra_Vlp_W Is Nothing Then
					Me._Obra_Vlp_W = TearOff.Obra_Vlp
				End If
				Return Me._Obra_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property NumParam_Vlp() As AggregateParameter 
			Get
				If Me._NumParam_Vlp_W Is Nothing Then
					Me._NumParam_Vlp_W = TearOff.NumParam_Vlp
				End If
				Return Me._NumParam_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Tipo_Vlp() As AggregateParameter 
			Get
				If Me._Tipo_Vlp_W Is Nothing Then
					Me._Tipo_Vlp_W = TearOff.Tipo_Vlp
				End If
				Return Me._Tipo_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property NumParc_Vlp() As AggregateParameter 
			Get
				If Me._NumParc_Vlp_W Is Nothing Then
					Me._NumParc_Vlp_W = TearOff.NumParc_Vlp
				End If
				Return Me._NumParc_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Valor_Vlp() As AggregateParameter 
			Get
				If Me._Valor_Vlp_W Is Nothing Then
					Me._Valor_Vlp_W = TearOff.Valor_Vlp
				End If
				Return Me._Valor_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Juros_Vlp() As AggregateParameter 
			Get
				If Me._Juros_Vlp_W Is Nothing Then
					Me._Juros_Vlp_W = TearOff.Juros_Vlp
				End If
				Return Me._Juros_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Como_Vlp() As AggregateParameter 
			Get
				If Me._Como_Vlp_W Is Nothing Then
					Me._Como_Vlp_W = TearOff.Como_Vlp
				End If
				Return Me._Como_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property IdxReaj_Vlp() As AggregateParameter 
			Get
				If Me._IdxReaj_Vlp_W Is Nothing Then
					Me._IdxReaj_Vlp_W = TearOff.IdxReaj_Vlp
				End If
				Return Me._IdxReaj_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property Amort_Vlp() As AggregateParameter 
			Get
				If Me._Amort_Vlp_W Is Nothing Then
					Me._Amort_Vlp_W = TearOff.Amort_Vlp
				End If
				Return Me._Amort_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property BeginEnd_Vlp() As AggregateParameter 
			Get
				If Me._BeginEnd_Vlp_W Is Nothing Then
					Me._BeginEnd_Vlp_W = TearOff.BeginEnd_Vlp
				End If
				Return Me._BeginEnd_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property DtParc_Vlp() As AggregateParameter 
			Get
				If Me._DtParc_Vlp_W Is Nothing Then
					Me._DtParc_Vlp_W = TearOff.DtParc_Vlp
				End If
				Return Me._DtParc_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property DtJuros_Vlp() As AggregateParameter 
			Get
				If Me._DtJuros_Vlp_W Is Nothing Then
					Me._DtJuros_Vlp_W = TearOff.DtJuros_Vlp
				End If
				Return Me._DtJuros_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property DtReaj_Vlp() As AggregateParameter 
			Get
				If Me._DtReaj_Vlp_W Is Nothing Then
					Me._DtReaj_Vlp_W = TearOff.DtReaj_Vlp
				End If
				Return Me._DtReaj_Vlp_W
			End Get			
        End Property

        Public ReadOnly Property DtJurosComJuros_vlp() As AggregateParameter 
			Get
				If Me._DtJurosComJuros_vlp_W Is Nothing Then
					Me._DtJurosComJuros_vlp_W = TearOff.DtJurosComJuros_vlp
				End If
				Return Me._DtJurosComJuros_vlp_W
			End Get			
        End Property

        Public ReadOnly Property DataSegJuros_vlp() As AggregateParameter 
			Get
				If Me._DataSegJuros_vlp_W Is Nothing Then
					Me._DataSegJuros_vlp_W = TearOff.DataSegJuros_vlp
				End If
				Return Me._DataSegJuros_vlp_W
			End Get			
        End Property

        Public ReadOnly Property PorcSegJuros_vlp() As AggregateParameter 
			Get
				If Me._PorcSegJuros_vlp_W Is Nothing Then
					Me._PorcSegJuros_vlp_W = TearOff.PorcSegJuros_vlp
				End If
				Return Me._PorcSegJuros_vlp_W
			End Get			
        End Property

        Public ReadOnly Property CarenciaAtraso_vlp() As AggregateParameter 
			Get
				If Me._CarenciaAtraso_vlp_W Is Nothing Then
					Me._CarenciaAtraso_vlp_W = TearOff.CarenciaAtraso_vlp
				End If
				Return Me._CarenciaAtraso_vlp_W
			End Get			
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As AggregateParameter 
			Get
				If Me._CarenciaAtrasoCorrecao_vlp_W Is Nothing Then
					Me._CarenciaAtrasoCorrecao_vlp_W = TearOff.CarenciaAtrasoCorrecao_vlp
				End If
				Return Me._CarenciaAtrasoCorrecao_vlp_W
			End Get			
        End Property

        Public ReadOnly Property CobrarJurosProRata_vlp() As AggregateParameter 
			Get
				If Me._CobrarJurosProRata_vlp_W Is Nothing Then
					Me._CobrarJurosProRata_vlp_W = TearOff.CobrarJurosProRata_vlp
				End If
				Return Me._CobrarJurosProRata_vlp_W
			End Get			
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_Vlp() As AggregateParameter 
			Get
				If Me._CobrarJurosProRataPrimeiroMes_Vlp_W Is Nothing Then
					Me._CobrarJurosProRataPrimeiroMes_Vlp_W = TearOff.CobrarJurosProRataPrimeiroMes_Vlp
				End If
				Return Me._CobrarJurosProRataPrimeiroMes_Vlp_W
			End Get			
        End Property


		''' <summary>
		''' The TearOff instance survives the reset. Only the per-column caches and the query's
		''' aggregate list are cleared.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			Me._Empresa_vlp_W = Nothing
			Me._NumVen_Vlp_W = Nothing
			Me._Obra_Vlp_W = Nothing
			Me._NumParam_Vlp_W = Nothing
			Me._Tipo_Vlp_W = Nothing
			Me._NumParc_Vlp_W = Nothing
			Me._Valor_Vlp_W = Nothing
			Me._Juros_Vlp_W = Nothing
			Me._Como_Vlp_W = Nothing
			Me._IdxReaj_Vlp_W = Nothing
			Me._Amort_Vlp_W = Nothing
			Me._BeginEnd_Vlp_W = Nothing
			Me._DtParc_Vlp_W = Nothing
			Me._DtJuros_Vlp_W = Nothing
			Me._DtReaj_Vlp_W = Nothing
			Me._DtJurosComJuros_vlp_W = Nothing
			Me._DataSegJuros_vlp_W = Nothing
			Me._PorcSegJuros_vlp_W = Nothing
			Me._CarenciaAtraso_vlp_W = Nothing
			Me._CarenciaAtrasoCorrecao_vlp_W = Nothing
			Me._CobrarJurosProRata_vlp_W = Nothing
			Me._CobrarJurosProRataPrimeiroMes_Vlp_W = Nothing
			' As in WhereClauseReset, the flush is what removes the aggregates from the query;
			' clearing the fields only drops the cached references.
			Me._entity.Query.FlushAggregateParameters()
			
		End Sub
	
		''' <summary>
		''' The entity whose Query receives every aggregate this clause registers.
		''' </summary>
		Private _entity As BusinessEntity	
		Private _tearOff As TearOffAggregateParameter	

        ''' <summary>
        ''' Per-column caches, cleared together by AggregateClauseReset.
        ''' </summary>
        Private _Empresa_vlp_W As AggregateParameter = Nothing
        Private _NumVen_Vlp_W As AggregateParameter = Nothing
        Private _Obra_Vlp_W As AggregateParameter = Nothing
        Private _NumParam_Vlp_W As AggregateParameter = Nothing
        Private _Tipo_Vlp_W As AggregateParameter = Nothing
        Private _NumParc_Vlp_W As AggregateParameter = Nothing
        Private _Valor_Vlp_W As AggregateParameter = Nothing
        Private _Juros_Vlp_W As AggregateParameter = Nothing
        Private _Como_Vlp_W As AggregateParameter = Nothing
        Private _IdxReaj_Vlp_W As AggregateParameter = Nothing
        Private _Amort_Vlp_W As AggregateParameter = Nothing
        Private _BeginEnd_Vlp_W As AggregateParameter = Nothing
        Private _DtParc_Vlp_W As AggregateParameter = Nothing
        Private _DtJuros_Vlp_W As AggregateParameter = Nothing
        Private _DtReaj_Vlp_W As AggregateParameter = Nothing
        Private _DtJurosComJuros_vlp_W As AggregateParameter = Nothing
        Private _DataSegJuros_vlp_W As AggregateParameter = Nothing
        Private _PorcSegJuros_vlp_W As AggregateParameter = Nothing
        Private _CarenciaAtraso_vlp_W As AggregateParameter = Nothing
        Private _CarenciaAtrasoCorrecao_vlp_W As AggregateParameter = Nothing
        Private _CobrarJurosProRata_vlp_W As AggregateParameter = Nothing
        Private _CobrarJurosProRataPrimeiroMes_Vlp_W As AggregateParameter = Nothing

		''' <summary>
		''' Nested inside AggregateClause, so _clause._entity is reachable from here.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
			''' <summary>
			''' Every read creates and registers a new aggregate parameter. The column
			''' properties of AggregateClause cache the first one.
			''' </summary>
			Public ReadOnly Property Empresa_vlp() As AggregateParameter
				Get
					' Unlike the where tear-off, no operand is given; the constructor takes only
					' the column name and the parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vlp, Parameters.Empresa_vlp)
					' Registered on the entity's Query directly. QuerySource is not passed, unlike
					' AddWhereParemeter in the where tear-off.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property NumVen_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_Vlp, Parameters.NumVen_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property Obra_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Vlp, Parameters.Obra_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property NumParam_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParam_Vlp, Parameters.NumParam_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property Tipo_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Vlp, Parameters.Tipo_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property NumParc_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_Vlp, Parameters.NumParc_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property Valor_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Vlp, Parameters.Valor_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property Juros_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Juros_Vlp, Parameters.Juros_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property Como_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Como_Vlp, Parameters.Como_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property IdxReaj_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdxReaj_Vlp, Parameters.IdxReaj_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property Amort_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Amort_Vlp, Parameters.Amort_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property BeginEnd_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BeginEnd_Vlp, Parameters.BeginEnd_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property DtParc_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtParc_Vlp, Parameters.DtParc_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property DtJuros_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtJuros_Vlp, Parameters.DtJuros_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property DtReaj_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtReaj_Vlp, Parameters.DtReaj_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property DtJurosComJuros_vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtJurosComJuros_vlp, Parameters.DtJurosComJuros_vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property DataSegJuros_vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataSegJuros_vlp, Parameters.DataSegJuros_vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property PorcSegJuros_vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcSegJuros_vlp, Parameters.PorcSegJuros_vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property CarenciaAtraso_vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtraso_vlp, Parameters.CarenciaAtraso_vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtrasoCorrecao_vlp, Parameters.CarenciaAtrasoCorrecao_vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property CobrarJurosProRata_vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRata_vlp, Parameters.CobrarJurosProRata_vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_Vlp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp, Parameters.CobrarJurosProRataPrimeiroMes_Vlp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get	
			End Property


			Private _clause as AggregateClause
		End Class
	End Class		
	#End Region	

	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Each property builds a new Parameter on every read, so no two commands or conditions
	''' share an instance. The name is "@" plus the column name, which the insert relies on when
	''' it strips the "@".
	''' </summary>
	<ComVisible(False)> Public Class Parameters 
	
		''' <summary>
		''' Shared, so LoadByPrimaryKey, the command builders and the nested clause classes can read
		''' it without an entity instance. Size 0 is passed for every fixed-size type.
		''' </summary>
		Public Shared ReadOnly Property Empresa_vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_vlp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVen_Vlp As Parameter
			Get
				' Int, matching the Integer key property NumVen_Vlp.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVen_Vlp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_Vlp As Parameter
			Get
				' Declared VarChar length 5. Tipo_Vlp is declared as 3, and Como_Vlp and
				' IdxReaj_Vlp as 5.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_Vlp", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumParam_Vlp As Parameter
			Get
				' SmallInt like Empresa_vlp, matching the Short property.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParam_Vlp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_Vlp As Parameter
			Get
				' Length 3, shorter than the other VarChar columns.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_Vlp", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_Vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_Vlp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_Vlp As Parameter
			Get
				' Passes 18 and 6 as precision and scale, which leaves 12 digits before the
				' point. Juros_Vlp and PorcSegJuros_vlp pass 18 and 15, which leaves 3.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_Vlp", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Juros_Vlp As Parameter
			Get
				' One of only three parameters built through the DataTypeEnum.adDouble overload
				' with a precision and a scale. All the others pass a SqlDbType and a size.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Juros_Vlp", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property Como_Vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Como_Vlp", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property IdxReaj_Vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IdxReaj_Vlp", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Amort_Vlp As Parameter
			Get
				' TinyInt for the Byte property. BeginEnd_Vlp and DtJurosComJuros_vlp are declared
				' the same way.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Amort_Vlp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property BeginEnd_Vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@BeginEnd_Vlp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtParc_Vlp As Parameter
			Get
				' DateTime with size 0, as are DtJuros_Vlp, DtReaj_Vlp and DataSegJuros_vlp.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtParc_Vlp", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtJuros_Vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtJuros_Vlp", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtReaj_Vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtReaj_Vlp", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' Declared TinyInt, matching the Byte property.
		''' </summary>
		Public Shared ReadOnly Property DtJurosComJuros_vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_vlp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataSegJuros_vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_vlp", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcSegJuros_vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_vlp", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property CarenciaAtraso_vlp As Parameter
			Get
				' CarenciaAtraso_vlp, CarenciaAtrasoCorrecao_vlp and CobrarJurosProRata_vlp are
				' all SmallInt, matching their Short properties.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_vlp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CarenciaAtrasoCorrecao_vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_vlp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CobrarJurosProRata_vlp As Parameter
			Get
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_vlp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_Vlp As Parameter
			Get
				' Declared Bit, matching the Boolean property.
				Return Global.Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_Vlp", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "Parameter TearOff"

    ''' <summary>
    ''' Builds INSERT INTO [table] (columns) VALUES (?, ...) over every column, keys included.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
		
		' A new Command on each call, so no parameters or text carry over from an earlier insert.
		Dim cmd As Command = New Command()	
		
		' sbCampos collects the bracketed column list, and sbValores collects the matching
		' placeholders.
		Dim sbCampos As System.Text.StringBuilder = New System.Text.StringBuilder	
		Dim sbValores As System.Text.StringBuilder = New System.Text.StringBuilder

		' adCmdText: the statement is SQL text, not the name of a stored procedure.
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Fills cmd.Parameters in the CreateParameters order. The loop below reads that same
		' collection back, so the column order follows it exactly.
		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			' Each name is wrapped in [ ] as a T-SQL delimited identifier.
			sbCampos.Append("[")
			' The column name is the parameter name without "@". Each "@X" in Parameters must
			' therefore be spelled exactly like column X.
			sbCampos.Append(p.Name.Replace("@", ""))
			sbCampos.Append("],")
			' One positional ? per parameter. ADO binds these placeholders by position in the
			' Parameters collection, not by name.
			sbValores.Append("?,")
		Next
		
		' The column list and the "?" list are built in one loop over cmd.Parameters, so the
		' nth column binds to the nth appended parameter. ToString(0, Length - 1) drops the
		' trailing comma: "[Empresa_vlp],[NumVen_Vlp]," becomes "[Empresa_vlp],[NumVen_Vlp]"
		' and "?,?," becomes "?,?". CreateParameters always appends 22 parameters, so neither
		' builder is empty and Length - 1 never goes below zero.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbCampos.ToString(0, sbCampos.Length - 1), sbValores.ToString(0, sbValores.Length - 1))
 
		' Example result: INSERT INTO [VendasLogParc]
		' ([Empresa_vlp],[NumVen_Vlp],...,[CobrarJurosProRataPrimeiroMes_Vlp]) VALUES (?,?,...,?),
		' with 22 columns and 22 placeholders, followed by the two spaces at the end of the format
		' string.
		Return cmd		
	
	End Function

	
	''' <summary>
	''' Uses the same full parameter list as the insert. The statement text comes from
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		' A fresh command per call, as in the insert.
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' All 22 parameters, keys included, are handed over.
		CreateParameters(cmd)

		' GetSQLUpdate receives the parameter collection and returns the statement text; the base
		' class decides how key and non-key columns are used in it.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function

	''' <summary>
	''' Deletes by the four key columns only. The parameter declaration text comes first,
	''' followed by the DELETE and the predicate from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim sbParamAux As New System.Text.StringBuilder


		' A new command holding only the parameters the delete needs.
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Only the four key parameters are appended, in the order Empresa, NumVen, Obra, NumParam.
		cmd.Parameters.Append(_VendasLogParc.Parameters.Empresa_vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.NumVen_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.Obra_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.NumParam_Vlp)

		' The declaration text is built from the command's own collection, so it covers exactly
		' these four parameters.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' All operands are String, so & and + both concatenate. The result is the declarations,
		' then DELETE FROM [table] WHERE, then the key predicate.
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' This append order fixes both the column order and the "?" positions of the insert. The
	''' same list is handed to GetSQLUpdate, so a new column must be added here to be written by
	''' both insert and update. All four key columns are included.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
			
		' Order matters: position n in this list is both the nth column and the nth ? of the
		' insert.
		cmd.Parameters.Append(_VendasLogParc.Parameters.Empresa_vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.NumVen_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.Obra_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.NumParam_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.Tipo_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.NumParc_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.Valor_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.Juros_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.Como_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.IdxReaj_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.Amort_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.BeginEnd_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.DtParc_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.DtJuros_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.DtReaj_Vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.DtJurosComJuros_vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.DataSegJuros_vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.PorcSegJuros_vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.CarenciaAtraso_vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.CarenciaAtrasoCorrecao_vlp)
		cmd.Parameters.Append(_VendasLogParc.Parameters.CobrarJurosProRata_vlp)
		' Last of the 22. A column added to ColumnNames but not appended here is neither inserted
		' nor updated by these commands.
		cmd.Parameters.Append(_VendasLogParc.Parameters.CobrarJurosProRataPrimeiroMes_Vlp)
			
		
	End Sub
	#End Region

	#Region "Where Parameter TearOff"


	''' <summary>
	''' New String(3) declares an upper bound of 3, which gives the four key column names. Each
	''' must be a name from ColumnNames.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Lists the key as Empresa, NumParam, NumVen, Obra, the same order as the arguments of
		' LoadByPrimaryKey and Delete.
		Return New String(3) {_VendasLogParc.ColumnNames.Empresa_vlp, _VendasLogParc.ColumnNames.NumParam_Vlp, _VendasLogParc.ColumnNames.NumVen_Vlp, _VendasLogParc.ColumnNames.Obra_Vlp}
	End Function

	
	''' <summary>
	''' Positions the cursor by zero-based index, always rewinding and stepping forward, so
	''' every call is linear in Index. Index 0 or less stays on the first row. Index 2 rewinds
	''' and steps twice, landing on the third row. An Index of RowCount or more steps
	''' RowCount - 1 times, to the last row.
	''' </summary>
	Public Sub Item(Index As Integer)
		' Example with RowCount 5 and Index 7: the cursor rewinds, then the loop runs i = 0 to 3,
		' making four MoveNext calls and ending on the fifth and last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' An upper bound of RowCount - 2 gives RowCount - 1 steps. With RowCount 0 or 1 the
			' body does not run, so the cursor stays where Rewind left it.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()				
			Next				
		ElseIf Index <= 0 Then
			' Reached only when Index is below RowCount. Negative indexes also land here, so Index
			' -3 just rewinds to the first row.
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Covers 0 < Index < RowCount. The loop runs Index times, so Index 1 makes one
			' MoveNext to the second row.
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()				
			Next
		End If
	End Sub

    ''' <summary>
    ''' Created and registered with Query.SetJoins on the first read. Later reads return the
    ''' same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The first read creates the proxy and registers it on the Query. Later reads skip
            ' this block, so SetJoins is called once per entity.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Joins is first read; from then on it is the same proxy that Query.SetJoins
    ''' received.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
	
	#Region "JoinsProxy"

	''' <summary>
	''' Hidden from COM. The list behaviour comes from ListJoinsParameter.
	''' </summary>
	<ComVisible(False)>
    Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list. Each lookup builds a new
		''' JoinClause wrapper, so the cached condition fields are per wrapper, while the
		''' conditions themselves live in the shared JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is tested first, so an unknown alias returns Nothing instead of
				' reaching the base indexer.
				If MyBase.Contains(JoinedAlias) Then
					' The wrapper is built over the JoinParameter stored under this alias. Two
					' lookups of the same alias give two wrappers over that one JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
        End Property
	End Class

	''' <summary>
	''' Wraps one JoinParameter and gives typed access to this table's columns as join conditions.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' Keeps the JoinParameter; every condition and result-column change made through this
		''' wrapper goes to it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' The tear-off is built on the JoinParameter rather than on this wrapper, so the
        ''' conditions it creates go into that JoinParameter's JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If			

				Return Me._tearOff
			End Get
		End Property

		''' <summary>
		''' Adiciona uma coluna em join para resultado
		''' </summary>
		''' <param name="ColumnName">Coluna a ser adicionada</param>
		Public Sub AddResultColumn(ColumnName As String)
		    ' Passes the name straight through. No check against ColumnNames is made here.
		    _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Limpa a coluna de resultado do join.
		''' </summary>
		Public Sub ClearResultColumn()
		    ' Clears only the result columns; the join conditions stay in place.
		    _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Hidden, pois quando chamado limpa as condições ocasionando erro no resultado da procedure montada.
		''' </summary>
		''' <remarks></remarks>
		Protected Sub ClearJoinConditions()
		    ' Clears the shared condition list first, then this wrapper's 22 cached references, so
		    ' the next property read on this wrapper adds a fresh condition. Other wrappers for
		    ' the same alias keep their own cached fields.
		    _joinparameter.JoinConditions.Clear()
		    _Empresa_vlp_J = Nothing
		    _NumVen_Vlp_J = Nothing
		    _Obra_Vlp_J = Nothing
		    _NumParam_Vlp_J = Nothing
		    _Tipo_Vlp_J = Nothing
		    _NumParc_Vlp_J = Nothing
		    _Valor_Vlp_J = Nothing
		    _Juros_Vlp_J = Nothing
		    _Como_Vlp_J = Nothing
		    _IdxReaj_Vlp_J = Nothing
		    _Amort_Vlp_J = Nothing
		    _BeginEnd_Vlp_J = Nothing
		    _DtParc_Vlp_J = Nothing
		    _DtJuros_Vlp_J = Nothing
		    _DtReaj_Vlp_J = Nothing
		    _DtJurosComJuros_vlp_J = Nothing
		    _DataSegJuros_vlp_J = Nothing
		    _PorcSegJuros_vlp_J = Nothing
		    _CarenciaAtraso_vlp_J = Nothing
		    _CarenciaAtrasoCorrecao_vlp_J = Nothing
		    _CobrarJurosProRata_vlp_J = Nothing
		    _CobrarJurosProRataPrimeiroMes_Vlp_J = Nothing
		End Sub
		
		''' <summary>
		''' Adiciona uma condição de join no objeto.
		''' </summary>
		''' <param name="FromJoinClause">Coluna do join. (Nothing para o Select From)</param>
		''' <param name="ColumnParameter">Coluna da Tabela que vai estar no Join</param>
		''' <param name="Operand">Operador, se vai ser =, &lt;, &gt;	, etc...</param>
		''' <returns>retorna um joinCondition, caso necessario, incluir outras opções</returns>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			' Holds the key text under which the condition is stored in JoinConditions.
			Dim ColumnName As String
			
		    ' Nothing means the column belongs to the main select and is used bare, e.g.
		    ' "Obra_Vlp". Otherwise it is qualified with the joined alias, so alias V gives
		    ' "[V].[Obra_Vlp]".
		    If FromJoinClause Is Nothing Then
		        ' Strips "@" from the parameter name to get the column, so Parameters.Obra_Vlp
		        ' yields "Obra_Vlp".
		        ColumnName = ColumnParameter.Name.Replace("@", "")
		    Else
		        ' Reads the other wrapper's private _joinparameter, which is allowed because both
		        ' objects are JoinClause instances.
		        ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
		    End If
			
		    ' Conditions are keyed by this column text. A second call for the same column
		    ' returns the first condition unchanged, including its original Operand.
		    If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
		        Return _joinparameter.JoinConditions(ColumnName)
		    End If
			
		    ' The arguments after Operand are False, Nothing and Nothing. The tear-off passes the
		    ' literal table name as the last argument instead.
		    Dim jc As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)	
		    _joinparameter.AddJoinCondition(jc)
		    Return jc
		End Function

        ''' <summary>
        ''' Cached per JoinClause wrapper. The tear-off returns the existing condition if the
        ''' JoinParameter already has one.
        ''' </summary>
        Public ReadOnly Property Empresa_vlp() As JoinCondition
			Get
				' On the first read this stores whatever TearOff returns, whether that condition
				' was found in JoinConditions or just added, and later reads on this wrapper
				' return the stored one.
				If Me._Empresa_vlp_J Is Nothing Then
					Me._Empresa_vlp_J = TearOff.Empresa_vlp
				End If			
				Return Me._Empresa_vlp_J
			End Get
        End Property

        Public ReadOnly Property NumVen_Vlp() As JoinCondition
			Get
				If Me._NumVen_Vlp_J Is Nothing Then
					Me._NumVen_Vlp_J = TearOff.NumVen_Vlp
				End If			
				Return Me._NumVen_Vlp_J
			End Get
        End Property

        Public ReadOnly Property Obra_Vlp() As JoinCondition
			Get
				If Me._Obra_Vlp_J Is Nothing Then
					Me._Obra_Vlp_J = TearOff.Obra_Vlp
				End If			
				Return Me._Obra_Vlp_J
			End Get
        End Property

        Public ReadOnly Property NumParam_Vlp() As JoinCondition
			Get
				If Me._NumParam_Vlp_J Is Nothing Then
					Me._NumParam_Vlp_J = TearOff.NumParam_Vlp
				End If			
				Return Me._NumParam_Vlp_J
			End Get
        End Property

        Public ReadOnly Property Tipo_Vlp() As JoinCondition
			Get
				If Me._Tipo_Vlp_J Is Nothing Then
					Me._Tipo_Vlp_J = TearOff.Tipo_Vlp
				End If			
				Return Me._Tipo_Vlp_J
			End Get
        End Property

        Public ReadOnly Property NumParc_Vlp() As JoinCondition
			Get
				If Me._NumParc_Vlp_J Is Nothing Then
					Me._NumParc_Vlp_J = TearOff.NumParc_Vlp
				End If			
				Return Me._NumParc_Vlp_J
			End Get
        End Property

        Public ReadOnly Property Valor_Vlp() As JoinCondition
			Get
				If Me._Valor_Vlp_J Is Nothing Then
					Me._Valor_Vlp_J = TearOff.Valor_Vlp
				End If			
				Return Me._Valor_Vlp_J
			End Get
        End Property

        Public ReadOnly Property Juros_Vlp() As JoinCondition
			Get
				If Me._Juros_Vlp_J Is Nothing Then
					Me._Juros_Vlp_J = TearOff.Juros_Vlp
				End If			
				Return Me._Juros_Vlp_J
			End Get
        End Property

        Public ReadOnly Property Como_Vlp() As JoinCondition
			Get
				If Me._Como_Vlp_J Is Nothing Then
					Me._Como_Vlp_J = TearOff.Como_Vlp
				End If			
				Return Me._Como_Vlp_J
			End Get
        End Property

        Public ReadOnly Property IdxReaj_Vlp() As JoinCondition
			Get
				If Me._IdxReaj_Vlp_J Is Nothing Then
					Me._IdxReaj_Vlp_J = TearOff.IdxReaj_Vlp
				End If			
				Return Me._IdxReaj_Vlp_J
			End Get
        End Property

        Public ReadOnly Property Amort_Vlp() As JoinCondition
			Get
				If Me._Amort_Vlp_J Is Nothing Then
					Me._Amort_Vlp_J = TearOff.Amort_Vlp
				End If			
				Return Me._Amort_Vlp_J
			End Get
        End Property

        Public ReadOnly Property BeginEnd_Vlp() As JoinCondition
			Get
				If Me._BeginEnd_Vlp_J Is Nothing Then
					Me._BeginEnd_Vlp_J = TearOff.BeginEnd_Vlp
				End If			
				Return Me._BeginEnd_Vlp_J
			End Get
        End Property

        Public ReadOnly Property DtParc_Vlp() As JoinCondition
			Get
				If Me._DtParc_Vlp_J Is Nothing Then
					Me._DtParc_Vlp_J = TearOff.DtParc_Vlp
				End If			
				Return Me._DtParc_Vlp_J
			End Get
        End Property

        Public ReadOnly Property DtJuros_Vlp() As JoinCondition
			Get
				If Me._DtJuros_Vlp_J Is Nothing Then
					Me._DtJuros_Vlp_J = TearOff.DtJuros_Vlp
				End If			
				Return Me._DtJuros_Vlp_J
			End Get
        End Property

        Public ReadOnly Property DtReaj_Vlp() As JoinCondition
			Get
				If Me._DtReaj_Vlp_J Is Nothing Then
					Me._DtReaj_Vlp_J = TearOff.DtReaj_Vlp
				End If			
				Return Me._DtReaj_Vlp_J
			End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_vlp() As JoinCondition
			Get
				If Me._DtJurosComJuros_vlp_J Is Nothing Then
					Me._DtJurosComJuros_vlp_J = TearOff.DtJurosComJuros_vlp
				End If			
				Return Me._DtJurosComJuros_vlp_J
			End Get
        End Property

        Public ReadOnly Property DataSegJuros_vlp() As JoinCondition
			Get
				If Me._DataSegJuros_vlp_J Is Nothing Then
					Me._DataSegJuros_vlp_J = TearOff.DataSegJuros_vlp
				End If			
				Return Me._DataSegJuros_vlp_J
			End Get
        End Property

        Public ReadOnly Property PorcSegJuros_vlp() As JoinCondition
			Get
				If Me._PorcSegJuros_vlp_J Is Nothing Then
					Me._PorcSegJuros_vlp_J = TearOff.PorcSegJuros_vlp
				End If			
				Return Me._PorcSegJuros_vlp_J
			End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_vlp() As JoinCondition
			Get
				If Me._CarenciaAtraso_vlp_J Is Nothing Then
					Me._CarenciaAtraso_vlp_J = TearOff.CarenciaAtraso_vlp
				End If			
				Return Me._CarenciaAtraso_vlp_J
			End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As JoinCondition
			Get
				If Me._CarenciaAtrasoCorrecao_vlp_J Is Nothing Then
					Me._CarenciaAtrasoCorrecao_vlp_J = TearOff.CarenciaAtrasoCorrecao_vlp
				End If			
				Return Me._CarenciaAtrasoCorrecao_vlp_J
			End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_vlp() As JoinCondition
			Get
				If Me._CobrarJurosProRata_vlp_J Is Nothing Then
					Me._CobrarJurosProRata_vlp_J = TearOff.CobrarJurosProRata_vlp
				End If			
				Return Me._CobrarJurosProRata_vlp_J
			End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_Vlp() As JoinCondition
			Get
				If Me._CobrarJurosProRataPrimeiroMes_Vlp_J Is Nothing Then
					Me._CobrarJurosProRataPrimeiroMes_Vlp_J = TearOff.CobrarJurosProRataPrimeiroMes_Vlp
				End If			
				Return Me._CobrarJurosProRataPrimeiroMes_Vlp_J
			End Get
        End Property


		''' <summary>
		''' The join this wrapper edits, set once in the constructor.
		''' </summary>
		Private _joinparameter As JoinParameter	
		''' <summary>
		''' Created on the first read of TearOff.
		''' </summary>
		Private _tearOff As TearOffJoinParameter	
        ''' <summary>
        ''' Per-wrapper cache fields, reset only by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_vlp_J As JoinCondition = Nothing
        Private _NumVen_Vlp_J As JoinCondition = Nothing
        Private _Obra_Vlp_J As JoinCondition = Nothing
        Private _NumParam_Vlp_J As JoinCondition = Nothing
        Private _Tipo_Vlp_J As JoinCondition = Nothing
        Private _NumParc_Vlp_J As JoinCondition = Nothing
        Private _Valor_Vlp_J As JoinCondition = Nothing
        Private _Juros_Vlp_J As JoinCondition = Nothing
        Private _Como_Vlp_J As JoinCondition = Nothing
        Private _IdxReaj_Vlp_J As JoinCondition = Nothing
        Private _Amort_Vlp_J As JoinCondition = Nothing
        Private _BeginEnd_Vlp_J As JoinCondition = Nothing
        Private _DtParc_Vlp_J As JoinCondition = Nothing
        Private _DtJuros_Vlp_J As JoinCondition = Nothing
        Private _DtReaj_Vlp_J As JoinCondition = Nothing
        Private _DtJurosComJuros_vlp_J As JoinCondition = Nothing
        Private _DataSegJuros_vlp_J As JoinCondition = Nothing
        Private _PorcSegJuros_vlp_J As JoinCondition = Nothing
        Private _CarenciaAtraso_vlp_J As JoinCondition = Nothing
        Private _CarenciaAtrasoCorrecao_vlp_J As JoinCondition = Nothing
        Private _CobrarJurosProRata_vlp_J As JoinCondition = Nothing
        Private _CobrarJurosProRataPrimeiroMes_Vlp_J As JoinCondition = Nothing

		''' <summary>
		''' Unlike the where and aggregate tear-offs, this one looks up an existing condition before
		''' it creates a new one.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			''' <summary>
			''' Stores the JoinParameter whose JoinConditions every property here reads and extends.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Empresa_vlp() As JoinCondition
				Get
					' The result is either the stored condition or the one just added; either way
					' it is the object held under the column name.
					Dim where As JoinCondition
					' The key is the bare column name, the same key AddJoinCondition uses when
					' FromJoinClause is Nothing. Both paths therefore share one condition per
					' column, and repeated JoinClause wrappers never add a duplicate.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vlp) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_vlp)
					Else
						' The table name here is the literal "VendasLogParc", not QuerySource,
						' so a change of QuerySource does not reach these conditions.
						where = New JoinCondition(ColumnNames.Empresa_vlp, Parameters.Empresa_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property NumVen_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVen_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.NumVen_Vlp)
					Else
						where = New JoinCondition(ColumnNames.NumVen_Vlp, Parameters.NumVen_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property Obra_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.Obra_Vlp)
					Else
						where = New JoinCondition(ColumnNames.Obra_Vlp, Parameters.Obra_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property NumParam_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParam_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.NumParam_Vlp)
					Else
						where = New JoinCondition(ColumnNames.NumParam_Vlp, Parameters.NumParam_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property Tipo_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.Tipo_Vlp)
					Else
						where = New JoinCondition(ColumnNames.Tipo_Vlp, Parameters.Tipo_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property NumParc_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.NumParc_Vlp)
					Else
						where = New JoinCondition(ColumnNames.NumParc_Vlp, Parameters.NumParc_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property Valor_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.Valor_Vlp)
					Else
						where = New JoinCondition(ColumnNames.Valor_Vlp, Parameters.Valor_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property Juros_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Juros_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.Juros_Vlp)
					Else
						where = New JoinCondition(ColumnNames.Juros_Vlp, Parameters.Juros_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property Como_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Como_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.Como_Vlp)
					Else
						where = New JoinCondition(ColumnNames.Como_Vlp, Parameters.Como_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property IdxReaj_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IdxReaj_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.IdxReaj_Vlp)
					Else
						where = New JoinCondition(ColumnNames.IdxReaj_Vlp, Parameters.IdxReaj_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property Amort_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Amort_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.Amort_Vlp)
					Else
						where = New JoinCondition(ColumnNames.Amort_Vlp, Parameters.Amort_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property BeginEnd_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.BeginEnd_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.BeginEnd_Vlp)
					Else
						where = New JoinCondition(ColumnNames.BeginEnd_Vlp, Parameters.BeginEnd_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property DtParc_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtParc_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.DtParc_Vlp)
					Else
						where = New JoinCondition(ColumnNames.DtParc_Vlp, Parameters.DtParc_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property DtJuros_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtJuros_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.DtJuros_Vlp)
					Else
						where = New JoinCondition(ColumnNames.DtJuros_Vlp, Parameters.DtJuros_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property DtReaj_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtReaj_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.DtReaj_Vlp)
					Else
						where = New JoinCondition(ColumnNames.DtReaj_Vlp, Parameters.DtReaj_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property DtJurosComJuros_vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtJurosComJuros_vlp) Then
						where = _clause.JoinConditions(ColumnNames.DtJurosComJuros_vlp)
					Else
						where = New JoinCondition(ColumnNames.DtJurosComJuros_vlp, Parameters.DtJurosComJuros_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property DataSegJuros_vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataSegJuros_vlp) Then
						where = _clause.JoinConditions(ColumnNames.DataSegJuros_vlp)
					Else
						where = New JoinCondition(ColumnNames.DataSegJuros_vlp, Parameters.DataSegJuros_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property PorcSegJuros_vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcSegJuros_vlp) Then
						where = _clause.JoinConditions(ColumnNames.PorcSegJuros_vlp)
					Else
						where = New JoinCondition(ColumnNames.PorcSegJuros_vlp, Parameters.PorcSegJuros_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property CarenciaAtraso_vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtraso_vlp) Then
						where = _clause.JoinConditions(ColumnNames.CarenciaAtraso_vlp)
					Else
						where = New JoinCondition(ColumnNames.CarenciaAtraso_vlp, Parameters.CarenciaAtraso_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtrasoCorrecao_vlp) Then
						where = _clause.JoinConditions(ColumnNames.CarenciaAtrasoCorrecao_vlp)
					Else
						where = New JoinCondition(ColumnNames.CarenciaAtrasoCorrecao_vlp, Parameters.CarenciaAtrasoCorrecao_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property CobrarJurosProRata_vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRata_vlp) Then
						where = _clause.JoinConditions(ColumnNames.CobrarJurosProRata_vlp)
					Else
						where = New JoinCondition(ColumnNames.CobrarJurosProRata_vlp, Parameters.CobrarJurosProRata_vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_Vlp() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp) Then
						where = _clause.JoinConditions(ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp)
					Else
						' The same lookup-or-add pattern, applied to the last column.
						where = New JoinCondition(ColumnNames.CobrarJurosProRataPrimeiroMes_Vlp, Parameters.CobrarJurosProRataPrimeiroMes_Vlp, "", WhereParameter.Operand.Equal, False, Nothing, "VendasLogParc")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get	
			End Property


			''' <summary>
			''' The only state the tear-off holds; it keeps no per-column cache.
			''' </summary>
			Private _clause as JoinParameter
		End Class

	End Class
	#End Region	

	#End Region
	
	
	''' <summary>
	''' Runs before AddNew, Insert and Alter. All checks live in ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(objVendasLogParcInfo As VendasLogParcInfo)

		' Example: an info object whose Obra_Vlp is Nothing fails here, and the write that called
		' ValidaDados never starts.
		Try

			' This is the single check ValidaDados performs.
			ValidaDadosNotNull(objVendasLogParcInfo)

		Catch ex As Exception

			' Throw without an argument rethrows the same exception with its original stack
			' trace. The Try adds no handling of its own; the same holds for the other Catch
			' blocks below.
			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE(Empresa_vlp As Short, NumParam_Vlp As Short, NumVen_Vlp As Integer, Obra_Vlp As String)

	End Sub

	''' <summary>
	''' Only Obra_Vlp is tested for Nothing.
	''' </summary>
	Private Sub ValidaDadosNotNull(objVendasLogParcInfo As VendasLogParcInfo)

		' Collects the names of failing columns; an empty string means every check passed.
		Dim sMsgError As String = ""

		Try

			' Only Nothing fails. An empty string is not Nothing, so "" passes this test.
			If objVendasLogParcInfo.Obra_Vlp Is Nothing Then
				sMsgError = sMsgError + "Obra_Vlp,"
			End If

			If sMsgError <> "" Then
				' The message lists each failing column name followed by a comma, e.g.
				' "Obra_Vlp,".
				Throw New ExceptionValoresInvalidos("", sMsgError)
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies the info object into the loaded rows: onto the row with the same key if one is
	''' loaded, otherwise onto a new row.
	''' </summary>
	Public Overloads Sub AddNew(objVendasLogParcInfo As VendasLogParcInfo)

		' A validation failure is thrown before any find or AddNew, so the loaded rows are left
		' untouched in that case.
		Try

			' Runs before any row is moved or added.
			ValidaDados(objVendasLogParcInfo)

			' With rows already loaded, a row with the same key is reused and overwritten, so
			' two calls with one key leave one row, not two. A new row is appended only when
			' the find ends at EOF. With no rows loaded, a new row is always appended.
			If MyBase.RowCount <> 0 Then
				' Moves the current row to the row whose key matches the info object, or to EOF
				' when none does.
				MyBase.FindByPrimaryKey(objVendasLogParcInfo)
				If Me.DefaultView.EOF Then
					' MyBase.AddNew reaches the base implementation directly, not the override in
					' this class.
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Key columns are assigned without a null check. Obra_Vlp has already been tested
			' by ValidaDados.
			Me.Empresa_vlp = objVendasLogParcInfo.Empresa_vlp
			' When an existing row was found, these assignments write the same key values back, so
			' its key does not change.
			Me.NumVen_Vlp = objVendasLogParcInfo.NumVen_Vlp
			Me.Obra_Vlp = objVendasLogParcInfo.Obra_Vlp
			Me.NumParam_Vlp = objVendasLogParcInfo.NumParam_Vlp
			' Nullable columns keep null: a null on the info object sets the same column null
			' here instead of copying a default value. The column name comes from the info
			' object's ColumnNames(), so both classes must use identical names.
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().Tipo_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().Tipo_Vlp)
			Else
				' Tipo_Vlp is text, and a non-null value is copied as is through the typed setter.
				Me.Tipo_Vlp = objVendasLogParcInfo.Tipo_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().NumParc_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().NumParc_Vlp)
			Else
				Me.NumParc_Vlp = objVendasLogParcInfo.NumParc_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().Valor_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().Valor_Vlp)
			Else
				Me.Valor_Vlp = objVendasLogParcInfo.Valor_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().Juros_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().Juros_Vlp)
			Else
				Me.Juros_Vlp = objVendasLogParcInfo.Juros_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().Como_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().Como_Vlp)
			Else
				Me.Como_Vlp = objVendasLogParcInfo.Como_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().IdxReaj_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().IdxReaj_Vlp)
			Else
				Me.IdxReaj_Vlp = objVendasLogParcInfo.IdxReaj_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().Amort_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().Amort_Vlp)
			Else
				Me.Amort_Vlp = objVendasLogParcInfo.Amort_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().BeginEnd_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().BeginEnd_Vlp)
			Else
				Me.BeginEnd_Vlp = objVendasLogParcInfo.BeginEnd_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().DtParc_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().DtParc_Vlp)
			Else
				Me.DtParc_Vlp = objVendasLogParcInfo.DtParc_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().DtJuros_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().DtJuros_Vlp)
			Else
				Me.DtJuros_Vlp = objVendasLogParcInfo.DtJuros_Vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().DtReaj_Vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().DtReaj_Vlp)
			Else
				Me.DtReaj_Vlp = objVendasLogParcInfo.DtReaj_Vlp
			End If
			' DtJurosComJuros_vlp is copied without a null check, unlike the columns around
			' it.
			Me.DtJurosComJuros_vlp = objVendasLogParcInfo.DtJurosComJuros_vlp
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().DataSegJuros_vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().DataSegJuros_vlp)
			Else
				Me.DataSegJuros_vlp = objVendasLogParcInfo.DataSegJuros_vlp
			End If
			If objVendasLogParcInfo.IsColumnNull(objVendasLogParcInfo.ColumnNames().PorcSegJuros_vlp) Then
				MyBase.SetColumnNull(objVendasLogParcInfo.ColumnNames().PorcSegJuros_vlp)
			Else
				Me.PorcSegJuros_vlp = objVendasLogParcInfo.PorcSegJuros_vlp
			End If
			' These four columns are also copied without a null check.
			Me.CarenciaAtraso_vlp = objVendasLogParcInfo.CarenciaAtraso_vlp
			Me.CarenciaAtrasoCorrecao_vlp = objVendasLogParcInfo.CarenciaAtrasoCorrecao_vlp
			Me.CobrarJurosProRata_vlp = objVendasLogParcInfo.CobrarJurosProRata_vlp
			Me.CobrarJurosProRataPrimeiroMes_Vlp = objVendasLogParcInfo.CobrarJurosProRataPrimeiroMes_Vlp


		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates first, then hands the info object to the base Insert.
	''' </summary>
	Public Sub Insert(objVendasLogParcInfo As VendasLogParcInfo)

		Try

			ValidaDados(objVendasLogParcInfo)

			' Nothing in this method touches the loaded rows; the whole info object is passed on
			' to the base Insert.
			MyBase.Insert(objVendasLogParcInfo)


		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates first, then hands the info object to the base Alter.
	''' </summary>
	Public Sub Alter(objVendasLogParcInfo As VendasLogParcInfo)

		Try

			ValidaDados(objVendasLogParcInfo)

			' Same shape as Insert; only the base method called is different.
			MyBase.Alter(objVendasLogParcInfo)


		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Builds an info object with only the four key fields set and deletes through
	''' Delete(info).
	''' </summary>
	Public Sub Delete(Empresa_vlp As Short, NumParam_Vlp As Short, NumVen_Vlp As Integer, Obra_Vlp As String)

		Try

			ValidaDELETE(Empresa_vlp, NumParam_Vlp, NumVen_Vlp, Obra_Vlp)

			Dim objVendasLogParcInfo As VendasLogParcInfo
			' Only the key fields are set, and the other fields keep the info object's defaults.
			' GetDeleteCommand binds only the four key parameters.
			objVendasLogParcInfo = New VendasLogParcInfo()
			objVendasLogParcInfo.Empresa_vlp = Empresa_vlp
			objVendasLogParcInfo.NumVen_Vlp = NumVen_Vlp
			objVendasLogParcInfo.Obra_Vlp = Obra_Vlp
			objVendasLogParcInfo.NumParam_Vlp = NumParam_Vlp

			' Delegates to the overload below, which also updates the loaded rows.
			Delete(objVendasLogParcInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Deletes in the database through the base class, then mirrors the removal in the rows
	''' this entity has loaded.
	''' </summary>
	Public Sub Delete(objVendasLogParcInfo As VendasLogParcInfo)

		Dim VendasLogParcInfoAux As VendasLogParc
		VendasLogParcInfoAux = New VendasLogParc()

		Try

			' Called with the info object's key fields, the same four that the delete command
			' binds.
			ValidaDELETE(objVendasLogParcInfo.Empresa_vlp, objVendasLogParcInfo.NumParam_Vlp, objVendasLogParcInfo.NumVen_Vlp, objVendasLogParcInfo.Obra_Vlp)

			' The database delete runs first. The in-memory removal below runs only if this call
			' returns without throwing.
			MyBase.Delete(objVendasLogParcInfo)

			' When this entity has rows loaded, the deleted row is also removed from the
			' in-memory set, so it no longer shows up when iterating. When RowCount is 0, only
			' the database delete runs.
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the current row (EOF is tested right after it).
				' Position and filter are saved before the find and restored after the local
				' removal.
				MyBase.ArmazenarPosicaoEFiltro()

				' Only the key columns are set, since the find matches on the key alone.
				Dim InfoAux As VendasLogParcInfo = New VendasLogParcInfo()
				' A separate info object is passed to FindByPrimaryKey, so the caller's object is
				' not handed to the find.
				InfoAux.Empresa_vlp = objVendasLogParcInfo.Empresa_vlp
				InfoAux.NumVen_Vlp = objVendasLogParcInfo.NumVen_Vlp
				InfoAux.Obra_Vlp = objVendasLogParcInfo.Obra_Vlp
				InfoAux.NumParam_Vlp = objVendasLogParcInfo.NumParam_Vlp

				' Moves the current row to the matching key, or to EOF.
				MyBase.FindByPrimaryKey(InfoAux)

				' EOF here means the row was not among those loaded. That is not an error; the
				' database delete has already run.
				If Me.DefaultView.EOF = False Then
					' Removes the current row from DefaultView; this is reached only when the find
					' landed on a row.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' adAffectCurrent limits the accept to the current row, leaving any other
					' pending edits in the set untouched.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a row was found, so position and filter are always put back
				' after ArmazenarPosicaoEFiltro.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new info object.
	''' </summary>
	Public Function GetInfoData() As VendasLogParcInfo

		' Created before the row test, so an object is returned even when there is no current row.
		Dim objVendasLogParcInfo As VendasLogParcInfo = New VendasLogParcInfo()

		' The copy is skipped when EOF or BOF is true, that is, when there is no current
		' row. In that case the result is an info object with its default values.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			' The key columns are copied without IsColumnNull tests.
			objVendasLogParcInfo.Empresa_vlp = Me.Empresa_vlp
			objVendasLogParcInfo.NumVen_Vlp = Me.NumVen_Vlp
			objVendasLogParcInfo.Obra_Vlp = Me.Obra_Vlp
			objVendasLogParcInfo.NumParam_Vlp = Me.NumParam_Vlp
			' A null column leaves the info field unassigned, so it keeps the info object's
			' default.
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Tipo_Vlp) Then
				objVendasLogParcInfo.Tipo_Vlp = Me.Tipo_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.NumParc_Vlp) Then
				objVendasLogParcInfo.NumParc_Vlp = Me.NumParc_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Valor_Vlp) Then
				objVendasLogParcInfo.Valor_Vlp = Me.Valor_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Juros_Vlp) Then
				objVendasLogParcInfo.Juros_Vlp = Me.Juros_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Como_Vlp) Then
				objVendasLogParcInfo.Como_Vlp = Me.Como_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.IdxReaj_Vlp) Then
				objVendasLogParcInfo.IdxReaj_Vlp = Me.IdxReaj_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.Amort_Vlp) Then
				objVendasLogParcInfo.Amort_Vlp = Me.Amort_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.BeginEnd_Vlp) Then
				objVendasLogParcInfo.BeginEnd_Vlp = Me.BeginEnd_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.DtParc_Vlp) Then
				objVendasLogParcInfo.DtParc_Vlp = Me.DtParc_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.DtJuros_Vlp) Then
				objVendasLogParcInfo.DtJuros_Vlp = Me.DtJuros_Vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.DtReaj_Vlp) Then
				objVendasLogParcInfo.DtReaj_Vlp = Me.DtReaj_Vlp
			End If
			' Copied without a null check, as are the four columns at the end.
			objVendasLogParcInfo.DtJurosComJuros_vlp = Me.DtJurosComJuros_vlp
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.DataSegJuros_vlp) Then
				objVendasLogParcInfo.DataSegJuros_vlp = Me.DataSegJuros_vlp
			End If
			If Not MyBase.IsColumnNull(_VendasLogParc.ColumnNames.PorcSegJuros_vlp) Then
				objVendasLogParcInfo.PorcSegJuros_vlp = Me.PorcSegJuros_vlp
			End If
			objVendasLogParcInfo.CarenciaAtraso_vlp = Me.CarenciaAtraso_vlp
			objVendasLogParcInfo.CarenciaAtrasoCorrecao_vlp = Me.CarenciaAtrasoCorrecao_vlp
			objVendasLogParcInfo.CobrarJurosProRata_vlp = Me.CobrarJurosProRata_vlp
			objVendasLogParcInfo.CobrarJurosProRataPrimeiroMes_Vlp = Me.CobrarJurosProRataPrimeiroMes_Vlp

		End If

		' Each call returns a new object holding copied values, so changing it does not change the
		' row.
		Return objVendasLogParcInfo

	End Function

End Class
