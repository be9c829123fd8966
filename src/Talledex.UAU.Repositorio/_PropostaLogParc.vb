' Maps the PropostaLogParc table onto an entity that holds a loaded recordset and exposes each of
' its 23 columns through a typed property and a string property. Reads enter through LoadAll or
' LoadByPrimaryKey and the base class's LoadFromSql. Writes go through AddNew, Insert, Alter and
' Delete, which check the PropostaLogParcInfo argument and then hand it to the base class, while
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build ADO commands from the Parameters
' factory in CreateParameters order. Where, Aggregate and Joins are created on first use and kept,
' so filters, aggregates and join conditions pile up on the one Query object; where filters and
' aggregates are cleared only by their reset methods. Parameters, ColumnNames,
' PropostaLogParcColumnNames and MyFields must list the same columns under the same names, and
' Option Compare Binary makes every string "=" in this file case-sensitive.
Option Compare Binary
Option Explicit On
Imports System
Imports System.Data 
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

#Region "PropostaLogParc Entity Base Class"
''' <summary>
''' Base entity for the PropostaLogParc table, whose composite primary key is NumParam_plp and
''' NumProp_plp. Concrete entity classes derive from it.
''' </summary>
Public MustInherit Class _PropostaLogParc
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity, created with it and never replaced. Every typed accessor
	''' passes one of its slots to GetField together with the column name, so all accessors of one
	''' instance share these slots.
	''' </summary>
	Private fields As New MyFields

	''' <summary>
	''' Stays Nothing until Where is first read. No code in this class sets it back to Nothing;
	''' WhereClauseReset clears the clause's cached parameters but keeps this object.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Stays Nothing until Aggregate is first read. Like the where clause, it is never set back to
	''' Nothing here; AggregateClauseReset empties the clause instead of replacing it.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing	
	''' <summary>
	''' The query is handed this object only once, at the moment the field goes from Nothing to a
	''' proxy. Assigning a different proxy here without calling SetJoins again would leave the query
	''' holding the first one.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Setting QuerySource in the constructor puts it in place before any load, command builder or
	''' where parameter of a new instance can read it.
	''' </summary>
	Public Sub New () 
		' QuerySource is the table name used, in brackets, by the SELECT, INSERT and DELETE
		' texts and by where parameters. Every generated statement depends on it.
		Me.QuerySource = "PropostaLogParc"
	End Sub
	
	''' <summary>
	''' Parameterless override that only forwards to the base class. It appends a row with no
	''' validation and no field copying; the overload taking a PropostaLogParcInfo validates first
	''' and fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew
	End Sub
	
	''' <summary>
	''' Returns whatever MyBase.LoadFromSql returns. The table name is concatenated here without
	''' brackets, while LoadByPrimaryKey and the command builders wrap it in brackets.
	''' </summary>
	Public Function LoadAll() As Boolean
		
		Dim ParamCol As ListDictionary = Nothing
	
           ' Loads every row of the table. No parameters are needed, so the parameter collection
           ' is Nothing.
           Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, ParamCol)

	End Function
	
	''' <summary>
	''' Loads at most the row whose composite key (NumParam_plp, NumProp_plp) matches. The key
	''' parameters are added NumProp_plp first and NumParam_plp second, the same order
	''' GetDeleteCommand uses.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumParam_plp As Int16, ByVal NumProp_plp As Int32) As Boolean
		' Keys are Parameter objects built by the Parameters class and values are the boxed key
		' arguments. Both CriaDeclaracaoParametros and LoadFromSql receive this one collection, so
		' they see the same parameters in the same order.
		Dim ParamCol As New ListDictionary
		Dim strWherePrimaryKey As String = ""
	
		' ListDictionary enumerates in insertion order, so this NumProp_plp entry always comes
		' before the NumParam_plp entry added next, whatever order the method's arguments are in.
		ParamCol.Add(Parameters.NumProp_plp, NumProp_plp)
		' NumParam_plp arrives as Int16 and is stored boxed as a Short, matching the SmallInt type
		' of the parameter it is keyed by.
		ParamCol.Add(Parameters.NumParam_plp, NumParam_plp)

		' The statement text starts with whatever CriaDeclaracaoParametros returns for the two
		' key parameters, and the SELECT is placed after it. The same pattern is used for
		' DELETE.
		Dim stringSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(ParamCol)

		' strWherePrimaryKey is still empty at this point, so this text ends with "WHERE ".
		' The key condition is appended only on the return line, after it is fetched from
		' GetWherePrimaryKey.
		stringSQL = stringSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey

		' This must run before the return line, which is where the key condition joins the
		' statement text.
		strWherePrimaryKey = Me.GetWherePrimaryKey
		' Example: with NumParam_plp 3 and NumProp_plp 1500, ParamCol holds 1500 first and 3
		' second, and the text sent is the declaration text, then the SELECT ending in "WHERE ",
		' then the condition from GetWherePrimaryKey, joined with no extra separator.
		Return MyBase.LoadFromSql(stringSQL & strWherePrimaryKey, ParamCol)			
	End Function 

	''' <summary>
	''' Cache for ColumnNamesCOM. It stays Nothing until that method's first call and then holds the
	''' single PropostaLogParcColumnNames object it returns.
	''' </summary>
	Private als As PropostaLogParcColumnNames  
	
	''' <summary>
	''' Creates the PropostaLogParcColumnNames object on the first call and returns that same
	''' object on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As PropostaLogParcColumnNames  
	
		If als Is Nothing Then als = New PropostaLogParcColumnNames
		Return als
		
       End Function

	' Parameter names.
	<ComVisible(False)> Public Class Parameters

		''' <summary>
		''' Every property getter here builds a new parameter object on each access. Two reads
		''' of the same property give two distinct parameters, so appending one to a command
		''' never shares it with another command. Each name is "@" plus the column name, which
		''' GetInsertCommand and AddJoinCondition rely on when they strip the "@".
		''' </summary>
		Public Shared ReadOnly Property NumProp_plp As UAUADODB.Parameter
			Get
				' Size 0 is passed for this and every other parameter typed with SqlDbType other
				' than VarChar; only the three VarChar and the three adDouble parameters pass a
				' non-zero size.
				Return UAUADODBUtil.CriaADODBAParameter("@NumProp_plp", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParam_plp As UAUADODB.Parameter
			Get
				' SmallInt, which matches the Int16 type of the NumParam_plp property and of
				' LoadByPrimaryKey's first argument.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParam_plp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoPar_plp As UAUADODB.Parameter
			Get
				' VarChar of size 3. TipoPar_plp values longer than 3 characters do not fit
				' this parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_plp", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_plp As UAUADODB.Parameter
			Get
				' Int, paired with the Integer typed property NumParc_plp; the s_ accessor
				' converts text through SetIntegerAsString before it reaches that property.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_plp", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_plp As UAUADODB.Parameter
			Get
				' Unlike most parameters here, this one is declared with an ADO type code and
				' a fourth argument. The value uses 18 and 6, while the two rate parameters
				' use 18 and 15.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_plp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcJuros_plp As UAUADODB.Parameter
			Get
				' Same ADO type and the same 18 and 15 arguments as PorcSegJuros_plp. Both rate
				' columns are read and written as Double by their typed properties.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcJuros_plp", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property CodTv_plp As UAUADODB.Parameter
			Get
				' CodTv_plp and IdxReaj_plp are both VarChar of size 5.
				Return UAUADODBUtil.CriaADODBAParameter("@CodTv_plp", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property IdxReaj_plp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdxReaj_plp", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Amort_plp As UAUADODB.Parameter
			Get
				' TinyInt, read and written through the Byte property Amort_plp, so the values
				' that property can hold run from 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Amort_plp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property BeginEnd_plp As UAUADODB.Parameter
			Get
				' Also TinyInt with a Byte property. Its s_ accessor goes through GetByteAsString
				' and SetByteAsString.
				Return UAUADODBUtil.CriaADODBAParameter("@BeginEnd_plp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataParc_plp As UAUADODB.Parameter
			Get
				' DateTime with size 0. The three dates that ValidaDadosNotNull checks,
				' DataParc_plp, DataJuros_plp and DataReaj_plp, all use this same parameter type.
				Return UAUADODBUtil.CriaADODBAParameter("@DataParc_plp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataJuros_plp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataJuros_plp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataReaj_plp As UAUADODB.Parameter
			Get
				' DataReaj_plp is one of the three dates that must pass the not-null check before
				' AddNew, Insert or Alter proceeds.
				Return UAUADODBUtil.CriaADODBAParameter("@DataReaj_plp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtJurosComJuros_plp As UAUADODB.Parameter
			Get
				' Unlike the Data... columns around it, this one is TinyInt, and its typed
				' property is a Byte rather than a DateTime.
				Return UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_plp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property GrupoIdx_plp As UAUADODB.Parameter
			Get
				' SmallInt, exposed as an Int16 property like NumParam_plp and the three Carencia
				' and CobrarJurosProRata columns.
				Return UAUADODBUtil.CriaADODBAParameter("@GrupoIdx_plp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoValor_plp As UAUADODB.Parameter
			Get
				' Bit, exposed as a Boolean property. Its s_ accessor goes through
				' GetBooleanAsString and SetBooleanAsString.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoValor_plp", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataSegJuros_plp As UAUADODB.Parameter
			Get
				' DataSegJuros_plp is one of the two columns whose NULL state AddNew copies from
				' the info object and GetInfoData leaves unassigned.
				Return UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_plp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcSegJuros_plp As UAUADODB.Parameter
			Get
				' PorcSegJuros_plp is the other column with explicit NULL handling in AddNew and
				' GetInfoData, alongside DataSegJuros_plp.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_plp", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property CarenciaAtraso_plp As UAUADODB.Parameter
			Get
				' SmallInt, exposed as Int16. CarenciaAtraso_plp and CarenciaAtrasoCorrecao_plp
				' share this type.
				Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_plp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CarenciaAtrasoCorrecao_plp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_plp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CobrarJurosProRata_plp As UAUADODB.Parameter
			Get
				' CobrarJurosProRata_plp is SmallInt with an Int16 property, while
				' CobrarJurosProRataPrimeiroMes_plp below is Bit with a Boolean property.
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_plp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_plp As UAUADODB.Parameter
			Get
				' Bit, so the typed property is Boolean, unlike the SmallInt
				' CobrarJurosProRata_plp above it.
				Return UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_plp", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Competencia_plp As UAUADODB.Parameter
			Get
				' TinyInt with a Byte property. It is the last parameter CreateParameters appends,
				' so it is the last column and placeholder of the INSERT.
				Return UAUADODBUtil.CriaADODBAParameter("@Competencia_plp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Typed accessors read and write the current row through GetField, using this column's
	''' MyFields slot and its name. They act on whichever row the cursor is on.
	''' </summary>
	Public Overridable Property NumProp_plp As Integer
		Get
			' No value is held in this class. Each get calls GetField with the slot and column
			' name and then the base-class Integer converter, and each set does the same with
			' SetInteger.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProp_plp, ColumnNames.NumProp_plp))
		End Get
		Set(ByVal Value As Integer)		
			' AddNew relies on this setter: once it has appended a row or landed on a matching
			' one, assigning the typed properties fills that row.
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProp_plp, ColumnNames.NumProp_plp), Value)
		End Set
	End Property
		
	Public Overridable Property NumParam_plp As Int16
		Get
			' Int16 property backed by GetShort and SetShort, matching the SmallInt parameter for
			' this key column.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumParam_plp, ColumnNames.NumParam_plp))
		End Get
		Set(ByVal Value As Int16)		
			MyBase.SetShort(MyBase.GetField(Me.fields.NumParam_plp, ColumnNames.NumParam_plp), Value)
		End Set
	End Property
		
	Public Overridable Property TipoPar_plp As String
		Get
			' String property backed by GetString and SetString. Assigning an empty string here
			' stores an empty string, unlike s_TipoPar_plp.
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoPar_plp, ColumnNames.TipoPar_plp))
		End Get
		Set(ByVal Value As String)		
			MyBase.SetString(MyBase.GetField(Me.fields.TipoPar_plp, ColumnNames.TipoPar_plp), Value)
		End Set
	End Property
		
	Public Overridable Property NumParc_plp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_plp, ColumnNames.NumParc_plp))
		End Get
		Set(ByVal Value As Integer)		
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_plp, ColumnNames.NumParc_plp), Value)
		End Set
	End Property
		
	Public Overridable Property Valor_plp As Double
		Get
			' Double matches the adDouble parameter. The 18 and 6 given to that parameter play no
			' part in this property, so any Double is passed on to SetDouble.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_plp, ColumnNames.Valor_plp))
		End Get
		Set(ByVal Value As Double)		
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_plp, ColumnNames.Valor_plp), Value)
		End Set
	End Property
		
	Public Overridable Property PorcJuros_plp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcJuros_plp, ColumnNames.PorcJuros_plp))
		End Get
		Set(ByVal Value As Double)		
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcJuros_plp, ColumnNames.PorcJuros_plp), Value)
		End Set
	End Property
		
	Public Overridable Property CodTv_plp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodTv_plp, ColumnNames.CodTv_plp))
		End Get
		Set(ByVal Value As String)		
			MyBase.SetString(MyBase.GetField(Me.fields.CodTv_plp, ColumnNames.CodTv_plp), Value)
		End Set
	End Property
		
	Public Overridable Property IdxReaj_plp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.IdxReaj_plp, ColumnNames.IdxReaj_plp))
		End Get
		Set(ByVal Value As String)		
			MyBase.SetString(MyBase.GetField(Me.fields.IdxReaj_plp, ColumnNames.IdxReaj_plp), Value)
		End Set
	End Property
		
	Public Overridable Property Amort_plp As Byte
		Get
			' Byte property over the TinyInt column, so assignments are limited to 0 through 255
			' by the property type itself.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Amort_plp, ColumnNames.Amort_plp))
		End Get
		Set(ByVal Value As Byte)		
			MyBase.SetByte(MyBase.GetField(Me.fields.Amort_plp, ColumnNames.Amort_plp), Value)
		End Set
	End Property
		
	Public Overridable Property BeginEnd_plp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.BeginEnd_plp, ColumnNames.BeginEnd_plp))
		End Get
		Set(ByVal Value As Byte)		
			MyBase.SetByte(MyBase.GetField(Me.fields.BeginEnd_plp, ColumnNames.BeginEnd_plp), Value)
		End Set
	End Property
		
	Public Overridable Property DataParc_plp As DateTime
		Get
			' DateTime property. AddNew writes it unconditionally from the info object, so an
			' unset date on the info object is written as that default value.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataParc_plp, ColumnNames.DataParc_plp))
		End Get
		Set(ByVal Value As DateTime)		
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataParc_plp, ColumnNames.DataParc_plp), Value)
		End Set
	End Property
		
	Public Overridable Property DataJuros_plp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataJuros_plp, ColumnNames.DataJuros_plp))
		End Get
		Set(ByVal Value As DateTime)		
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataJuros_plp, ColumnNames.DataJuros_plp), Value)
		End Set
	End Property
		
	Public Overridable Property DataReaj_plp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataReaj_plp, ColumnNames.DataReaj_plp))
		End Get
		Set(ByVal Value As DateTime)		
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataReaj_plp, ColumnNames.DataReaj_plp), Value)
		End Set
	End Property
		
	Public Overridable Property DtJurosComJuros_plp As Byte
		Get
			' Byte property despite the column's name; GetByte and SetByte do the conversion, as
			' for Amort_plp and BeginEnd_plp.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.DtJurosComJuros_plp, ColumnNames.DtJurosComJuros_plp))
		End Get
		Set(ByVal Value As Byte)		
			MyBase.SetByte(MyBase.GetField(Me.fields.DtJurosComJuros_plp, ColumnNames.DtJurosComJuros_plp), Value)
		End Set
	End Property
		
	Public Overridable Property GrupoIdx_plp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.GrupoIdx_plp, ColumnNames.GrupoIdx_plp))
		End Get
		Set(ByVal Value As Int16)		
			MyBase.SetShort(MyBase.GetField(Me.fields.GrupoIdx_plp, ColumnNames.GrupoIdx_plp), Value)
		End Set
	End Property
		
	Public Overridable Property TipoValor_plp As Boolean
		Get
			' Boolean property over the Bit column; GetBoolean and SetBoolean do the conversion.
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.TipoValor_plp, ColumnNames.TipoValor_plp))
		End Get
		Set(ByVal Value As Boolean)		
			MyBase.SetBoolean(MyBase.GetField(Me.fields.TipoValor_plp, ColumnNames.TipoValor_plp), Value)
		End Set
	End Property
		
	Public Overridable Property DataSegJuros_plp As DateTime
		Get
			' DateTime property that GetInfoData reads only after checking IsColumnNull, and that
			' AddNew writes only when the info object's column is not NULL.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataSegJuros_plp, ColumnNames.DataSegJuros_plp))
		End Get
		Set(ByVal Value As DateTime)		
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataSegJuros_plp, ColumnNames.DataSegJuros_plp), Value)
		End Set
	End Property
		
	Public Overridable Property PorcSegJuros_plp As Double
		Get
			' Double property with the same NULL handling in AddNew and GetInfoData as
			' DataSegJuros_plp.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcSegJuros_plp, ColumnNames.PorcSegJuros_plp))
		End Get
		Set(ByVal Value As Double)		
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcSegJuros_plp, ColumnNames.PorcSegJuros_plp), Value)
		End Set
	End Property
		
	Public Overridable Property CarenciaAtraso_plp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtraso_plp, ColumnNames.CarenciaAtraso_plp))
		End Get
		Set(ByVal Value As Int16)		
			MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtraso_plp, ColumnNames.CarenciaAtraso_plp), Value)
		End Set
	End Property
		
	Public Overridable Property CarenciaAtrasoCorrecao_plp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_plp, ColumnNames.CarenciaAtrasoCorrecao_plp))
		End Get
		Set(ByVal Value As Int16)		
			MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_plp, ColumnNames.CarenciaAtrasoCorrecao_plp), Value)
		End Set
	End Property
		
	Public Overridable Property CobrarJurosProRata_plp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.CobrarJurosProRata_plp, ColumnNames.CobrarJurosProRata_plp))
		End Get
		Set(ByVal Value As Int16)		
			MyBase.SetShort(MyBase.GetField(Me.fields.CobrarJurosProRata_plp, ColumnNames.CobrarJurosProRata_plp), Value)
		End Set
	End Property
		
	Public Overridable Property CobrarJurosProRataPrimeiroMes_plp As Boolean
		Get
			' Boolean property, paired with a Bit parameter, next to the Int16
			' CobrarJurosProRata_plp.
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_plp, ColumnNames.CobrarJurosProRataPrimeiroMes_plp))
		End Get
		Set(ByVal Value As Boolean)		
			MyBase.SetBoolean(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_plp, ColumnNames.CobrarJurosProRataPrimeiroMes_plp), Value)
		End Set
	End Property
		
	Public Overridable Property Competencia_plp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Competencia_plp, ColumnNames.Competencia_plp))
		End Get
		Set(ByVal Value As Byte)		
			MyBase.SetByte(MyBase.GetField(Me.fields.Competencia_plp, ColumnNames.Competencia_plp), Value)
		End Set
	End Property
		
	''' <summary>
	''' The s_ properties map NULL to String.Empty on read and String.Empty to NULL on write. In
	''' VB, comparing a Nothing string with String.Empty gives True, so assigning Nothing also
	''' stores NULL.
	''' </summary>
	Public Overridable Property s_NumProp_plp As String
		Get
			' IsColumnNull is checked by column name before GetField is reached, so a NULL column
			' never goes through the string formatter.
			If Me.IsColumnNull(ColumnNames.NumProp_plp) Then
				Return String.Empty
			End If
			
			' Only a non-NULL value reaches GetIntegerAsString, which decides the text format of
			' the number.
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProp_plp, ColumnNames.NumProp_plp))
		End Get
		Set(ByVal Value As String)
			' The comparison is binary and exact, so a string made of spaces is not equal to
			' String.Empty; it is not turned into NULL and goes to the parser instead.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumProp_plp)
				Exit Property
			End If
			
			' Any non-empty text is converted by the base-class parser before it is stored
			' through the typed property.
			Me.NumProp_plp = MyBase.SetIntegerAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_NumParam_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.NumParam_plp) Then
				Return String.Empty
			End If
			
			' Formats the current row's Int16 value as text through GetShortAsString.
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumParam_plp, ColumnNames.NumParam_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumParam_plp)
				Exit Property
			End If
			
			' The converted value is assigned to the Int16 property, so it must fit the Int16
			' range for the assignment to succeed.
			Me.NumParam_plp = MyBase.SetShortAsString(Value)
		End Set
	End Property
		
	''' <summary>
	''' For this text column, an empty string cannot be stored through s_TipoPar_plp, because it
	''' becomes NULL. Assign TipoPar_plp directly to keep an empty string.
	''' </summary>
	Public Overridable Property s_TipoPar_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoPar_plp) Then
				Return String.Empty
			End If
			
			' GetStringAsString is used even though the column already holds text, so any
			' conversion the base class applies to strings happens here too.
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoPar_plp, ColumnNames.TipoPar_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoPar_plp)
				Exit Property
			End If
			
			Me.TipoPar_plp = MyBase.SetStringAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_NumParc_plp As String
		Get
			' Same NULL-to-empty mapping as s_NumProp_plp, applied to the NumParc_plp column.
			If Me.IsColumnNull(ColumnNames.NumParc_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParc_plp, ColumnNames.NumParc_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumParc_plp)
				Exit Property
			End If
			
			' Text is converted by SetIntegerAsString and then stored through the Integer property
			' NumParc_plp.
			Me.NumParc_plp = MyBase.SetIntegerAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_Valor_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_plp) Then
				Return String.Empty
			End If
			
			' GetDoubleAsString decides how the Double is written as text, including its decimal
			' separator.
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_plp, ColumnNames.Valor_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Valor_plp)
				Exit Property
			End If
			
			' SetDoubleAsString parses the text; whether it accepts a comma or a dot as decimal
			' separator is decided there, not in this property.
			Me.Valor_plp = MyBase.SetDoubleAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_PorcJuros_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcJuros_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcJuros_plp, ColumnNames.PorcJuros_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PorcJuros_plp)
				Exit Property
			End If
			
			' Same path as s_Valor_plp: text parsed to Double, then stored through the typed
			' property.
			Me.PorcJuros_plp = MyBase.SetDoubleAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_CodTv_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.CodTv_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodTv_plp, ColumnNames.CodTv_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodTv_plp)
				Exit Property
			End If
			
			' Non-empty text is stored through CodTv_plp, whose VarChar parameter has size 5.
			Me.CodTv_plp = MyBase.SetStringAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_IdxReaj_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.IdxReaj_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IdxReaj_plp, ColumnNames.IdxReaj_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.IdxReaj_plp)
				Exit Property
			End If
			
			Me.IdxReaj_plp = MyBase.SetStringAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_Amort_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.Amort_plp) Then
				Return String.Empty
			End If
			
			' GetByteAsString formats the TinyInt value held in the current row.
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Amort_plp, ColumnNames.Amort_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Amort_plp)
				Exit Property
			End If
			
			' The parsed value goes into a Byte property, so it has to be between 0 and 255.
			Me.Amort_plp = MyBase.SetByteAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_BeginEnd_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.BeginEnd_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.BeginEnd_plp, ColumnNames.BeginEnd_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.BeginEnd_plp)
				Exit Property
			End If
			
			Me.BeginEnd_plp = MyBase.SetByteAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_DataParc_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataParc_plp) Then
				Return String.Empty
			End If
			
			' The text form of the date comes from GetDateTimeAsString, so its format is set by
			' the base class.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataParc_plp, ColumnNames.DataParc_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataParc_plp)
				Exit Property
			End If
			
			' SetDateTimeAsString parses the text into the DateTime that DataParc_plp stores; the
			' accepted formats depend on that base method.
			Me.DataParc_plp = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_DataJuros_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataJuros_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataJuros_plp, ColumnNames.DataJuros_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataJuros_plp)
				Exit Property
			End If
			
			Me.DataJuros_plp = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_DataReaj_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataReaj_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataReaj_plp, ColumnNames.DataReaj_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataReaj_plp)
				Exit Property
			End If
			
			Me.DataReaj_plp = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_DtJurosComJuros_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.DtJurosComJuros_plp) Then
				Return String.Empty
			End If
			
			' Although its name resembles the date columns, this accessor formats a Byte, not a
			' date.
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.DtJurosComJuros_plp, ColumnNames.DtJurosComJuros_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DtJurosComJuros_plp)
				Exit Property
			End If
			
			Me.DtJurosComJuros_plp = MyBase.SetByteAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_GrupoIdx_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.GrupoIdx_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.GrupoIdx_plp, ColumnNames.GrupoIdx_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.GrupoIdx_plp)
				Exit Property
			End If
			
			Me.GrupoIdx_plp = MyBase.SetShortAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_TipoValor_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoValor_plp) Then
				Return String.Empty
			End If
			
			' GetBooleanAsString decides which text stands for True and False.
			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.TipoValor_plp, ColumnNames.TipoValor_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoValor_plp)
				Exit Property
			End If
			
			' SetBooleanAsString must return a Boolean that the typed property then stores in the
			' Bit column.
			Me.TipoValor_plp = MyBase.SetBooleanAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_DataSegJuros_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataSegJuros_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataSegJuros_plp, ColumnNames.DataSegJuros_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataSegJuros_plp)
				Exit Property
			End If
			
			' Through this accessor an empty string stores NULL, which is exactly the state AddNew
			' and GetInfoData test for this column.
			Me.DataSegJuros_plp = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_PorcSegJuros_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcSegJuros_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcSegJuros_plp, ColumnNames.PorcSegJuros_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.PorcSegJuros_plp)
				Exit Property
			End If
			
			' Empty text stores NULL, which AddNew and GetInfoData handle separately for
			' PorcSegJuros_plp.
			Me.PorcSegJuros_plp = MyBase.SetDoubleAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_CarenciaAtraso_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.CarenciaAtraso_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CarenciaAtraso_plp, ColumnNames.CarenciaAtraso_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CarenciaAtraso_plp)
				Exit Property
			End If
			
			Me.CarenciaAtraso_plp = MyBase.SetShortAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_CarenciaAtrasoCorrecao_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.CarenciaAtrasoCorrecao_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_plp, ColumnNames.CarenciaAtrasoCorrecao_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CarenciaAtrasoCorrecao_plp)
				Exit Property
			End If
			
			Me.CarenciaAtrasoCorrecao_plp = MyBase.SetShortAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_CobrarJurosProRata_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.CobrarJurosProRata_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CobrarJurosProRata_plp, ColumnNames.CobrarJurosProRata_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CobrarJurosProRata_plp)
				Exit Property
			End If
			
			' Stored through the Int16 property, so the parsed value must fit Int16.
			Me.CobrarJurosProRata_plp = MyBase.SetShortAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_CobrarJurosProRataPrimeiroMes_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_plp, ColumnNames.CobrarJurosProRataPrimeiroMes_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_plp)
				Exit Property
			End If
			
			' Stored through the Boolean property for the Bit column.
			Me.CobrarJurosProRataPrimeiroMes_plp = MyBase.SetBooleanAsString(Value)
		End Set
	End Property
		
	Public Overridable Property s_Competencia_plp As String
		Get
			If Me.IsColumnNull(ColumnNames.Competencia_plp) Then
				Return String.Empty
			End If
			
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Competencia_plp, ColumnNames.Competencia_plp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Competencia_plp)
				Exit Property
			End If
			
			' Stored through the Byte property for the TinyInt column.
			Me.Competencia_plp = MyBase.SetByteAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Created on the first access and kept for the entity's lifetime. Filters added through it
	''' accumulate on the entity's query until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' Passing Me lets the clause reach this entity's Query and QuerySource when its
				' TearOff properties register parameters.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Created on the first access and kept. Aggregates accumulate on the entity's query until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause 
		Get
			If _aggregateClause Is Nothing Then
				' Passing Me gives the aggregate clause this entity's Query, where each
				' AggregateParameter is registered.
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get 
	End Property

	''' <summary>
	''' Builds the INSERT from the 23 parameters that CreateParameters appends. The column list
	''' and the "?" list come from the same loop, so the Nth column always lines up with the Nth
	''' positional placeholder. With all 23 columns the text reads "INSERT INTO
	''' [PropostaLogParc] ([NumProp_plp],[NumParam_plp],...,[Competencia_plp]) VALUES
	''' (?,?,...,?)" with 23 placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		' A fresh command on every call, so no parameters or text carry over from an earlier
		' insert.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		' Inside this method this local hides the entity's fields member (MyFields), so
		' "fields" below means the column-list builder.
		Dim fields As System.Text.StringBuilder = New System.Text.StringBuilder
		' Collects one "?" per parameter; ADO binds positional placeholders to cmd.Parameters in
		' append order, which is why both builders come from the same loop.
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder
		  
		' adCmdText makes the provider run the built INSERT string as text rather than treat it as
		' a procedure or table name.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Has to run before the loop, which reads cmd.Parameters and would otherwise find it empty
		' and produce no columns.
		Me.CreateParameters(cmd)
		
		Dim p As UAUADODB.Parameter
		' First pass appends "[NumProp_plp]," and "?,", the second "[NumParam_plp]," and "?,", and
		' so on through Competencia_plp.
		For Each p In cmd.Parameters  
		  
			fields.Append("[") 
			' The column name is the parameter name with every "@" removed. Each Parameters
			' entry must therefore be named "@" plus the exact column name, or the INSERT
			' names a column that does not exist.
			fields.Append(p.Name.Replace("@", ""))
			fields.Append("],") 
			
			values.Append("?,")
			
		Next
		  
		' ToString(0, Length - 1) drops the trailing comma left by the loop. Both builders are
		' never empty here because CreateParameters always appends 23 parameters, so Length -
		' 1 is at least 0.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))
		
		' Only names, types and the text are set here; no parameter value is assigned inside this
		' method.
		Return cmd
		
	End Function

	''' <summary>
	''' The UPDATE text comes from the base class and receives all 23 parameters, the two key
	''' columns included, in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		' Each call builds its own command, as the INSERT and DELETE builders do.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Called before GetSQLUpdate so that the parameter collection it receives already holds
		' all 23 entries.
		CreateParameters(cmd)
		
		' The UPDATE text is built from the same Parameters objects, so their names must match the
		' table's columns here as well.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Only the two key parameters are appended, NumProp_plp first. The statement is the
	''' declaration text from CriaDeclaracaoParametros followed by the DELETE with the key
	''' condition from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		' A StringBuilder is created here while the key condition below is taken from
		' GetWherePrimaryKey.
		Dim strWherePrimaryKey As System.Text.StringBuilder = New System.Text.StringBuilder

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumProp_plp)
		cmd.Parameters.Append(Parameters.NumParam_plp)

		' This overload receives the command, while LoadByPrimaryKey passes a ListDictionary; in
		' both cases the declaration text is placed before the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The &= keeps the declaration text and adds the DELETE after it; a plain assignment would
		' drop the declarations.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
		Return cmd
		
	End Function

	''' <summary>
	''' The append order here sets the column order of the INSERT and the order of its
	''' positional placeholders. Adding a column means adding it here, in Parameters, in
	''' ColumnNames, in PropostaLogParcColumnNames and in MyFields, with matching names.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' Key columns are appended first, so they take the first two "?" positions in the INSERT
		' and the first two parameter slots of the UPDATE.
		cmd.Parameters.Append(Parameters.NumProp_plp)
		cmd.Parameters.Append(Parameters.NumParam_plp)
		cmd.Parameters.Append(Parameters.TipoPar_plp)
		cmd.Parameters.Append(Parameters.NumParc_plp)
		cmd.Parameters.Append(Parameters.Valor_plp)
		cmd.Parameters.Append(Parameters.PorcJuros_plp)
		cmd.Parameters.Append(Parameters.CodTv_plp)
		cmd.Parameters.Append(Parameters.IdxReaj_plp)
		cmd.Parameters.Append(Parameters.Amort_plp)
		cmd.Parameters.Append(Parameters.BeginEnd_plp)
		' The three required dates sit together at this point of the order, after the two Byte
		' columns Amort_plp and BeginEnd_plp.
		cmd.Parameters.Append(Parameters.DataParc_plp)
		cmd.Parameters.Append(Parameters.DataJuros_plp)
		cmd.Parameters.Append(Parameters.DataReaj_plp)
		cmd.Parameters.Append(Parameters.DtJurosComJuros_plp)
		cmd.Parameters.Append(Parameters.GrupoIdx_plp)
		cmd.Parameters.Append(Parameters.TipoValor_plp)
		cmd.Parameters.Append(Parameters.DataSegJuros_plp)
		cmd.Parameters.Append(Parameters.PorcSegJuros_plp)
		cmd.Parameters.Append(Parameters.CarenciaAtraso_plp)
		cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_plp)
		cmd.Parameters.Append(Parameters.CobrarJurosProRata_plp)
		cmd.Parameters.Append(Parameters.CobrarJurosProRataPrimeiroMes_plp)
		' Appended last, so Competencia_plp is the 23rd column and the 23rd placeholder of the
		' INSERT.
		cmd.Parameters.Append(Parameters.Competencia_plp)
	 
	End Sub

	''' <summary>
	''' A new two-element array is returned on each call, so a caller changing its contents does not
	''' affect later calls.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' New String(1) declares an array with upper bound 1, that is, two elements. The key
		' order here is NumParam_plp then NumProp_plp, matching the argument order of
		' LoadByPrimaryKey and Delete.
		Return New String(1) {ColumnNames.NumParam_plp, ColumnNames.NumProp_plp}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward Index
	''' times, so the cost grows with Index. With 5 rows, Item(2) rewinds and steps twice,
	''' landing on the third row. Item(7) steps 4 times, ending on the last row. Item(-1) or
	''' Item(0) stays on the first row. With no rows, Index 0 takes the first branch and the
	''' loop runs zero times.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Indexes at or beyond RowCount are clamped to RowCount - 1 steps, never more, so the
		' loop count stays bounded by the row count.
		If Index >= Me.RowCount Then
			' Rewind first so the steps below count from the first row.
			Me.Rewind

			' With RowCount 1 the range is 0 to -1, so no step is taken and the cursor stays on
			' the only row.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext
			Next

			Exit Sub
		End If
		
		' Reached only when Index is below RowCount; a negative Index is treated the same as 0.
		If Index <= 0 Then
			Me.Rewind
			Exit Sub
		End If
		
		Me.Rewind

		' Using Index - 1 as the upper bound gives exactly Index steps: Index 3 runs i = 0, 1 and
		' 2, three MoveNext calls.
		For i As Integer = 0 To Index - 1
			Me.MoveNext
		Next
	
	End Sub

	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only on the first access. Later
	''' accesses return the same proxy, so joins added through it accumulate on one query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy 
		Get
			If _joins Is Nothing Then
				' JoinsProxy inherits ListJoinsParameter, so this one object serves as the list
				' the query holds and as the alias lookup exposed here.
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
			
		End Get

	End Property

	''' <summary>
	''' Shared entry point for AddNew, Insert and Alter. It currently applies only the not-null
	''' rules of ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(ByVal objPropostaLogParcInfo As PropostaLogParcInfo)
		Try
               ' A Nothing argument makes the first property read in ValidaDadosNotNull throw,
               ' before any row is touched or any command is built.
               ValidaDadosNotNull(objPropostaLogParcInfo)

           Catch ex As Exception
               Throw
           End Try
	End Sub

	''' <summary>
	''' Called first by both Delete overloads with the key values. Its body is empty, so every key
	''' passes.
	''' </summary>
	Private Sub ValidaDELETE(ByVal NumParam_plp As Int16, ByVal NumProp_plp As Int32)

	End Sub

	''' <summary>
	''' Collects the name of every required field that is missing before throwing, so one
	''' exception reports all of them. Three missing strings give the list
	''' "TipoPar_plp,CodTv_plp,IdxReaj_plp," with a trailing comma. Only these six fields are
	''' checked; the rest pass with whatever they hold.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPropostaLogParcInfo As PropostaLogParcInfo) 
		' Starts empty; each failing check below appends its field name followed by a comma.
		Dim colunas As String = ""
		
		Try
               
			' The three text fields count as missing only when they are Nothing. An empty
			' string passes this check.
			If objPropostaLogParcInfo.TipoPar_plp Is Nothing Then
				' With TipoPar_plp Nothing and every other checked field set, colunas becomes
				' "TipoPar_plp," and the exception carries that single name.
				colunas = colunas & "TipoPar_plp,"
			End If
			
			If objPropostaLogParcInfo.CodTv_plp Is Nothing Then
				colunas = colunas & "CodTv_plp,"
			End If
			
			If objPropostaLogParcInfo.IdxReaj_plp Is Nothing Then
				colunas = colunas & "IdxReaj_plp,"
			End If
			
			' Only DataParc_plp, DataJuros_plp and DataReaj_plp are compared this way;
			' DataSegJuros_plp is not checked and may hold any value.
			If objPropostaLogParcInfo.DataParc_plp = "#12:00:00 AM#" Then
				colunas = colunas & "DataParc_plp,"
			End If
			
			' Each date is checked on its own, so when both this and the previous comparison are
			' true, both names appear in the list.
			If objPropostaLogParcInfo.DataJuros_plp = "#12:00:00 AM#" Then
				colunas = colunas & "DataJuros_plp,"
			End If
			
			If objPropostaLogParcInfo.DataReaj_plp = "#12:00:00 AM#" Then
				colunas = colunas & "DataReaj_plp,"
			End If
           
			' An empty list means every check passed, and the method returns without throwing.
			If colunas = "" Then 
				Exit Sub
			End If 
			' The empty first argument and the comma-terminated column list are passed as they
			' are to ExceptionValoresInvalidos.
			Throw New ExceptionValoresInvalidos("", colunas)
           Catch ex As Exception
               ' Throw without an argument rethrows the same exception with its original stack
               ' trace, so this Catch changes nothing for the caller. The same holds for the
               ' other Catch blocks in this class.
               Throw
           End Try

	End Sub        

	''' <summary>
	''' Validation runs before any row is touched, so invalid data never moves the cursor or
	''' appends a row. When rows are already loaded and one has the same key, that row is
	''' overwritten in place instead of a second row being added. With no rows loaded, a new row
	''' is always appended.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPropostaLogParcInfo As PropostaLogParcInfo)
           Try
              
			ValidaDados(objPropostaLogParcInfo)

			' With rows loaded, the key picks overwrite or append: with keys (1500, 3) and (1500,
			' 4) loaded, key (1500, 3) lands on the first and overwrites it, while (1500, 5)
			' reaches EOF and appends.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey leaves the recordset either on the matching row or at EOF.
				' EOF is the only case that appends a new row.
				MyBase.FindByPrimaryKey(objPropostaLogParcInfo)
				' DefaultView is cast to the ADO RecordsetClass to read EOF; a DefaultView of any
				' other type makes the CType call throw.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				' No rows loaded means no key lookup is attempted and the new row is appended
				' directly.
				MyBase.AddNew()
			End If

			' The key fields are written first; on an overwritten row they receive the same values
			' FindByPrimaryKey just matched.
			Me.NumProp_plp = objPropostaLogParcInfo.NumProp_plp 
			Me.NumParam_plp = objPropostaLogParcInfo.NumParam_plp 
			' Validation has already rejected Nothing for TipoPar_plp, CodTv_plp and IdxReaj_plp,
			' though any of them may still be an empty string.
			Me.TipoPar_plp = objPropostaLogParcInfo.TipoPar_plp 
			Me.NumParc_plp = objPropostaLogParcInfo.NumParc_plp 
			Me.Valor_plp = objPropostaLogParcInfo.Valor_plp 
			Me.PorcJuros_plp = objPropostaLogParcInfo.PorcJuros_plp 
			Me.CodTv_plp = objPropostaLogParcInfo.CodTv_plp 
			Me.IdxReaj_plp = objPropostaLogParcInfo.IdxReaj_plp 
			Me.Amort_plp = objPropostaLogParcInfo.Amort_plp 
			Me.BeginEnd_plp = objPropostaLogParcInfo.BeginEnd_plp 
			' The three required dates reach this point only after passing the not-null check.
			Me.DataParc_plp = objPropostaLogParcInfo.DataParc_plp 
			Me.DataJuros_plp = objPropostaLogParcInfo.DataJuros_plp 
			Me.DataReaj_plp = objPropostaLogParcInfo.DataReaj_plp 
			Me.DtJurosComJuros_plp = objPropostaLogParcInfo.DtJurosComJuros_plp 
			Me.GrupoIdx_plp = objPropostaLogParcInfo.GrupoIdx_plp 
			' All fields above are copied as the info object holds them, with no NULL check on the
			' info side.
			Me.TipoValor_plp = objPropostaLogParcInfo.TipoValor_plp 
			' DataSegJuros_plp and PorcSegJuros_plp are the only columns whose NULL is carried
			' over from the info object. Every other column is written with whatever value the
			' info object holds.
			If objPropostaLogParcInfo.IsColumnNull(objPropostaLogParcInfo.ColumnNames().DataSegJuros_plp) Then
				Me.SetColumnNull(objPropostaLogParcInfo.ColumnNames().DataSegJuros_plp)
			Else
				Me.DataSegJuros_plp = objPropostaLogParcInfo.DataSegJuros_plp 
			End If
			If objPropostaLogParcInfo.IsColumnNull(objPropostaLogParcInfo.ColumnNames().PorcSegJuros_plp) Then
				Me.SetColumnNull(objPropostaLogParcInfo.ColumnNames().PorcSegJuros_plp)
			Else
				Me.PorcSegJuros_plp = objPropostaLogParcInfo.PorcSegJuros_plp 
			End If
			' The remaining five columns are copied as values, like those before the two
			' NULL-aware columns.
			Me.CarenciaAtraso_plp = objPropostaLogParcInfo.CarenciaAtraso_plp 
			Me.CarenciaAtrasoCorrecao_plp = objPropostaLogParcInfo.CarenciaAtrasoCorrecao_plp 
			Me.CobrarJurosProRata_plp = objPropostaLogParcInfo.CobrarJurosProRata_plp 
			Me.CobrarJurosProRataPrimeiroMes_plp = objPropostaLogParcInfo.CobrarJurosProRataPrimeiroMes_plp 
			Me.Competencia_plp = objPropostaLogParcInfo.Competencia_plp 
					
		Catch ex As Exception
               Throw
           End Try
	End Sub

	''' <summary>
	''' Validation failures throw before MyBase.Insert is called, so nothing is sent to the
	''' database for invalid data.
	''' </summary>
	Public Sub Insert(ByVal objPropostaLogParcInfo As PropostaLogParcInfo)
		Try
			ValidaDados(objPropostaLogParcInfo)
			' The info object goes to the base class unchanged; ValidaDados only reads it.
			MyBase.Insert(objPropostaLogParcInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validate first, and update only when validation passes.
	''' </summary>
	Public Sub Alter(ByVal objPropostaLogParcInfo As PropostaLogParcInfo)
		Try
			ValidaDados(objPropostaLogParcInfo)
			' Neither Insert nor Alter touches the loaded rows or the cursor in this class; only
			' AddNew looks at RowCount and the recordset.
			MyBase.Alter(objPropostaLogParcInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object carrying only the two key fields and hands it to the object
	''' overload, which removes the row from the database and from the loaded rows.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumParam_plp As Int16, ByVal NumProp_plp As Int32)
		Try
			Me.ValidaDELETE(NumParam_plp, NumProp_plp)
                       
			' A fresh info object; every field other than the two keys keeps its default. The
			' object overload below reads only the two key fields itself.
			Dim objPropostaLogParcInfo As New PropostaLogParcInfo
			objPropostaLogParcInfo.NumProp_plp = NumProp_plp
			objPropostaLogParcInfo.NumParam_plp = NumParam_plp
			' Resolves to the overload taking PropostaLogParcInfo, so the database delete and the
			' removal from the loaded rows both happen.
			Me.Delete(objPropostaLogParcInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first. Then, when rows are loaded, it also removes the
	''' matching row from the in-memory recordset so the loaded data matches the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPropostaLogParcInfo As PropostaLogParcInfo)
		Dim objPropostaLogParc As New PropostaLogParc
		
		Try 
			Me.ValidaDELETE(objPropostaLogParcInfo.NumParam_plp, objPropostaLogParcInfo.NumProp_plp)

			' The base-class delete runs before the loaded rows are looked at, so it happens even
			' when no rows are loaded.
			MyBase.Delete(objPropostaLogParcInfo)
				
			' RowCount is an Integer, so comparing with Nothing compares with 0. With no rows
			' loaded there is nothing in memory to remove.
			If Me.RowCount = Nothing Then Exit Sub
			
			' Position and filter are saved before the lookup because FindByPrimaryKey moves
			' the cursor. The restore call at the end puts the caller back where they were.
			Me.ArmazenarPosicaoEFiltro()

			' A key-only copy is used for the lookup. Only NumProp_plp and NumParam_plp take
			' part in FindByPrimaryKey here.
			Dim objPropostaLogParcInfo1 As New PropostaLogParcInfo
			objPropostaLogParcInfo1.NumProp_plp = objPropostaLogParcInfo.NumProp_plp
			objPropostaLogParcInfo1.NumParam_plp = objPropostaLogParcInfo.NumParam_plp
			' The lookup moves the cursor, which is why position and filter were saved first.
			Me.FindByPrimaryKey(objPropostaLogParcInfo1)

			' EOF after the lookup means the key is not among the loaded rows. In that case
			' only the position and filter are restored.
			If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF = False Then
				' Removes only the row under the cursor from the recordset; other rows stay as
				' they are.
				CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
				' Only the current row's deletion is accepted, so pending changes on other
				' loaded rows are left as they are.
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If

			' Runs whether or not a row matched, so the caller's position and filter are put back
			' in both cases.
			Me.RestaurarPosicaoFiltro()				
           					
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new PropostaLogParcInfo. When EOF or BOF is true the
	''' recordset has no current row, and the returned object holds only its defaults.
	''' </summary>
	Public Function GetInfoData() As PropostaLogParcInfo 
	
           ' Created before the EOF and BOF test so the early return can hand back an object with
           ' only default values.
           Dim objPropostaLogParcInfo As New PropostaLogParcInfo

		' OrElse stops at EOF when it is true, so BOF is read only when EOF is False.
		If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF OrElse CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
               Return objPropostaLogParcInfo 
		End If

		' Each value is read through the typed property, so it comes from whatever row the cursor
		' is on at the time of the call.
		objPropostaLogParcInfo.NumProp_plp = Me.NumProp_plp
		objPropostaLogParcInfo.NumParam_plp = Me.NumParam_plp
		objPropostaLogParcInfo.TipoPar_plp = Me.TipoPar_plp
		objPropostaLogParcInfo.NumParc_plp = Me.NumParc_plp
		objPropostaLogParcInfo.Valor_plp = Me.Valor_plp
		objPropostaLogParcInfo.PorcJuros_plp = Me.PorcJuros_plp
		objPropostaLogParcInfo.CodTv_plp = Me.CodTv_plp
		objPropostaLogParcInfo.IdxReaj_plp = Me.IdxReaj_plp
		objPropostaLogParcInfo.Amort_plp = Me.Amort_plp
		objPropostaLogParcInfo.BeginEnd_plp = Me.BeginEnd_plp
		objPropostaLogParcInfo.DataParc_plp = Me.DataParc_plp
		objPropostaLogParcInfo.DataJuros_plp = Me.DataJuros_plp
		objPropostaLogParcInfo.DataReaj_plp = Me.DataReaj_plp
		objPropostaLogParcInfo.DtJurosComJuros_plp = Me.DtJurosComJuros_plp
		objPropostaLogParcInfo.GrupoIdx_plp = Me.GrupoIdx_plp
		objPropostaLogParcInfo.TipoValor_plp = Me.TipoValor_plp
		' When DataSegJuros_plp or PorcSegJuros_plp is NULL in the row, the matching field of
		' the returned object is not assigned and keeps its default.
		If Not Me.IsColumnNull("DataSegJuros_plp") Then
               objPropostaLogParcInfo.DataSegJuros_plp = Me.DataSegJuros_plp
		End If
		If Not Me.IsColumnNull("PorcSegJuros_plp") Then
               objPropostaLogParcInfo.PorcSegJuros_plp = Me.PorcSegJuros_plp
		End If
		objPropostaLogParcInfo.CarenciaAtraso_plp = Me.CarenciaAtraso_plp
		objPropostaLogParcInfo.CarenciaAtrasoCorrecao_plp = Me.CarenciaAtrasoCorrecao_plp
		objPropostaLogParcInfo.CobrarJurosProRata_plp = Me.CobrarJurosProRata_plp
		objPropostaLogParcInfo.CobrarJurosProRataPrimeiroMes_plp = Me.CobrarJurosProRataPrimeiroMes_plp
		objPropostaLogParcInfo.Competencia_plp = Me.Competencia_plp
		Return objPropostaLogParcInfo
	
	End Function

	''' <summary>
	''' Instance-property copy of the ColumnNames constants for COM callers, since ColumnNames
	''' itself is not COM-visible. Each value must stay identical to the matching constant.
	''' </summary>
	<ComClass()> Public Class PropostaLogParcColumnNames 

		''' <summary>
		''' Returns the same text as ColumnNames.NumProp_plp, as an instance property that COM
		''' callers can read.
		''' </summary>
		Public ReadOnly Property NumProp_plp() As String
			Get
				Return "NumProp_plp"
			End Get
		End Property

		Public ReadOnly Property NumParam_plp() As String
			Get
				Return "NumParam_plp"
			End Get
		End Property

		Public ReadOnly Property TipoPar_plp() As String
			Get
				Return "TipoPar_plp"
			End Get
		End Property

		Public ReadOnly Property NumParc_plp() As String
			Get
				Return "NumParc_plp"
			End Get
		End Property

		Public ReadOnly Property Valor_plp() As String
			Get
				Return "Valor_plp"
			End Get
		End Property

		Public ReadOnly Property PorcJuros_plp() As String
			Get
				Return "PorcJuros_plp"
			End Get
		End Property

		Public ReadOnly Property CodTv_plp() As String
			Get
				Return "CodTv_plp"
			End Get
		End Property

		Public ReadOnly Property IdxReaj_plp() As String
			Get
				Return "IdxReaj_plp"
			End Get
		End Property

		Public ReadOnly Property Amort_plp() As String
			Get
				Return "Amort_plp"
			End Get
		End Property

		Public ReadOnly Property BeginEnd_plp() As String
			Get
				Return "BeginEnd_plp"
			End Get
		End Property

		Public ReadOnly Property DataParc_plp() As String
			Get
				Return "DataParc_plp"
			End Get
		End Property

		Public ReadOnly Property DataJuros_plp() As String
			Get
				Return "DataJuros_plp"
			End Get
		End Property

		Public ReadOnly Property DataReaj_plp() As String
			Get
				Return "DataReaj_plp"
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_plp() As String
			Get
				Return "DtJurosComJuros_plp"
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_plp() As String
			Get
				Return "GrupoIdx_plp"
			End Get
		End Property

		Public ReadOnly Property TipoValor_plp() As String
			Get
				Return "TipoValor_plp"
			End Get
		End Property

		''' <summary>
		''' The text must stay equal to the literal GetInfoData passes to IsColumnNull for this
		''' column.
		''' </summary>
		Public ReadOnly Property DataSegJuros_plp() As String
			Get
				Return "DataSegJuros_plp"
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_plp() As String
			Get
				Return "PorcSegJuros_plp"
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_plp() As String
			Get
				Return "CarenciaAtraso_plp"
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_plp() As String
			Get
				Return "CarenciaAtrasoCorrecao_plp"
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_plp() As String
			Get
				Return "CobrarJurosProRata_plp"
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_plp() As String
			Get
				Return "CobrarJurosProRataPrimeiroMes_plp"
			End Get
		End Property

		Public ReadOnly Property Competencia_plp() As String
			Get
				Return "Competencia_plp"
			End Get
		End Property

	End Class

	' Column names.
	<ComVisible(False)> Public Class ColumnNames
		''' <summary>
		''' Each constant equals both the table column name and its parameter name without "@".
		''' </summary>
		Public Const NumProp_plp As String = "NumProp_plp"
		''' <summary>
		''' Used as the ListDictionary-free key in GetPrimaryKeyFields and as the key of join
		''' conditions built by TearOffJoinParameter.
		''' </summary>
		Public Const NumParam_plp As String = "NumParam_plp"
		Public Const TipoPar_plp As String = "TipoPar_plp"
		Public Const NumParc_plp As String = "NumParc_plp"
		Public Const Valor_plp As String = "Valor_plp"
		Public Const PorcJuros_plp As String = "PorcJuros_plp"
		Public Const CodTv_plp As String = "CodTv_plp"
		Public Const IdxReaj_plp As String = "IdxReaj_plp"
		Public Const Amort_plp As String = "Amort_plp"
		Public Const BeginEnd_plp As String = "BeginEnd_plp"
		Public Const DataParc_plp As String = "DataParc_plp"
		Public Const DataJuros_plp As String = "DataJuros_plp"
		Public Const DataReaj_plp As String = "DataReaj_plp"
		Public Const DtJurosComJuros_plp As String = "DtJurosComJuros_plp"
		Public Const GrupoIdx_plp As String = "GrupoIdx_plp"
		Public Const TipoValor_plp As String = "TipoValor_plp"
		''' <summary>
		''' DataSegJuros_plp and PorcSegJuros_plp are the two names GetInfoData passes to
		''' IsColumnNull as literals instead of through these constants.
		''' </summary>
		Public Const DataSegJuros_plp As String = "DataSegJuros_plp"
		Public Const PorcSegJuros_plp As String = "PorcSegJuros_plp"
		Public Const CarenciaAtraso_plp As String = "CarenciaAtraso_plp"
		Public Const CarenciaAtrasoCorrecao_plp As String = "CarenciaAtrasoCorrecao_plp"
		Public Const CobrarJurosProRata_plp As String = "CobrarJurosProRata_plp"
		Public Const CobrarJurosProRataPrimeiroMes_plp As String = "CobrarJurosProRataPrimeiroMes_plp"
		Public Const Competencia_plp As String = "Competencia_plp"

	End Class

	''' <summary>
	''' Holds one UAUADODB.Field per column. Each typed property passes its slot to GetField
	''' along with the column name.
	''' </summary>
	Private Class MyFields
 
		''' <summary>
		''' Auto-implemented, so each slot starts as Nothing when the entity is created.
		''' </summary>
		Public Property NumProp_plp As UAUADODB.Field
		Public Property NumParam_plp As UAUADODB.Field
		Public Property TipoPar_plp As UAUADODB.Field
		Public Property NumParc_plp As UAUADODB.Field
		Public Property Valor_plp As UAUADODB.Field
		Public Property PorcJuros_plp As UAUADODB.Field
		Public Property CodTv_plp As UAUADODB.Field
		Public Property IdxReaj_plp As UAUADODB.Field
		Public Property Amort_plp As UAUADODB.Field
		Public Property BeginEnd_plp As UAUADODB.Field
		Public Property DataParc_plp As UAUADODB.Field
		Public Property DataJuros_plp As UAUADODB.Field
		Public Property DataReaj_plp As UAUADODB.Field
		Public Property DtJurosComJuros_plp As UAUADODB.Field
		Public Property GrupoIdx_plp As UAUADODB.Field
		Public Property TipoValor_plp As UAUADODB.Field
		Public Property DataSegJuros_plp As UAUADODB.Field
		Public Property PorcSegJuros_plp As UAUADODB.Field
		Public Property CarenciaAtraso_plp As UAUADODB.Field
		Public Property CarenciaAtrasoCorrecao_plp As UAUADODB.Field
		Public Property CobrarJurosProRata_plp As UAUADODB.Field
		Public Property CobrarJurosProRataPrimeiroMes_plp As UAUADODB.Field
		Public Property Competencia_plp As UAUADODB.Field
	End Class
	
	''' <summary>
	''' Typed filter builder. Each column property creates its WhereParameter on the first
	''' access through TearOff, which registers it with the entity's query, and then returns
	''' that same parameter. Reading NumProp_plp twice yields one condition, not two.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' Typed as BusinessEntity; the tear-off properties use its Query and QuerySource to
		''' register each condition.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity) 
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Unlike the cached column properties of WhereClause, each read of a TearOff property
		''' registers a new WhereParameter. Going through TearOff is the way to put two
		''' conditions on one column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' One TearOffWhereParameter per clause. It holds only a reference back to this
				' clause, so caching it does not cache any condition.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read registers an Equal condition on NumProp_plp and caches it; later reads
		''' hand back that same WhereParameter so its value or operand can be set on it.
		''' </summary>
		Public ReadOnly Property NumProp_plp() As WhereParameter 
			Get
				If _NumProp_plp_W Is Nothing Then
					_NumProp_plp_W = TearOff.NumProp_plp
				End If
				Return _NumProp_plp_W
			End Get
		End Property

		Public ReadOnly Property NumParam_plp() As WhereParameter 
			Get
				If _NumParam_plp_W Is Nothing Then
					_NumParam_plp_W = TearOff.NumParam_plp
				End If
				Return _NumParam_plp_W
			End Get
		End Property

		''' <summary>
		''' The condition is built with Parameters.TipoPar_plp, so its value is bound as VarChar of
		''' size 3.
		''' </summary>
		Public ReadOnly Property TipoPar_plp() As WhereParameter 
			Get
				If _TipoPar_plp_W Is Nothing Then
					_TipoPar_plp_W = TearOff.TipoPar_plp
				End If
				Return _TipoPar_plp_W
			End Get
		End Property

		Public ReadOnly Property NumParc_plp() As WhereParameter 
			Get
				If _NumParc_plp_W Is Nothing Then
					_NumParc_plp_W = TearOff.NumParc_plp
				End If
				Return _NumParc_plp_W
			End Get
		End Property

		''' <summary>
		''' The cached condition's value is bound through the adDouble parameter with 18 and 6.
		''' </summary>
		Public ReadOnly Property Valor_plp() As WhereParameter 
			Get
				If _Valor_plp_W Is Nothing Then
					_Valor_plp_W = TearOff.Valor_plp
				End If
				Return _Valor_plp_W
			End Get
		End Property

		Public ReadOnly Property PorcJuros_plp() As WhereParameter 
			Get
				If _PorcJuros_plp_W Is Nothing Then
					_PorcJuros_plp_W = TearOff.PorcJuros_plp
				End If
				Return _PorcJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property CodTv_plp() As WhereParameter 
			Get
				If _CodTv_plp_W Is Nothing Then
					_CodTv_plp_W = TearOff.CodTv_plp
				End If
				Return _CodTv_plp_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_plp() As WhereParameter 
			Get
				If _IdxReaj_plp_W Is Nothing Then
					_IdxReaj_plp_W = TearOff.IdxReaj_plp
				End If
				Return _IdxReaj_plp_W
			End Get
		End Property

		Public ReadOnly Property Amort_plp() As WhereParameter 
			Get
				If _Amort_plp_W Is Nothing Then
					_Amort_plp_W = TearOff.Amort_plp
				End If
				Return _Amort_plp_W
			End Get
		End Property

		Public ReadOnly Property BeginEnd_plp() As WhereParameter 
			Get
				If _BeginEnd_plp_W Is Nothing Then
					_BeginEnd_plp_W = TearOff.BeginEnd_plp
				End If
				Return _BeginEnd_plp_W
			End Get
		End Property

		''' <summary>
		''' Filters on DataParc_plp use a DateTime parameter, like the other Data... columns.
		''' </summary>
		Public ReadOnly Property DataParc_plp() As WhereParameter 
			Get
				If _DataParc_plp_W Is Nothing Then
					_DataParc_plp_W = TearOff.DataParc_plp
				End If
				Return _DataParc_plp_W
			End Get
		End Property

		Public ReadOnly Property DataJuros_plp() As WhereParameter 
			Get
				If _DataJuros_plp_W Is Nothing Then
					_DataJuros_plp_W = TearOff.DataJuros_plp
				End If
				Return _DataJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property DataReaj_plp() As WhereParameter 
			Get
				If _DataReaj_plp_W Is Nothing Then
					_DataReaj_plp_W = TearOff.DataReaj_plp
				End If
				Return _DataReaj_plp_W
			End Get
		End Property

		''' <summary>
		''' The condition's parameter is TinyInt, so its value is a small whole number rather than a
		''' date.
		''' </summary>
		Public ReadOnly Property DtJurosComJuros_plp() As WhereParameter 
			Get
				If _DtJurosComJuros_plp_W Is Nothing Then
					_DtJurosComJuros_plp_W = TearOff.DtJurosComJuros_plp
				End If
				Return _DtJurosComJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_plp() As WhereParameter 
			Get
				If _GrupoIdx_plp_W Is Nothing Then
					_GrupoIdx_plp_W = TearOff.GrupoIdx_plp
				End If
				Return _GrupoIdx_plp_W
			End Get
		End Property

		Public ReadOnly Property TipoValor_plp() As WhereParameter 
			Get
				If _TipoValor_plp_W Is Nothing Then
					_TipoValor_plp_W = TearOff.TipoValor_plp
				End If
				Return _TipoValor_plp_W
			End Get
		End Property

		''' <summary>
		''' Filtering DataSegJuros_plp with the default Equal operand does not match NULL rows; the
		''' operand must be changed on the returned parameter for other tests.
		''' </summary>
		Public ReadOnly Property DataSegJuros_plp() As WhereParameter 
			Get
				If _DataSegJuros_plp_W Is Nothing Then
					_DataSegJuros_plp_W = TearOff.DataSegJuros_plp
				End If
				Return _DataSegJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_plp() As WhereParameter 
			Get
				If _PorcSegJuros_plp_W Is Nothing Then
					_PorcSegJuros_plp_W = TearOff.PorcSegJuros_plp
				End If
				Return _PorcSegJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_plp() As WhereParameter 
			Get
				If _CarenciaAtraso_plp_W Is Nothing Then
					_CarenciaAtraso_plp_W = TearOff.CarenciaAtraso_plp
				End If
				Return _CarenciaAtraso_plp_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_plp() As WhereParameter 
			Get
				If _CarenciaAtrasoCorrecao_plp_W Is Nothing Then
					_CarenciaAtrasoCorrecao_plp_W = TearOff.CarenciaAtrasoCorrecao_plp
				End If
				Return _CarenciaAtrasoCorrecao_plp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_plp() As WhereParameter 
			Get
				If _CobrarJurosProRata_plp_W Is Nothing Then
					_CobrarJurosProRata_plp_W = TearOff.CobrarJurosProRata_plp
				End If
				Return _CobrarJurosProRata_plp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_plp() As WhereParameter 
			Get
				If _CobrarJurosProRataPrimeiroMes_plp_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_plp_W = TearOff.CobrarJurosProRataPrimeiroMes_plp
				End If
				Return _CobrarJurosProRataPrimeiroMes_plp_W
			End Get
		End Property

		Public ReadOnly Property Competencia_plp() As WhereParameter 
			Get
				If _Competencia_plp_W Is Nothing Then
					_Competencia_plp_W = TearOff.Competencia_plp
				End If
				Return _Competencia_plp_W
			End Get
		End Property

		''' <summary>
		''' The cached parameters are cleared together with the query's where list. Otherwise a
		''' later access would return a parameter that the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset() 
		
			' The twenty-three cached fields are cleared one by one; a column left out here would
			' keep returning a condition the query no longer holds.
			_NumProp_plp_W = Nothing
			_NumParam_plp_W = Nothing
			_TipoPar_plp_W = Nothing
			_NumParc_plp_W = Nothing
			_Valor_plp_W = Nothing
			_PorcJuros_plp_W = Nothing
			_CodTv_plp_W = Nothing
			_IdxReaj_plp_W = Nothing
			_Amort_plp_W = Nothing
			_BeginEnd_plp_W = Nothing
			_DataParc_plp_W = Nothing
			_DataJuros_plp_W = Nothing
			_DataReaj_plp_W = Nothing
			_DtJurosComJuros_plp_W = Nothing
			_GrupoIdx_plp_W = Nothing
			_TipoValor_plp_W = Nothing
			_DataSegJuros_plp_W = Nothing
			_PorcSegJuros_plp_W = Nothing
			_CarenciaAtraso_plp_W = Nothing
			_CarenciaAtrasoCorrecao_plp_W = Nothing
			_CobrarJurosProRata_plp_W = Nothing
			_CobrarJurosProRataPrimeiroMes_plp_W = Nothing
			_Competencia_plp_W = Nothing
			' The TearOff object itself is kept; the next column read through this clause
			' registers a new condition.
			Me._entity.Query.FlushWhereParameters
		
		End Sub
	
		''' <summary>
		''' Each _W field holds the one condition registered for its column; Nothing means none has
		''' been registered since creation or the last reset.
		''' </summary>
		Private _NumProp_plp_W As WhereParameter = Nothing
		Private _NumParam_plp_W As WhereParameter = Nothing
		Private _TipoPar_plp_W As WhereParameter = Nothing
		Private _NumParc_plp_W As WhereParameter = Nothing
		Private _Valor_plp_W As WhereParameter = Nothing
		Private _PorcJuros_plp_W As WhereParameter = Nothing
		Private _CodTv_plp_W As WhereParameter = Nothing
		Private _IdxReaj_plp_W As WhereParameter = Nothing
		Private _Amort_plp_W As WhereParameter = Nothing
		Private _BeginEnd_plp_W As WhereParameter = Nothing
		Private _DataParc_plp_W As WhereParameter = Nothing
		Private _DataJuros_plp_W As WhereParameter = Nothing
		Private _DataReaj_plp_W As WhereParameter = Nothing
		Private _DtJurosComJuros_plp_W As WhereParameter = Nothing
		Private _GrupoIdx_plp_W As WhereParameter = Nothing
		Private _TipoValor_plp_W As WhereParameter = Nothing
		Private _DataSegJuros_plp_W As WhereParameter = Nothing
		Private _PorcSegJuros_plp_W As WhereParameter = Nothing
		Private _CarenciaAtraso_plp_W As WhereParameter = Nothing
		Private _CarenciaAtrasoCorrecao_plp_W As WhereParameter = Nothing
		Private _CobrarJurosProRata_plp_W As WhereParameter = Nothing
		Private _CobrarJurosProRataPrimeiroMes_plp_W As WhereParameter = Nothing
		Private _Competencia_plp_W As WhereParameter = Nothing

		''' <summary>
		''' TearOffWhereParameter reads this private field through its clause reference, which VB
		''' allows because that class is nested inside WhereClause.
		''' </summary>
		Private _entity As BusinessEntity		
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Holds only the clause reference. Each property pairs a ColumnNames constant with the
		''' Parameters entry of the same column, so the two must name the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumProp_plp() As WhereParameter
				Get
					' The default operand is Equal. The parameter is registered under the
					' entity's QuerySource, so the condition applies to PropostaLogParc.
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.NumProp_plp, Parameters.NumProp_plp, WhereParameter.Operand.Equal)
					' Registration happens before the parameter is returned, so the caller sets
					' its value on an object the query already holds.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property NumParam_plp() As WhereParameter
				Get
					' Same pattern as NumProp_plp, with the SmallInt key parameter.
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.NumParam_plp, Parameters.NumParam_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property TipoPar_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_plp, Parameters.TipoPar_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property NumParc_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.NumParc_plp, Parameters.NumParc_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property Valor_plp() As WhereParameter
				Get
					' Two reads of this property add two conditions on Valor_plp, which is how a
					' range such as two bounds on one column can be expressed.
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.Valor_plp, Parameters.Valor_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property PorcJuros_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.PorcJuros_plp, Parameters.PorcJuros_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property CodTv_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.CodTv_plp, Parameters.CodTv_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.IdxReaj_plp, Parameters.IdxReaj_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property Amort_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.Amort_plp, Parameters.Amort_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property BeginEnd_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.BeginEnd_plp, Parameters.BeginEnd_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property DataParc_plp() As WhereParameter
				Get
					' Each read adds another DataParc_plp condition to the query under the
					' entity's QuerySource.
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.DataParc_plp, Parameters.DataParc_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property DataJuros_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.DataJuros_plp, Parameters.DataJuros_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property DataReaj_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.DataReaj_plp, Parameters.DataReaj_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.DtJurosComJuros_plp, Parameters.DtJurosComJuros_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.GrupoIdx_plp, Parameters.GrupoIdx_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property TipoValor_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.TipoValor_plp, Parameters.TipoValor_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.DataSegJuros_plp, Parameters.DataSegJuros_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.PorcSegJuros_plp, Parameters.PorcSegJuros_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtraso_plp, Parameters.CarenciaAtraso_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtrasoCorrecao_plp, Parameters.CarenciaAtrasoCorrecao_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRata_plp, Parameters.CobrarJurosProRata_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_plp() As WhereParameter
				Get
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_plp, Parameters.CobrarJurosProRataPrimeiroMes_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Public ReadOnly Property Competencia_plp() As WhereParameter
				Get
					' The last tear-off column; like every other here, its result is never stored
					' by this class.
					Dim Where As WhereParameter = New WhereParameter(ColumnNames.Competencia_plp, Parameters.Competencia_plp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, Where)
					Return Where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
	End Class
	
	''' <summary>
	''' Works like WhereClause but for aggregates. The cached column properties register one
	''' AggregateParameter per column, while TearOff registers a new one on every read.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		''' <summary>
		''' Keeps the entity so the tear-off can reach its Query when it registers aggregates.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity) 
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once per clause; it carries no per-column state of its own.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumProp_plp() As AggregateParameter 
			Get
				If _NumProp_plp_W Is Nothing Then
					' First read registers one AggregateParameter for NumProp_plp and caches it
					' for every later read until AggregateClauseReset.
					_NumProp_plp_W = TearOff.NumProp_plp
				End If
				Return _NumProp_plp_W
			End Get
		End Property

		Public ReadOnly Property NumParam_plp() As AggregateParameter 
			Get
				If _NumParam_plp_W Is Nothing Then
					_NumParam_plp_W = TearOff.NumParam_plp
				End If
				Return _NumParam_plp_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_plp() As AggregateParameter 
			Get
				If _TipoPar_plp_W Is Nothing Then
					_TipoPar_plp_W = TearOff.TipoPar_plp
				End If
				Return _TipoPar_plp_W
			End Get
		End Property

		Public ReadOnly Property NumParc_plp() As AggregateParameter 
			Get
				If _NumParc_plp_W Is Nothing Then
					_NumParc_plp_W = TearOff.NumParc_plp
				End If
				Return _NumParc_plp_W
			End Get
		End Property

		''' <summary>
		''' The aggregate on Valor_plp carries the adDouble parameter with 18 and 6.
		''' </summary>
		Public ReadOnly Property Valor_plp() As AggregateParameter 
			Get
				If _Valor_plp_W Is Nothing Then
					_Valor_plp_W = TearOff.Valor_plp
				End If
				Return _Valor_plp_W
			End Get
		End Property

		Public ReadOnly Property PorcJuros_plp() As AggregateParameter 
			Get
				If _PorcJuros_plp_W Is Nothing Then
					_PorcJuros_plp_W = TearOff.PorcJuros_plp
				End If
				Return _PorcJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property CodTv_plp() As AggregateParameter 
			Get
				If _CodTv_plp_W Is Nothing Then
					_CodTv_plp_W = TearOff.CodTv_plp
				End If
				Return _CodTv_plp_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_plp() As AggregateParameter 
			Get
				If _IdxReaj_plp_W Is Nothing Then
					_IdxReaj_plp_W = TearOff.IdxReaj_plp
				End If
				Return _IdxReaj_plp_W
			End Get
		End Property

		Public ReadOnly Property Amort_plp() As AggregateParameter 
			Get
				If _Amort_plp_W Is Nothing Then
					_Amort_plp_W = TearOff.Amort_plp
				End If
				Return _Amort_plp_W
			End Get
		End Property

		Public ReadOnly Property BeginEnd_plp() As AggregateParameter 
			Get
				If _BeginEnd_plp_W Is Nothing Then
					_BeginEnd_plp_W = TearOff.BeginEnd_plp
				End If
				Return _BeginEnd_plp_W
			End Get
		End Property

		Public ReadOnly Property DataParc_plp() As AggregateParameter 
			Get
				If _DataParc_plp_W Is Nothing Then
					_DataParc_plp_W = TearOff.DataParc_plp
				End If
				Return _DataParc_plp_W
			End Get
		End Property

		Public ReadOnly Property DataJuros_plp() As AggregateParameter 
			Get
				If _DataJuros_plp_W Is Nothing Then
					_DataJuros_plp_W = TearOff.DataJuros_plp
				End If
				Return _DataJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property DataReaj_plp() As AggregateParameter 
			Get
				If _DataReaj_plp_W Is Nothing Then
					_DataReaj_plp_W = TearOff.DataReaj_plp
				End If
				Return _DataReaj_plp_W
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_plp() As AggregateParameter 
			Get
				If _DtJurosComJuros_plp_W Is Nothing Then
					_DtJurosComJuros_plp_W = TearOff.DtJurosComJuros_plp
				End If
				Return _DtJurosComJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_plp() As AggregateParameter 
			Get
				If _GrupoIdx_plp_W Is Nothing Then
					_GrupoIdx_plp_W = TearOff.GrupoIdx_plp
				End If
				Return _GrupoIdx_plp_W
			End Get
		End Property

		Public ReadOnly Property TipoValor_plp() As AggregateParameter 
			Get
				If _TipoValor_plp_W Is Nothing Then
					_TipoValor_plp_W = TearOff.TipoValor_plp
				End If
				Return _TipoValor_plp_W
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_plp() As AggregateParameter 
			Get
				If _DataSegJuros_plp_W Is Nothing Then
					_DataSegJuros_plp_W = TearOff.DataSegJuros_plp
				End If
				Return _DataSegJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_plp() As AggregateParameter 
			Get
				If _PorcSegJuros_plp_W Is Nothing Then
					_PorcSegJuros_plp_W = TearOff.PorcSegJuros_plp
				End If
				Return _PorcSegJuros_plp_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_plp() As AggregateParameter 
			Get
				If _CarenciaAtraso_plp_W Is Nothing Then
					_CarenciaAtraso_plp_W = TearOff.CarenciaAtraso_plp
				End If
				Return _CarenciaAtraso_plp_W
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_plp() As AggregateParameter 
			Get
				If _CarenciaAtrasoCorrecao_plp_W Is Nothing Then
					_CarenciaAtrasoCorrecao_plp_W = TearOff.CarenciaAtrasoCorrecao_plp
				End If
				Return _CarenciaAtrasoCorrecao_plp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_plp() As AggregateParameter 
			Get
				If _CobrarJurosProRata_plp_W Is Nothing Then
					_CobrarJurosProRata_plp_W = TearOff.CobrarJurosProRata_plp
				End If
				Return _CobrarJurosProRata_plp_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_plp() As AggregateParameter 
			Get
				If _CobrarJurosProRataPrimeiroMes_plp_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_plp_W = TearOff.CobrarJurosProRataPrimeiroMes_plp
				End If
				Return _CobrarJurosProRataPrimeiroMes_plp_W
			End Get
		End Property

		Public ReadOnly Property Competencia_plp() As AggregateParameter 
			Get
				If _Competencia_plp_W Is Nothing Then
					_Competencia_plp_W = TearOff.Competencia_plp
				End If
				Return _Competencia_plp_W
			End Get
		End Property

		''' <summary>
		''' The cached aggregate parameters and the query's aggregate list are cleared together,
		''' for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			' All twenty-three caches are cleared so that none of them keeps an aggregate the
			' query has dropped.
			_NumProp_plp_W = Nothing
			_NumParam_plp_W = Nothing
			_TipoPar_plp_W = Nothing
			_NumParc_plp_W = Nothing
			_Valor_plp_W = Nothing
			_PorcJuros_plp_W = Nothing
			_CodTv_plp_W = Nothing
			_IdxReaj_plp_W = Nothing
			_Amort_plp_W = Nothing
			_BeginEnd_plp_W = Nothing
			_DataParc_plp_W = Nothing
			_DataJuros_plp_W = Nothing
			_DataReaj_plp_W = Nothing
			_DtJurosComJuros_plp_W = Nothing
			_GrupoIdx_plp_W = Nothing
			_TipoValor_plp_W = Nothing
			_DataSegJuros_plp_W = Nothing
			_PorcSegJuros_plp_W = Nothing
			_CarenciaAtraso_plp_W = Nothing
			_CarenciaAtrasoCorrecao_plp_W = Nothing
			_CobrarJurosProRata_plp_W = Nothing
			_CobrarJurosProRataPrimeiroMes_plp_W = Nothing
			_Competencia_plp_W = Nothing
			' The tear-off object survives the reset and registers afresh on the next read.
			Me._entity.Query.FlushAggregateParameters

		End Sub
				
		''' <summary>
		''' Each field caches the single aggregate registered for its column; Nothing means none
		''' since creation or the last reset.
		''' </summary>
		Private _NumProp_plp_W As AggregateParameter = Nothing 
		Private _NumParam_plp_W As AggregateParameter = Nothing 
		Private _TipoPar_plp_W As AggregateParameter = Nothing 
		Private _NumParc_plp_W As AggregateParameter = Nothing 
		Private _Valor_plp_W As AggregateParameter = Nothing 
		Private _PorcJuros_plp_W As AggregateParameter = Nothing 
		Private _CodTv_plp_W As AggregateParameter = Nothing 
		Private _IdxReaj_plp_W As AggregateParameter = Nothing 
		Private _Amort_plp_W As AggregateParameter = Nothing 
		Private _BeginEnd_plp_W As AggregateParameter = Nothing 
		Private _DataParc_plp_W As AggregateParameter = Nothing 
		Private _DataJuros_plp_W As AggregateParameter = Nothing 
		Private _DataReaj_plp_W As AggregateParameter = Nothing 
		Private _DtJurosComJuros_plp_W As AggregateParameter = Nothing 
		Private _GrupoIdx_plp_W As AggregateParameter = Nothing 
		Private _TipoValor_plp_W As AggregateParameter = Nothing 
		Private _DataSegJuros_plp_W As AggregateParameter = Nothing 
		Private _PorcSegJuros_plp_W As AggregateParameter = Nothing 
		Private _CarenciaAtraso_plp_W As AggregateParameter = Nothing 
		Private _CarenciaAtrasoCorrecao_plp_W As AggregateParameter = Nothing 
		Private _CobrarJurosProRata_plp_W As AggregateParameter = Nothing 
		Private _CobrarJurosProRataPrimeiroMes_plp_W As AggregateParameter = Nothing 
		Private _Competencia_plp_W As AggregateParameter = Nothing 

		''' <summary>
		''' Read by TearOffAggregateParameter through its clause reference.
		''' </summary>
		Private _entity As BusinessEntity		
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Every property builds an AggregateParameter from the column constant and a new
		''' Parameters object and registers it at once.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter 

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
					
			Public ReadOnly Property NumProp_plp() As AggregateParameter 
				Get
					' Unlike the where tear-offs, no operand is given and AddAggregateParameter
					' receives no QuerySource.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_plp, Parameters.NumProp_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParam_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParam_plp, Parameters.NumParam_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_plp, Parameters.TipoPar_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_plp, Parameters.NumParc_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_plp, Parameters.Valor_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcJuros_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcJuros_plp, Parameters.PorcJuros_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTv_plp, Parameters.CodTv_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdxReaj_plp, Parameters.IdxReaj_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Amort_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Amort_plp, Parameters.Amort_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BeginEnd_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BeginEnd_plp, Parameters.BeginEnd_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataParc_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataParc_plp, Parameters.DataParc_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataJuros_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataJuros_plp, Parameters.DataJuros_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReaj_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataReaj_plp, Parameters.DataReaj_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtJurosComJuros_plp, Parameters.DtJurosComJuros_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GrupoIdx_plp, Parameters.GrupoIdx_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoValor_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoValor_plp, Parameters.TipoValor_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataSegJuros_plp, Parameters.DataSegJuros_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcSegJuros_plp, Parameters.PorcSegJuros_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtraso_plp, Parameters.CarenciaAtraso_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtrasoCorrecao_plp, Parameters.CarenciaAtrasoCorrecao_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRata_plp, Parameters.CobrarJurosProRata_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_plp, Parameters.CobrarJurosProRataPrimeiroMes_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_plp() As AggregateParameter 
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Competencia_plp, Parameters.Competencia_plp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
	End Class	

	''' <summary>
	''' Wraps one joined table's JoinParameter. Conditions live in that JoinParameter, keyed by
	''' their column text, so they outlive this wrapper.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		''' <summary>
		''' JParameter is the JoinParameter the JoinsProxy found by alias; this wrapper keeps only a
		''' reference to it.
		''' </summary>
		Public Sub New(ByVal JParameter As DAL.JoinParameter) 
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off gets the JoinParameter itself, not this wrapper, so conditions
					' it adds are stored there and not in this wrapper's _J cache.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Delegates to the JoinParameter, so result columns outlive this wrapper.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub 

		Public Sub ClearResultColumn()
			' Clears the result columns on the shared JoinParameter, so every wrapper for the same
			' alias sees them gone.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only JoinClause or a class derived from it can call it. The shared
		''' conditions and the _J cache are cleared together so no cached property returns a removed
		''' condition.
		''' </summary>
		Protected Sub ClearJoinConditions()		
			Me._joinparameter.JoinConditions.Clear()
			Me._NumProp_plp_J = Nothing
			Me._NumParam_plp_J = Nothing
			Me._TipoPar_plp_J = Nothing
			Me._NumParc_plp_J = Nothing
			Me._Valor_plp_J = Nothing
			Me._PorcJuros_plp_J = Nothing
			Me._CodTv_plp_J = Nothing
			Me._IdxReaj_plp_J = Nothing
			Me._Amort_plp_J = Nothing
			Me._BeginEnd_plp_J = Nothing
			Me._DataParc_plp_J = Nothing
			Me._DataJuros_plp_J = Nothing
			Me._DataReaj_plp_J = Nothing
			Me._DtJurosComJuros_plp_J = Nothing
			Me._GrupoIdx_plp_J = Nothing
			Me._TipoValor_plp_J = Nothing
			Me._DataSegJuros_plp_J = Nothing
			Me._PorcSegJuros_plp_J = Nothing
			Me._CarenciaAtraso_plp_J = Nothing
			Me._CarenciaAtrasoCorrecao_plp_J = Nothing
			Me._CobrarJurosProRata_plp_J = Nothing
			Me._CobrarJurosProRataPrimeiroMes_plp_J = Nothing
			Me._Competencia_plp_J = Nothing
		End Sub

		''' <summary>
		''' Returns the existing condition when one with the same column text is already
		''' present, so repeated calls never add duplicates.
		''' </summary>
		Public Function AddJoinCondition( _
		ByVal FromJoinClause As JoinClause, _
           ByVal ColumnParameter As UAUADODB.Parameter, _
		Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As DAL.JoinCondition

			Dim strColumn As String
			' Without a source clause the key is the bare column name, which is the same key
			' the TearOffJoinParameter properties use. Both paths then share one condition per
			' column.
			If FromJoinClause Is Nothing Then
				' Example: parameter @Valor_plp with no source clause gives the key "Valor_plp",
				' the same key TearOff.Valor_plp uses.
				strColumn = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the column is qualified by that clause's alias. For
				' alias P and parameter @NumProp_plp, the key is "[P].[NumProp_plp]".
				strColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			' Lookup is by key alone, so an existing condition keeps its operand; an Operand
			' passed on a repeat call is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(strColumn) Then
				Return Me._joinparameter.JoinConditions(strColumn)
			Else
				' The last argument is Nothing here, while the tear-off path passes
				' "PropostaLogParc"; the other fixed arguments, "" and False and Nothing, are the
				' same in both.
				Dim c As DAL.JoinCondition = New DAL.JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)

				Me._joinparameter.AddJoinCondition(c)
				Return c
			End If
			
		End Function 

		''' <summary>
		''' Within one wrapper repeated reads return the same object; across wrappers the same
		''' condition is found again by key in the JoinParameter.
		''' </summary>
		Public ReadOnly Property NumProp_plp() As DAL.JoinCondition
			Get
				If Me._NumProp_plp_J Is Nothing Then
					Me._NumProp_plp_J = TearOff.NumProp_plp
				End If
				
				Return Me._NumProp_plp_J
			End Get
		End Property
		
		Public ReadOnly Property NumParam_plp() As DAL.JoinCondition
			Get
				If Me._NumParam_plp_J Is Nothing Then
					Me._NumParam_plp_J = TearOff.NumParam_plp
				End If
				
				Return Me._NumParam_plp_J
			End Get
		End Property
		
		Public ReadOnly Property TipoPar_plp() As DAL.JoinCondition
			Get
				If Me._TipoPar_plp_J Is Nothing Then
					Me._TipoPar_plp_J = TearOff.TipoPar_plp
				End If
				
				Return Me._TipoPar_plp_J
			End Get
		End Property
		
		Public ReadOnly Property NumParc_plp() As DAL.JoinCondition
			Get
				If Me._NumParc_plp_J Is Nothing Then
					Me._NumParc_plp_J = TearOff.NumParc_plp
				End If
				
				Return Me._NumParc_plp_J
			End Get
		End Property
		
		''' <summary>
		''' The join condition on Valor_plp carries the adDouble parameter.
		''' </summary>
		Public ReadOnly Property Valor_plp() As DAL.JoinCondition
			Get
				If Me._Valor_plp_J Is Nothing Then
					Me._Valor_plp_J = TearOff.Valor_plp
				End If
				
				Return Me._Valor_plp_J
			End Get
		End Property
		
		Public ReadOnly Property PorcJuros_plp() As DAL.JoinCondition
			Get
				If Me._PorcJuros_plp_J Is Nothing Then
					Me._PorcJuros_plp_J = TearOff.PorcJuros_plp
				End If
				
				Return Me._PorcJuros_plp_J
			End Get
		End Property
		
		Public ReadOnly Property CodTv_plp() As DAL.JoinCondition
			Get
				If Me._CodTv_plp_J Is Nothing Then
					Me._CodTv_plp_J = TearOff.CodTv_plp
				End If
				
				Return Me._CodTv_plp_J
			End Get
		End Property
		
		Public ReadOnly Property IdxReaj_plp() As DAL.JoinCondition
			Get
				If Me._IdxReaj_plp_J Is Nothing Then
					Me._IdxReaj_plp_J = TearOff.IdxReaj_plp
				End If
				
				Return Me._IdxReaj_plp_J
			End Get
		End Property
		
		Public ReadOnly Property Amort_plp() As DAL.JoinCondition
			Get
				If Me._Amort_plp_J Is Nothing Then
					Me._Amort_plp_J = TearOff.Amort_plp
				End If
				
				Return Me._Amort_plp_J
			End Get
		End Property
		
		Public ReadOnly Property BeginEnd_plp() As DAL.JoinCondition
			Get
				If Me._BeginEnd_plp_J Is Nothing Then
					Me._BeginEnd_plp_J = TearOff.BeginEnd_plp
				End If
				
				Return Me._BeginEnd_plp_J
			End Get
		End Property
		
		Public ReadOnly Property DataParc_plp() As DAL.JoinCondition
			Get
				If Me._DataParc_plp_J Is Nothing Then
					Me._DataParc_plp_J = TearOff.DataParc_plp
				End If
				
				Return Me._DataParc_plp_J
			End Get
		End Property
		
		Public ReadOnly Property DataJuros_plp() As DAL.JoinCondition
			Get
				If Me._DataJuros_plp_J Is Nothing Then
					Me._DataJuros_plp_J = TearOff.DataJuros_plp
				End If
				
				Return Me._DataJuros_plp_J
			End Get
		End Property
		
		Public ReadOnly Property DataReaj_plp() As DAL.JoinCondition
			Get
				If Me._DataReaj_plp_J Is Nothing Then
					Me._DataReaj_plp_J = TearOff.DataReaj_plp
				End If
				
				Return Me._DataReaj_plp_J
			End Get
		End Property
		
		Public ReadOnly Property DtJurosComJuros_plp() As DAL.JoinCondition
			Get
				If Me._DtJurosComJuros_plp_J Is Nothing Then
					Me._DtJurosComJuros_plp_J = TearOff.DtJurosComJuros_plp
				End If
				
				Return Me._DtJurosComJuros_plp_J
			End Get
		End Property
		
		Public ReadOnly Property GrupoIdx_plp() As DAL.JoinCondition
			Get
				If Me._GrupoIdx_plp_J Is Nothing Then
					Me._GrupoIdx_plp_J = TearOff.GrupoIdx_plp
				End If
				
				Return Me._GrupoIdx_plp_J
			End Get
		End Property
		
		Public ReadOnly Property TipoValor_plp() As DAL.JoinCondition
			Get
				If Me._TipoValor_plp_J Is Nothing Then
					Me._TipoValor_plp_J = TearOff.TipoValor_plp
				End If
				
				Return Me._TipoValor_plp_J
			End Get
		End Property
		
		''' <summary>
		''' As with the other columns, the first read either finds the stored DataSegJuros_plp
		''' condition or creates it.
		''' </summary>
		Public ReadOnly Property DataSegJuros_plp() As DAL.JoinCondition
			Get
				If Me._DataSegJuros_plp_J Is Nothing Then
					Me._DataSegJuros_plp_J = TearOff.DataSegJuros_plp
				End If
				
				Return Me._DataSegJuros_plp_J
			End Get
		End Property
		
		Public ReadOnly Property PorcSegJuros_plp() As DAL.JoinCondition
			Get
				If Me._PorcSegJuros_plp_J Is Nothing Then
					Me._PorcSegJuros_plp_J = TearOff.PorcSegJuros_plp
				End If
				
				Return Me._PorcSegJuros_plp_J
			End Get
		End Property
		
		Public ReadOnly Property CarenciaAtraso_plp() As DAL.JoinCondition
			Get
				If Me._CarenciaAtraso_plp_J Is Nothing Then
					Me._CarenciaAtraso_plp_J = TearOff.CarenciaAtraso_plp
				End If
				
				Return Me._CarenciaAtraso_plp_J
			End Get
		End Property
		
		Public ReadOnly Property CarenciaAtrasoCorrecao_plp() As DAL.JoinCondition
			Get
				If Me._CarenciaAtrasoCorrecao_plp_J Is Nothing Then
					Me._CarenciaAtrasoCorrecao_plp_J = TearOff.CarenciaAtrasoCorrecao_plp
				End If
				
				Return Me._CarenciaAtrasoCorrecao_plp_J
			End Get
		End Property
		
		Public ReadOnly Property CobrarJurosProRata_plp() As DAL.JoinCondition
			Get
				If Me._CobrarJurosProRata_plp_J Is Nothing Then
					Me._CobrarJurosProRata_plp_J = TearOff.CobrarJurosProRata_plp
				End If
				
				Return Me._CobrarJurosProRata_plp_J
			End Get
		End Property
		
		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_plp() As DAL.JoinCondition
			Get
				If Me._CobrarJurosProRataPrimeiroMes_plp_J Is Nothing Then
					Me._CobrarJurosProRataPrimeiroMes_plp_J = TearOff.CobrarJurosProRataPrimeiroMes_plp
				End If
				
				Return Me._CobrarJurosProRataPrimeiroMes_plp_J
			End Get
		End Property
		
		Public ReadOnly Property Competencia_plp() As DAL.JoinCondition
			Get
				If Me._Competencia_plp_J Is Nothing Then
					Me._Competencia_plp_J = TearOff.Competencia_plp
				End If
				
				Return Me._Competencia_plp_J
			End Get
		End Property
		
		''' <summary>
		''' Each property returns the condition already stored under the bare column name, or
		''' creates one with Equal and table name "PropostaLogParc" and stores it.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			''' <summary>
			''' Receives the JoinParameter, not a JoinClause, so its lookups and additions act
			''' directly on the shared conditions.
			''' </summary>
			Public Sub New(ByVal clause As DAL.JoinParameter) 
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property NumProp_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					' Looks the condition up by the bare column constant before creating one, so
					' repeated reads return one condition.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProp_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumProp_plp) 
					Else
						' The new condition carries a fresh Parameters object, Equal as operand
						' and "PropostaLogParc" as last argument; AddJoinCondition stores it under
						' its column text.
						where = New DAL.JoinCondition(ColumnNames.NumProp_plp, Parameters.NumProp_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParam_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParam_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumParam_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.NumParam_plp, Parameters.NumParam_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoPar_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.TipoPar_plp, Parameters.TipoPar_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumParc_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.NumParc_plp, Parameters.NumParc_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.Valor_plp) 
					Else
						' Valor_plp's condition is bound through the adDouble parameter with 18
						' and 6.
						where = New DAL.JoinCondition(ColumnNames.Valor_plp, Parameters.Valor_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcJuros_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcJuros_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.PorcJuros_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.PorcJuros_plp, Parameters.PorcJuros_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTv_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.CodTv_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.CodTv_plp, Parameters.CodTv_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdxReaj_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.IdxReaj_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.IdxReaj_plp, Parameters.IdxReaj_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Amort_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Amort_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.Amort_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.Amort_plp, Parameters.Amort_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property BeginEnd_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.BeginEnd_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.BeginEnd_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.BeginEnd_plp, Parameters.BeginEnd_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property DataParc_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataParc_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.DataParc_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.DataParc_plp, Parameters.DataParc_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property DataJuros_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataJuros_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.DataJuros_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.DataJuros_plp, Parameters.DataJuros_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReaj_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataReaj_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.DataReaj_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.DataReaj_plp, Parameters.DataReaj_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtJurosComJuros_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.DtJurosComJuros_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.DtJurosComJuros_plp, Parameters.DtJurosComJuros_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdx_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.GrupoIdx_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.GrupoIdx_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.GrupoIdx_plp, Parameters.GrupoIdx_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoValor_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoValor_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoValor_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.TipoValor_plp, Parameters.TipoValor_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataSegJuros_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.DataSegJuros_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.DataSegJuros_plp, Parameters.DataSegJuros_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcSegJuros_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.PorcSegJuros_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.PorcSegJuros_plp, Parameters.PorcSegJuros_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtraso_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.CarenciaAtraso_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.CarenciaAtraso_plp, Parameters.CarenciaAtraso_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtrasoCorrecao_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.CarenciaAtrasoCorrecao_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.CarenciaAtrasoCorrecao_plp, Parameters.CarenciaAtrasoCorrecao_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRata_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.CobrarJurosProRata_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.CobrarJurosProRata_plp, Parameters.CobrarJurosProRata_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRataPrimeiroMes_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.CobrarJurosProRataPrimeiroMes_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.CobrarJurosProRataPrimeiroMes_plp, Parameters.CobrarJurosProRataPrimeiroMes_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_plp() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Competencia_plp) Then
						where = Me._clause.JoinConditions(ColumnNames.Competencia_plp) 
					Else
						where = New DAL.JoinCondition(ColumnNames.Competencia_plp, Parameters.Competencia_plp, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaLogParc")
						Me._clause.AddJoinCondition(where)
					End If
							
					Return where
				End Get
			End Property
		
			Private _clause As DAL.JoinParameter
		End Class

		''' <summary>
		''' The same JoinParameter held in the JoinsProxy list; this wrapper only refers to it.
		''' </summary>
		Private _joinparameter As DAL.JoinParameter
		''' <summary>
		''' The _J fields cache conditions for the column properties above and are cleared together
		''' by ClearJoinConditions.
		''' </summary>
		Private _NumProp_plp_J As DAL.JoinCondition = Nothing 
		Private _NumParam_plp_J As DAL.JoinCondition = Nothing 
		Private _TipoPar_plp_J As DAL.JoinCondition = Nothing 
		Private _NumParc_plp_J As DAL.JoinCondition = Nothing 
		Private _Valor_plp_J As DAL.JoinCondition = Nothing 
		Private _PorcJuros_plp_J As DAL.JoinCondition = Nothing 
		Private _CodTv_plp_J As DAL.JoinCondition = Nothing 
		Private _IdxReaj_plp_J As DAL.JoinCondition = Nothing 
		Private _Amort_plp_J As DAL.JoinCondition = Nothing 
		Private _BeginEnd_plp_J As DAL.JoinCondition = Nothing 
		Private _DataParc_plp_J As DAL.JoinCondition = Nothing 
		Private _DataJuros_plp_J As DAL.JoinCondition = Nothing 
		Private _DataReaj_plp_J As DAL.JoinCondition = Nothing 
		Private _DtJurosComJuros_plp_J As DAL.JoinCondition = Nothing 
		Private _GrupoIdx_plp_J As DAL.JoinCondition = Nothing 
		Private _TipoValor_plp_J As DAL.JoinCondition = Nothing 
		Private _DataSegJuros_plp_J As DAL.JoinCondition = Nothing 
		Private _PorcSegJuros_plp_J As DAL.JoinCondition = Nothing 
		Private _CarenciaAtraso_plp_J As DAL.JoinCondition = Nothing 
		Private _CarenciaAtrasoCorrecao_plp_J As DAL.JoinCondition = Nothing 
		Private _CobrarJurosProRata_plp_J As DAL.JoinCondition = Nothing 
		Private _CobrarJurosProRataPrimeiroMes_plp_J As DAL.JoinCondition = Nothing 
		Private _Competencia_plp_J As DAL.JoinCondition = Nothing 
		''' <summary>
		''' Created on first TearOff access and kept for this wrapper's lifetime.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
	End Class	

	''' <summary>
	''' Alias-indexed access to the joins registered on this entity's query.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits DAL.DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' Default property, so proxy("P") means the same as proxy.Item("P").
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first so MyBase.Item is reached only for an alias that is
				' present.
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is created on each lookup, so its cached _J
					' fields start empty every time. The conditions themselves are found again
					' by key in the shared JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))	
				Else
					' An unknown alias gives Nothing rather than an exception, so callers must
					' check the result before use.
					Return Nothing
				End If
			End Get
		End Property
		
	End Class

End Class
#End Region	
