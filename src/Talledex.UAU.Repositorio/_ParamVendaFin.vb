' Maps the ParamVendaFin table onto an ADO-backed entity built on SqlClientEntity. Typed
' properties and their string-typed twins read and write the current recordset row by column name,
' while the nested Where, Aggregate and Joins builders register parameters on the base Query. The
' insert and update commands both take the 19 parameters that CreateParameters appends from the
' Parameters factory, with NumParam_pvf last, so the insert can leave that key out of its column
' list and read it back through the final marker. The info-object methods at the end validate a
' ParamVendaFinInfo, copy it into the current row or pass it to the base Insert, Alter and Delete,
' and GetInfoData copies the current row back out.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so only a concrete subclass can be created. Every SQL statement, where
''' registration and join condition built here takes its table name from QuerySource or from the
''' literal "ParamVendaFin".
''' </summary>
Public MustInherit Class _ParamVendaFin
	Inherits SqlClientEntity

	''' <summary>
	''' Each entity instance gets its own MyFields holder. Every typed and string property passes
	''' the matching Field from it to GetField, together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is set before any load or command is built. LoadAll, LoadByPrimaryKey, the
		' insert and delete statements and every Where registration read it as the table name.
		Me.QuerySource = "ParamVendaFin"
	End Sub

	''' <summary>
	''' Only forwards to the base class. The overload that takes a ParamVendaFinInfo, further down,
	''' calls this base method and then fills the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
	
		' The select has no markers, so no parameter list is passed and LoadFromSql receives
		' Nothing for it.
		dim parms As ListDictionary = Nothing
		' Loads every row of the table into the entity's recordset; the Boolean result comes
		' straight from LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " & me.QuerySource, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(NumParam_pvf As Integer) As Boolean

		' The dictionary is keyed by the Parameter object that Parameters.NumParam_pvf returns,
		' and its value is the key to search for. CriaDeclaracaoParametros and LoadFromSql both
		' receive this same dictionary.
		Dim parms As ListDictionary = New ListDictionary()
		Dim wherePKhere As string = ""

		parms.Add(_ParamVendaFin.Parameters.NumParam_pvf,NumParam_pvf)

		' The text produced from the parameter dictionary goes first, so the SELECT follows it in
		' the same command text.
		Dim SQL As String = UAUAdodbUtil.CriaDeclaracaoParametros(parms)
		' wherePKhere is still empty at this point, so SQL ends with "WHERE " and is completed
		' only when the primary key condition is appended in the LoadFromSql call below.
		SQL = SQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePKhere
		' GetWherePrimaryKey builds the condition from the base class's key description, which
		' GetPrimaryKeyFields below sets to the single column NumParam_pvf.
		wherePKhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(SQL & wherePKhere, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Gives COM callers the column names through ParamVendaFinColumnNames, because the Const
	''' members of ColumnNames are not visible to COM.
	''' </summary>
	Public Function ColumnNamesCOM() As ParamVendaFinColumnNames
		' A Static local in an instance method lives as long as the instance, so each entity
		' creates its ParamVendaFinColumnNames object on the first call and returns that same
		' object afterwards.
		Static comColumnNames As ParamVendaFinColumnNames
		If comColumnNames Is Nothing Then
			comColumnNames = New ParamVendaFinColumnNames()
		End If
		Return comColumnNames
	End Function

#Region "ColumnNames"
	''' <summary>
	''' Holds the database column names as constants. The typed properties, string properties,
	''' Where, Aggregate and Join builders all look columns up through them, so renaming a column
	''' means changing it here and in the matching Parameters entry.
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames
		
		Public Const NumParam_pvf As String = "NumParam_pvf"
		Public Const Empresa_pvf As String = "Empresa_pvf"
		Public Const Obra_pvf As String = "Obra_pvf"
		Public Const NumVend_pvf As String = "NumVend_pvf"
		Public Const CobrarMulta_pvf As String = "CobrarMulta_pvf"
		Public Const CobrarJurosAtr_pvf As String = "CobrarJurosAtr_pvf"
		Public Const CobrarCorrecao_pvf As String = "CobrarCorrecao_pvf"
		Public Const CobrarJurosProRataPrimeiroMes_pvf As String = "CobrarJurosProRataPrimeiroMes_pvf"
		Public Const CobrarJurosProRata_pvf As String = "CobrarJurosProRata_pvf"
		Public Const JurosParc_pvf As String = "JurosParc_pvf"
		Public Const IdHistorico_pvf As String = "IdHistorico_pvf"
		Public Const AmortParc_pvf As String = "AmortParc_pvf"
		Public Const BegEndParc_pvf As String = "BegEndParc_pvf"
		Public Const DtJurosComJuros_pvf As String = "DtJurosComJuros_pvf"
		Public Const CarenciaAtraso_pvf As String = "CarenciaAtraso_pvf"
		Public Const CarenciaAtrasoCorrecao_pvf As String = "CarenciaAtrasoCorrecao_pvf"
		Public Const DtIdxParc_pvf As String = "DtIdxParc_pvf"
		Public Const IdxReaj_pvf As String = "IdxReaj_pvf"
		Public Const PorcSegJuros_pvf As String = "PorcSegJuros_pvf"
	End Class
	
	''' <summary>
	''' COMObject for ColumnNames
	''' </summary>
	<ComClass()>Public Class ParamVendaFinColumnNames 
		
		''' <summary>
		''' Each read-only property returns the ColumnNames constant of the same name, so COM
		''' callers and .NET callers get identical strings for all 19 columns.
		''' </summary>
		Public ReadOnly Property NumParam_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.NumParam_pvf
			End Get
		End Property
		
		Public ReadOnly Property Empresa_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.Empresa_pvf
			End Get
		End Property
		
		Public ReadOnly Property Obra_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.Obra_pvf
			End Get
		End Property
		
		Public ReadOnly Property NumVend_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.NumVend_pvf
			End Get
		End Property
		
		Public ReadOnly Property CobrarMulta_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.CobrarMulta_pvf
			End Get
		End Property
		
		Public ReadOnly Property CobrarJurosAtr_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.CobrarJurosAtr_pvf
			End Get
		End Property
		
		Public ReadOnly Property CobrarCorrecao_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.CobrarCorrecao_pvf
			End Get
		End Property
		
		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.CobrarJurosProRataPrimeiroMes_pvf
			End Get
		End Property
		
		Public ReadOnly Property CobrarJurosProRata_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.CobrarJurosProRata_pvf
			End Get
		End Property
		
		Public ReadOnly Property JurosParc_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.JurosParc_pvf
			End Get
		End Property
		
		Public ReadOnly Property IdHistorico_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.IdHistorico_pvf
			End Get
		End Property
		
		Public ReadOnly Property AmortParc_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.AmortParc_pvf
			End Get
		End Property
		
		Public ReadOnly Property BegEndParc_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.BegEndParc_pvf
			End Get
		End Property
		
		Public ReadOnly Property DtJurosComJuros_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.DtJurosComJuros_pvf
			End Get
		End Property
		
		Public ReadOnly Property CarenciaAtraso_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.CarenciaAtraso_pvf
			End Get
		End Property
		
		Public ReadOnly Property CarenciaAtrasoCorrecao_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.CarenciaAtrasoCorrecao_pvf
			End Get
		End Property
		
		Public ReadOnly Property DtIdxParc_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.DtIdxParc_pvf
			End Get
		End Property
		
		Public ReadOnly Property IdxReaj_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.IdxReaj_pvf
			End Get
		End Property
		
		Public ReadOnly Property PorcSegJuros_pvf() As String
			Get
				Return _ParamVendaFin.ColumnNames.PorcSegJuros_pvf
			End Get
		End Property
		
	End Class
	
#End Region	

#Region "Fields"
	''' <summary>
	''' Private per-instance cache of one Field slot per column. The slots start as Nothing and are
	''' only ever passed to GetField by the typed and string properties below.
	''' </summary>
	Private Class MyFields

		Private _NumParam_pvf As Field
		Private _Empresa_pvf As Field
		Private _Obra_pvf As Field
		Private _NumVend_pvf As Field
		Private _CobrarMulta_pvf As Field
		Private _CobrarJurosAtr_pvf As Field
		Private _CobrarCorrecao_pvf As Field
		Private _CobrarJurosProRataPrimeiroMes_pvf As Field
		Private _CobrarJurosProRata_pvf As Field
		Private _JurosParc_pvf As Field
		Private _IdHistorico_pvf As Field
		Private _AmortParc_pvf As Field
		Private _BegEndParc_pvf As Field
		Private _DtJurosComJuros_pvf As Field
		Private _CarenciaAtraso_pvf As Field
		Private _CarenciaAtrasoCorrecao_pvf As Field
		Private _DtIdxParc_pvf As Field
		Private _IdxReaj_pvf As Field
		Private _PorcSegJuros_pvf As Field

		''' <summary>
		''' The plain get/set pairs only store and return the slot; they add no checks of their own.
		''' </summary>
		Public Property NumParam_pvf() As Field
			Get
				Return _NumParam_pvf
			End Get
			Set(ByVal Value As Field)
				_NumParam_pvf = Value
			End Set
		End Property

		Public Property Empresa_pvf() As Field
			Get
				Return _Empresa_pvf
			End Get
			Set(ByVal Value As Field)
				_Empresa_pvf = Value
			End Set
		End Property

		Public Property Obra_pvf() As Field
			Get
				Return _Obra_pvf
			End Get
			Set(ByVal Value As Field)
				_Obra_pvf = Value
			End Set
		End Property

		Public Property NumVend_pvf() As Field
			Get
				Return _NumVend_pvf
			End Get
			Set(ByVal Value As Field)
				_NumVend_pvf = Value
			End Set
		End Property

		Public Property CobrarMulta_pvf() As Field
			Get
				Return _CobrarMulta_pvf
			End Get
			Set(ByVal Value As Field)
				_CobrarMulta_pvf = Value
			End Set
		End Property

		Public Property CobrarJurosAtr_pvf() As Field
			Get
				Return _CobrarJurosAtr_pvf
			End Get
			Set(ByVal Value As Field)
				_CobrarJurosAtr_pvf = Value
			End Set
		End Property

		Public Property CobrarCorrecao_pvf() As Field
			Get
				Return _CobrarCorrecao_pvf
			End Get
			Set(ByVal Value As Field)
				_CobrarCorrecao_pvf = Value
			End Set
		End Property

		Public Property CobrarJurosProRataPrimeiroMes_pvf() As Field
			Get
				Return _CobrarJurosProRataPrimeiroMes_pvf
			End Get
			Set(ByVal Value As Field)
				_CobrarJurosProRataPrimeiroMes_pvf = Value
			End Set
		End Property

		Public Property CobrarJurosProRata_pvf() As Field
			Get
				Return _CobrarJurosProRata_pvf
			End Get
			Set(ByVal Value As Field)
				_CobrarJurosProRata_pvf = Value
			End Set
		End Property

		Public Property JurosParc_pvf() As Field
			Get
				Return _JurosParc_pvf
			End Get
			Set(ByVal Value As Field)
				_JurosParc_pvf = Value
			End Set
		End Property

		Public Property IdHistorico_pvf() As Field
			Get
				Return _IdHistorico_pvf
			End Get
			Set(ByVal Value As Field)
				_IdHistorico_pvf = Value
			End Set
		End Property

		Public Property AmortParc_pvf() As Field
			Get
				Return _AmortParc_pvf
			End Get
			Set(ByVal Value As Field)
				_AmortParc_pvf = Value
			End Set
		End Property

		Public Property BegEndParc_pvf() As Field
			Get
				Return _BegEndParc_pvf
			End Get
			Set(ByVal Value As Field)
				_BegEndParc_pvf = Value
			End Set
		End Property

		Public Property DtJurosComJuros_pvf() As Field
			Get
				Return _DtJurosComJuros_pvf
			End Get
			Set(ByVal Value As Field)
				_DtJurosComJuros_pvf = Value
			End Set
		End Property

		Public Property CarenciaAtraso_pvf() As Field
			Get
				Return _CarenciaAtraso_pvf
			End Get
			Set(ByVal Value As Field)
				_CarenciaAtraso_pvf = Value
			End Set
		End Property

		Public Property CarenciaAtrasoCorrecao_pvf() As Field
			Get
				Return _CarenciaAtrasoCorrecao_pvf
			End Get
			Set(ByVal Value As Field)
				_CarenciaAtrasoCorrecao_pvf = Value
			End Set
		End Property

		Public Property DtIdxParc_pvf() As Field
			Get
				Return _DtIdxParc_pvf
			End Get
			Set(ByVal Value As Field)
				_DtIdxParc_pvf = Value
			End Set
		End Property

		Public Property IdxReaj_pvf() As Field
			Get
				Return _IdxReaj_pvf
			End Get
			Set(ByVal Value As Field)
				_IdxReaj_pvf = Value
			End Set
		End Property

		Public Property PorcSegJuros_pvf() As Field
			Get
				Return _PorcSegJuros_pvf
			End Get
			Set(ByVal Value As Field)
				_PorcSegJuros_pvf = Value
			End Set
		End Property

	End Class
#End Region

#Region "Properties" 
	''' <summary>
	''' Typed accessors for the current row. Each one hands GetField the cached Field and the column
	''' name, then reads or writes through the base helper for its .NET type: Integer, Short,
	''' String, Byte, Double or DateTime.
	''' </summary>
	Public Overridable Property NumParam_pvf() As Integer
		Get
			' The getter and setter of each property use the same Field and column name pair, so a
			' value written here is read back from the same column of the current row.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParam_pvf, ColumnNames.NumParam_pvf))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParam_pvf, ColumnNames.NumParam_pvf), Value)
		End Set
	End Property
	
	''' <summary>
	''' Empresa_pvf uses the Short helpers, matching the SmallInt type given to its parameter in the
	''' Parameters class.
	''' </summary>
	Public Overridable Property Empresa_pvf() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pvf, ColumnNames.Empresa_pvf))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_pvf, ColumnNames.Empresa_pvf), Value)
		End Set
	End Property
	
	''' <summary>
	''' Obra_pvf is one of the two String columns. ValidaDadosNotNull rejects an info object whose
	''' Obra_pvf is Nothing before any copy into this property.
	''' </summary>
	Public Overridable Property Obra_pvf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_pvf, ColumnNames.Obra_pvf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_pvf, ColumnNames.Obra_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property NumVend_pvf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_pvf, ColumnNames.NumVend_pvf))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_pvf, ColumnNames.NumVend_pvf), Value)
		End Set
	End Property
	
	''' <summary>
	''' The Cobrar*, AmortParc_pvf, BegEndParc_pvf and DtJurosComJuros_pvf properties all go through
	''' the Byte helpers, matching the TinyInt parameters declared for them.
	''' </summary>
	Public Overridable Property CobrarMulta_pvf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarMulta_pvf, ColumnNames.CobrarMulta_pvf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarMulta_pvf, ColumnNames.CobrarMulta_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property CobrarJurosAtr_pvf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarJurosAtr_pvf, ColumnNames.CobrarJurosAtr_pvf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarJurosAtr_pvf, ColumnNames.CobrarJurosAtr_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property CobrarCorrecao_pvf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarCorrecao_pvf, ColumnNames.CobrarCorrecao_pvf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarCorrecao_pvf, ColumnNames.CobrarCorrecao_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property CobrarJurosProRataPrimeiroMes_pvf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_pvf, ColumnNames.CobrarJurosProRataPrimeiroMes_pvf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_pvf, ColumnNames.CobrarJurosProRataPrimeiroMes_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property CobrarJurosProRata_pvf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CobrarJurosProRata_pvf, ColumnNames.CobrarJurosProRata_pvf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CobrarJurosProRata_pvf, ColumnNames.CobrarJurosProRata_pvf), Value)
		End Set
	End Property
	
	''' <summary>
	''' JurosParc_pvf, CarenciaAtraso_pvf, CarenciaAtrasoCorrecao_pvf and PorcSegJuros_pvf use the
	''' Double helpers; their parameters are the ones declared with DataTypeEnum.adDouble instead of
	''' a SqlDbType.
	''' </summary>
	Public Overridable Property JurosParc_pvf() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.JurosParc_pvf, ColumnNames.JurosParc_pvf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.JurosParc_pvf, ColumnNames.JurosParc_pvf), Value)
		End Set
	End Property
	
	''' <summary>
	''' IdHistorico_pvf is the one column whose null state is carried across by AddNew and
	''' GetInfoData, which check IsColumnNull instead of copying the value blindly.
	''' </summary>
	Public Overridable Property IdHistorico_pvf() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.IdHistorico_pvf, ColumnNames.IdHistorico_pvf))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.IdHistorico_pvf, ColumnNames.IdHistorico_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property AmortParc_pvf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AmortParc_pvf, ColumnNames.AmortParc_pvf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AmortParc_pvf, ColumnNames.AmortParc_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property BegEndParc_pvf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BegEndParc_pvf, ColumnNames.BegEndParc_pvf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BegEndParc_pvf, ColumnNames.BegEndParc_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property DtJurosComJuros_pvf() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DtJurosComJuros_pvf, ColumnNames.DtJurosComJuros_pvf))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.DtJurosComJuros_pvf, ColumnNames.DtJurosComJuros_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property CarenciaAtraso_pvf() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.CarenciaAtraso_pvf, ColumnNames.CarenciaAtraso_pvf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.CarenciaAtraso_pvf, ColumnNames.CarenciaAtraso_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property CarenciaAtrasoCorrecao_pvf() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.CarenciaAtrasoCorrecao_pvf, ColumnNames.CarenciaAtrasoCorrecao_pvf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.CarenciaAtrasoCorrecao_pvf, ColumnNames.CarenciaAtrasoCorrecao_pvf), Value)
		End Set
	End Property
	
	''' <summary>
	''' DtIdxParc_pvf uses the DateTime helpers. ValidaDadosNotNull compares the info object's value
	''' for this column against a midnight date before any write.
	''' </summary>
	Public Overridable Property DtIdxParc_pvf() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtIdxParc_pvf, ColumnNames.DtIdxParc_pvf))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtIdxParc_pvf, ColumnNames.DtIdxParc_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property IdxReaj_pvf() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IdxReaj_pvf, ColumnNames.IdxReaj_pvf))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.IdxReaj_pvf, ColumnNames.IdxReaj_pvf), Value)
		End Set
	End Property
	
	Public Overridable Property PorcSegJuros_pvf() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcSegJuros_pvf, ColumnNames.PorcSegJuros_pvf))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcSegJuros_pvf, ColumnNames.PorcSegJuros_pvf), Value)
		End Set
	End Property
	

#Region "String Properties" 

	''' <summary>
	''' The s_ properties expose each column as text: a null column reads as String.Empty, and any
	''' other value is formatted by the base helper for the column's type.
	''' </summary>
	Public Overridable Property s_NumParam_pvf() As String
		Get
			' The null test comes before GetField, so a null column never reaches the
			' type-specific formatting helper.
			If MyBase.IsColumnNull(ColumnNames.NumParam_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParam_pvf, ColumnNames.NumParam_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning either an
			' empty string or Nothing sets the column to null.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumParam_pvf)
			Else
				' A non-empty string is converted by SetIntegerAsString and stored through the
				' typed NumParam_pvf property, so it follows the same path as a direct Integer
				' assignment.
				Me.NumParam_pvf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Empresa_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pvf, ColumnNames.Empresa_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_pvf)
			Else
				Me.Empresa_pvf = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' For this String column an empty string cannot be stored as an empty value through
	''' s_Obra_pvf, because the setter turns it into a database null; assign Obra_pvf directly to
	''' keep an empty string.
	''' </summary>
	Public Overridable Property s_Obra_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pvf, ColumnNames.Obra_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_pvf)
			Else
				Me.Obra_pvf = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumVend_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumVend_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_pvf, ColumnNames.NumVend_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumVend_pvf)
			Else
				Me.NumVend_pvf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CobrarMulta_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarMulta_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarMulta_pvf, ColumnNames.CobrarMulta_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CobrarMulta_pvf)
			Else
				Me.CobrarMulta_pvf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CobrarJurosAtr_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarJurosAtr_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarJurosAtr_pvf, ColumnNames.CobrarJurosAtr_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CobrarJurosAtr_pvf)
			Else
				Me.CobrarJurosAtr_pvf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CobrarCorrecao_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarCorrecao_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarCorrecao_pvf, ColumnNames.CobrarCorrecao_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CobrarCorrecao_pvf)
			Else
				Me.CobrarCorrecao_pvf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CobrarJurosProRataPrimeiroMes_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarJurosProRataPrimeiroMes_pvf, ColumnNames.CobrarJurosProRataPrimeiroMes_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CobrarJurosProRataPrimeiroMes_pvf)
			Else
				Me.CobrarJurosProRataPrimeiroMes_pvf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CobrarJurosProRata_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CobrarJurosProRata_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarJurosProRata_pvf, ColumnNames.CobrarJurosProRata_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CobrarJurosProRata_pvf)
			Else
				Me.CobrarJurosProRata_pvf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_JurosParc_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.JurosParc_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.JurosParc_pvf, ColumnNames.JurosParc_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.JurosParc_pvf)
			Else
				Me.JurosParc_pvf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_IdHistorico_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdHistorico_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdHistorico_pvf, ColumnNames.IdHistorico_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.IdHistorico_pvf)
			Else
				Me.IdHistorico_pvf = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_AmortParc_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AmortParc_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AmortParc_pvf, ColumnNames.AmortParc_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.AmortParc_pvf)
			Else
				Me.AmortParc_pvf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_BegEndParc_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.BegEndParc_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.BegEndParc_pvf, ColumnNames.BegEndParc_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.BegEndParc_pvf)
			Else
				Me.BegEndParc_pvf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DtJurosComJuros_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtJurosComJuros_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.DtJurosComJuros_pvf, ColumnNames.DtJurosComJuros_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DtJurosComJuros_pvf)
			Else
				Me.DtJurosComJuros_pvf = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CarenciaAtraso_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CarenciaAtraso_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.CarenciaAtraso_pvf, ColumnNames.CarenciaAtraso_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CarenciaAtraso_pvf)
			Else
				Me.CarenciaAtraso_pvf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CarenciaAtrasoCorrecao_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CarenciaAtrasoCorrecao_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.CarenciaAtrasoCorrecao_pvf, ColumnNames.CarenciaAtrasoCorrecao_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CarenciaAtrasoCorrecao_pvf)
			Else
				Me.CarenciaAtrasoCorrecao_pvf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' The text value is converted by SetDateTimeAsString and then stored through DtIdxParc_pvf.
	''' Reading it back goes through GetDateTimeAsString, so the text format is set by those two
	''' base helpers.
	''' </summary>
	Public Overridable Property s_DtIdxParc_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtIdxParc_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtIdxParc_pvf, ColumnNames.DtIdxParc_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DtIdxParc_pvf)
			Else
				Me.DtIdxParc_pvf = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same empty-to-null rule as s_Obra_pvf: s_IdxReaj_pvf cannot store an empty string, and a
	''' null column reads back as String.Empty.
	''' </summary>
	Public Overridable Property s_IdxReaj_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdxReaj_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IdxReaj_pvf, ColumnNames.IdxReaj_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.IdxReaj_pvf)
			Else
				Me.IdxReaj_pvf = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_PorcSegJuros_pvf() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PorcSegJuros_pvf) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSegJuros_pvf, ColumnNames.PorcSegJuros_pvf))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PorcSegJuros_pvf)
			Else
				Me.PorcSegJuros_pvf = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	

#End Region  

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions on the owning entity's Query. Reading a column property creates a
    ''' WhereParameter once, registers it under QuerySource and caches it until WhereClauseReset
    ''' runs.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so the TearOff properties can reach its Query and QuerySource; the
        ''' clause holds no other state.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The TearOffWhereParameter is created on first read and reused; it keeps only a reference
		''' back to this clause.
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
		''' <summary>
		''' Every property read here creates a fresh WhereParameter and adds it to the query, with
		''' no cache. Reading TearOff.X twice therefore puts column X into the filter twice, which
		''' the cached properties on WhereClause cannot do.
		''' </summary>
		<ComVisible(False)>Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumParam_pvf() As WhereParameter
				Get
					' Each condition starts with Operand.Equal and the column's Parameter from the
					' Parameters class, paired with its ColumnNames constant.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParam_pvf, Parameters.NumParam_pvf, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' changes the query. It reaches the entity through the clause's private
					' _entity field, which the nested class may access.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pvf, Parameters.Empresa_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pvf, Parameters.Obra_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_pvf, Parameters.NumVend_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarMulta_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarMulta_pvf, Parameters.CobrarMulta_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosAtr_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosAtr_pvf, Parameters.CobrarJurosAtr_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarCorrecao_pvf, Parameters.CobrarCorrecao_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_pvf, Parameters.CobrarJurosProRataPrimeiroMes_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CobrarJurosProRata_pvf, Parameters.CobrarJurosProRata_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JurosParc_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.JurosParc_pvf, Parameters.JurosParc_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdHistorico_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdHistorico_pvf, Parameters.IdHistorico_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AmortParc_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AmortParc_pvf, Parameters.AmortParc_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BegEndParc_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BegEndParc_pvf, Parameters.BegEndParc_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtJurosComJuros_pvf, Parameters.DtJurosComJuros_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtraso_pvf, Parameters.CarenciaAtraso_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CarenciaAtrasoCorrecao_pvf, Parameters.CarenciaAtrasoCorrecao_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtIdxParc_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtIdxParc_pvf, Parameters.DtIdxParc_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdxReaj_pvf, Parameters.IdxReaj_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_pvf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcSegJuros_pvf, Parameters.PorcSegJuros_pvf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

    	''' <summary>
    	''' The first read goes through TearOff, which registers the condition; later reads return
    	''' the cached parameter and add nothing. For example, Where.Obra_pvf read three times
    	''' registers one condition.
    	''' </summary>
    	Public ReadOnly Property NumParam_pvf() As WhereParameter 
    		Get
    			If _NumParam_pvf_W Is Nothing Then
    				_NumParam_pvf_W = TearOff.NumParam_pvf
    			End If
    			Return _NumParam_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property Empresa_pvf() As WhereParameter 
    		Get
    			If _Empresa_pvf_W Is Nothing Then
    				_Empresa_pvf_W = TearOff.Empresa_pvf
    			End If
    			Return _Empresa_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property Obra_pvf() As WhereParameter 
    		Get
    			If _Obra_pvf_W Is Nothing Then
    				_Obra_pvf_W = TearOff.Obra_pvf
    			End If
    			Return _Obra_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property NumVend_pvf() As WhereParameter 
    		Get
    			If _NumVend_pvf_W Is Nothing Then
    				_NumVend_pvf_W = TearOff.NumVend_pvf
    			End If
    			Return _NumVend_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarMulta_pvf() As WhereParameter 
    		Get
    			If _CobrarMulta_pvf_W Is Nothing Then
    				_CobrarMulta_pvf_W = TearOff.CobrarMulta_pvf
    			End If
    			Return _CobrarMulta_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarJurosAtr_pvf() As WhereParameter 
    		Get
    			If _CobrarJurosAtr_pvf_W Is Nothing Then
    				_CobrarJurosAtr_pvf_W = TearOff.CobrarJurosAtr_pvf
    			End If
    			Return _CobrarJurosAtr_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarCorrecao_pvf() As WhereParameter 
    		Get
    			If _CobrarCorrecao_pvf_W Is Nothing Then
    				_CobrarCorrecao_pvf_W = TearOff.CobrarCorrecao_pvf
    			End If
    			Return _CobrarCorrecao_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pvf() As WhereParameter 
    		Get
    			If _CobrarJurosProRataPrimeiroMes_pvf_W Is Nothing Then
    				_CobrarJurosProRataPrimeiroMes_pvf_W = TearOff.CobrarJurosProRataPrimeiroMes_pvf
    			End If
    			Return _CobrarJurosProRataPrimeiroMes_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarJurosProRata_pvf() As WhereParameter 
    		Get
    			If _CobrarJurosProRata_pvf_W Is Nothing Then
    				_CobrarJurosProRata_pvf_W = TearOff.CobrarJurosProRata_pvf
    			End If
    			Return _CobrarJurosProRata_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property JurosParc_pvf() As WhereParameter 
    		Get
    			If _JurosParc_pvf_W Is Nothing Then
    				_JurosParc_pvf_W = TearOff.JurosParc_pvf
    			End If
    			Return _JurosParc_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property IdHistorico_pvf() As WhereParameter 
    		Get
    			If _IdHistorico_pvf_W Is Nothing Then
    				_IdHistorico_pvf_W = TearOff.IdHistorico_pvf
    			End If
    			Return _IdHistorico_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property AmortParc_pvf() As WhereParameter 
    		Get
    			If _AmortParc_pvf_W Is Nothing Then
    				_AmortParc_pvf_W = TearOff.AmortParc_pvf
    			End If
    			Return _AmortParc_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property BegEndParc_pvf() As WhereParameter 
    		Get
    			If _BegEndParc_pvf_W Is Nothing Then
    				_BegEndParc_pvf_W = TearOff.BegEndParc_pvf
    			End If
    			Return _BegEndParc_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property DtJurosComJuros_pvf() As WhereParameter 
    		Get
    			If _DtJurosComJuros_pvf_W Is Nothing Then
    				_DtJurosComJuros_pvf_W = TearOff.DtJurosComJuros_pvf
    			End If
    			Return _DtJurosComJuros_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CarenciaAtraso_pvf() As WhereParameter 
    		Get
    			If _CarenciaAtraso_pvf_W Is Nothing Then
    				_CarenciaAtraso_pvf_W = TearOff.CarenciaAtraso_pvf
    			End If
    			Return _CarenciaAtraso_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CarenciaAtrasoCorrecao_pvf() As WhereParameter 
    		Get
    			If _CarenciaAtrasoCorrecao_pvf_W Is Nothing Then
    				_CarenciaAtrasoCorrecao_pvf_W = TearOff.CarenciaAtrasoCorrecao_pvf
    			End If
    			Return _CarenciaAtrasoCorrecao_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property DtIdxParc_pvf() As WhereParameter 
    		Get
    			If _DtIdxParc_pvf_W Is Nothing Then
    				_DtIdxParc_pvf_W = TearOff.DtIdxParc_pvf
    			End If
    			Return _DtIdxParc_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property IdxReaj_pvf() As WhereParameter 
    		Get
    			If _IdxReaj_pvf_W Is Nothing Then
    				_IdxReaj_pvf_W = TearOff.IdxReaj_pvf
    			End If
    			Return _IdxReaj_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property PorcSegJuros_pvf() As WhereParameter 
    		Get
    			If _PorcSegJuros_pvf_W Is Nothing Then
    				_PorcSegJuros_pvf_W = TearOff.PorcSegJuros_pvf
    			End If
    			Return _PorcSegJuros_pvf_W
    		End Get
    	End Property

		''' <summary>
		''' One cache slot per column. A non-Nothing slot means that column's condition is already
		''' registered on the Query.
		''' </summary>
		Private _NumParam_pvf_W As WhereParameter = Nothing
		Private _Empresa_pvf_W As WhereParameter = Nothing
		Private _Obra_pvf_W As WhereParameter = Nothing
		Private _NumVend_pvf_W As WhereParameter = Nothing
		Private _CobrarMulta_pvf_W As WhereParameter = Nothing
		Private _CobrarJurosAtr_pvf_W As WhereParameter = Nothing
		Private _CobrarCorrecao_pvf_W As WhereParameter = Nothing
		Private _CobrarJurosProRataPrimeiroMes_pvf_W As WhereParameter = Nothing
		Private _CobrarJurosProRata_pvf_W As WhereParameter = Nothing
		Private _JurosParc_pvf_W As WhereParameter = Nothing
		Private _IdHistorico_pvf_W As WhereParameter = Nothing
		Private _AmortParc_pvf_W As WhereParameter = Nothing
		Private _BegEndParc_pvf_W As WhereParameter = Nothing
		Private _DtJurosComJuros_pvf_W As WhereParameter = Nothing
		Private _CarenciaAtraso_pvf_W As WhereParameter = Nothing
		Private _CarenciaAtrasoCorrecao_pvf_W As WhereParameter = Nothing
		Private _DtIdxParc_pvf_W As WhereParameter = Nothing
		Private _IdxReaj_pvf_W As WhereParameter = Nothing
		Private _PorcSegJuros_pvf_W As WhereParameter = Nothing
		''' <summary>
		''' Clears every cached condition and then flushes the query's where parameters, so the
		''' caches and the query agree. The next read of any column property registers a new
		''' condition.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumParam_pvf_W = Nothing
		_Empresa_pvf_W = Nothing
		_Obra_pvf_W = Nothing
		_NumVend_pvf_W = Nothing
		_CobrarMulta_pvf_W = Nothing
		_CobrarJurosAtr_pvf_W = Nothing
		_CobrarCorrecao_pvf_W = Nothing
		_CobrarJurosProRataPrimeiroMes_pvf_W = Nothing
		_CobrarJurosProRata_pvf_W = Nothing
		_JurosParc_pvf_W = Nothing
		_IdHistorico_pvf_W = Nothing
		_AmortParc_pvf_W = Nothing
		_BegEndParc_pvf_W = Nothing
		_DtJurosComJuros_pvf_W = Nothing
		_CarenciaAtraso_pvf_W = Nothing
		_CarenciaAtrasoCorrecao_pvf_W = Nothing
		_DtIdxParc_pvf_W = Nothing
		_IdxReaj_pvf_W = Nothing
		_PorcSegJuros_pvf_W = Nothing
			' The flush must follow the clearing. Clearing only the caches would leave the old
			' conditions in the query, while flushing only would leave cached properties that skip
			' re-registration.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access. Its caches last until WhereClauseReset,
    ''' so conditions built earlier stay on the query between loads.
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
    ''' Mirrors WhereClause for aggregates: each column property creates an AggregateParameter once,
    ''' adds it to the entity's Query and caches it until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first read and then reused, like the where tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates and adds a new AggregateParameter, so the same column can be
		''' aggregated more than once through TearOff but only once through the cached properties.
		''' </summary>
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumParam_pvf() As AggregateParameter
				Get
					' Unlike the where conditions, no operand or table name is given; the
					' parameter pairs only the column name with its Parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParam_pvf, Parameters.NumParam_pvf)
					' AddAggregateParameter is called without QuerySource, while AddWhereParemeter
					' above receives it.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pvf, Parameters.Empresa_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pvf, Parameters.Obra_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_pvf, Parameters.NumVend_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarMulta_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarMulta_pvf, Parameters.CobrarMulta_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosAtr_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosAtr_pvf, Parameters.CobrarJurosAtr_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarCorrecao_pvf, Parameters.CobrarCorrecao_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRataPrimeiroMes_pvf, Parameters.CobrarJurosProRataPrimeiroMes_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CobrarJurosProRata_pvf, Parameters.CobrarJurosProRata_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JurosParc_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.JurosParc_pvf, Parameters.JurosParc_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdHistorico_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdHistorico_pvf, Parameters.IdHistorico_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AmortParc_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AmortParc_pvf, Parameters.AmortParc_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BegEndParc_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BegEndParc_pvf, Parameters.BegEndParc_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtJurosComJuros_pvf, Parameters.DtJurosComJuros_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtraso_pvf, Parameters.CarenciaAtraso_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CarenciaAtrasoCorrecao_pvf, Parameters.CarenciaAtrasoCorrecao_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtIdxParc_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtIdxParc_pvf, Parameters.DtIdxParc_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdxReaj_pvf, Parameters.IdxReaj_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_pvf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcSegJuros_pvf, Parameters.PorcSegJuros_pvf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

    	''' <summary>
    	''' Cached like the Where properties: the first read registers the aggregate through
    	''' TearOff, and later reads return that same object.
    	''' </summary>
    	Public ReadOnly Property NumParam_pvf() As AggregateParameter 
    		Get
    			If _NumParam_pvf_W Is Nothing Then
    				_NumParam_pvf_W = TearOff.NumParam_pvf
    			End If
    			Return _NumParam_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property Empresa_pvf() As AggregateParameter 
    		Get
    			If _Empresa_pvf_W Is Nothing Then
    				_Empresa_pvf_W = TearOff.Empresa_pvf
    			End If
    			Return _Empresa_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property Obra_pvf() As AggregateParameter 
    		Get
    			If _Obra_pvf_W Is Nothing Then
    				_Obra_pvf_W = TearOff.Obra_pvf
    			End If
    			Return _Obra_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property NumVend_pvf() As AggregateParameter 
    		Get
    			If _NumVend_pvf_W Is Nothing Then
    				_NumVend_pvf_W = TearOff.NumVend_pvf
    			End If
    			Return _NumVend_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarMulta_pvf() As AggregateParameter 
    		Get
    			If _CobrarMulta_pvf_W Is Nothing Then
    				_CobrarMulta_pvf_W = TearOff.CobrarMulta_pvf
    			End If
    			Return _CobrarMulta_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarJurosAtr_pvf() As AggregateParameter 
    		Get
    			If _CobrarJurosAtr_pvf_W Is Nothing Then
    				_CobrarJurosAtr_pvf_W = TearOff.CobrarJurosAtr_pvf
    			End If
    			Return _CobrarJurosAtr_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarCorrecao_pvf() As AggregateParameter 
    		Get
    			If _CobrarCorrecao_pvf_W Is Nothing Then
    				_CobrarCorrecao_pvf_W = TearOff.CobrarCorrecao_pvf
    			End If
    			Return _CobrarCorrecao_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pvf() As AggregateParameter 
    		Get
    			If _CobrarJurosProRataPrimeiroMes_pvf_W Is Nothing Then
    				_CobrarJurosProRataPrimeiroMes_pvf_W = TearOff.CobrarJurosProRataPrimeiroMes_pvf
    			End If
    			Return _CobrarJurosProRataPrimeiroMes_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CobrarJurosProRata_pvf() As AggregateParameter 
    		Get
    			If _CobrarJurosProRata_pvf_W Is Nothing Then
    				_CobrarJurosProRata_pvf_W = TearOff.CobrarJurosProRata_pvf
    			End If
    			Return _CobrarJurosProRata_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property JurosParc_pvf() As AggregateParameter 
    		Get
    			If _JurosParc_pvf_W Is Nothing Then
    				_JurosParc_pvf_W = TearOff.JurosParc_pvf
    			End If
    			Return _JurosParc_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property IdHistorico_pvf() As AggregateParameter 
    		Get
    			If _IdHistorico_pvf_W Is Nothing Then
    				_IdHistorico_pvf_W = TearOff.IdHistorico_pvf
    			End If
    			Return _IdHistorico_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property AmortParc_pvf() As AggregateParameter 
    		Get
    			If _AmortParc_pvf_W Is Nothing Then
    				_AmortParc_pvf_W = TearOff.AmortParc_pvf
    			End If
    			Return _AmortParc_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property BegEndParc_pvf() As AggregateParameter 
    		Get
    			If _BegEndParc_pvf_W Is Nothing Then
    				_BegEndParc_pvf_W = TearOff.BegEndParc_pvf
    			End If
    			Return _BegEndParc_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property DtJurosComJuros_pvf() As AggregateParameter 
    		Get
    			If _DtJurosComJuros_pvf_W Is Nothing Then
    				_DtJurosComJuros_pvf_W = TearOff.DtJurosComJuros_pvf
    			End If
    			Return _DtJurosComJuros_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CarenciaAtraso_pvf() As AggregateParameter 
    		Get
    			If _CarenciaAtraso_pvf_W Is Nothing Then
    				_CarenciaAtraso_pvf_W = TearOff.CarenciaAtraso_pvf
    			End If
    			Return _CarenciaAtraso_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property CarenciaAtrasoCorrecao_pvf() As AggregateParameter 
    		Get
    			If _CarenciaAtrasoCorrecao_pvf_W Is Nothing Then
    				_CarenciaAtrasoCorrecao_pvf_W = TearOff.CarenciaAtrasoCorrecao_pvf
    			End If
    			Return _CarenciaAtrasoCorrecao_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property DtIdxParc_pvf() As AggregateParameter 
    		Get
    			If _DtIdxParc_pvf_W Is Nothing Then
    				_DtIdxParc_pvf_W = TearOff.DtIdxParc_pvf
    			End If
    			Return _DtIdxParc_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property IdxReaj_pvf() As AggregateParameter 
    		Get
    			If _IdxReaj_pvf_W Is Nothing Then
    				_IdxReaj_pvf_W = TearOff.IdxReaj_pvf
    			End If
    			Return _IdxReaj_pvf_W
    		End Get
    	End Property

    	Public ReadOnly Property PorcSegJuros_pvf() As AggregateParameter 
    		Get
    			If _PorcSegJuros_pvf_W Is Nothing Then
    				_PorcSegJuros_pvf_W = TearOff.PorcSegJuros_pvf
    			End If
    			Return _PorcSegJuros_pvf_W
    		End Get
    	End Property

		Private _NumParam_pvf_W As AggregateParameter = Nothing
		Private _Empresa_pvf_W As AggregateParameter = Nothing
		Private _Obra_pvf_W As AggregateParameter = Nothing
		Private _NumVend_pvf_W As AggregateParameter = Nothing
		Private _CobrarMulta_pvf_W As AggregateParameter = Nothing
		Private _CobrarJurosAtr_pvf_W As AggregateParameter = Nothing
		Private _CobrarCorrecao_pvf_W As AggregateParameter = Nothing
		Private _CobrarJurosProRataPrimeiroMes_pvf_W As AggregateParameter = Nothing
		Private _CobrarJurosProRata_pvf_W As AggregateParameter = Nothing
		Private _JurosParc_pvf_W As AggregateParameter = Nothing
		Private _IdHistorico_pvf_W As AggregateParameter = Nothing
		Private _AmortParc_pvf_W As AggregateParameter = Nothing
		Private _BegEndParc_pvf_W As AggregateParameter = Nothing
		Private _DtJurosComJuros_pvf_W As AggregateParameter = Nothing
		Private _CarenciaAtraso_pvf_W As AggregateParameter = Nothing
		Private _CarenciaAtrasoCorrecao_pvf_W As AggregateParameter = Nothing
		Private _DtIdxParc_pvf_W As AggregateParameter = Nothing
		Private _IdxReaj_pvf_W As AggregateParameter = Nothing
		Private _PorcSegJuros_pvf_W As AggregateParameter = Nothing
		''' <summary>
		''' Clears all 19 cached aggregate parameters and then calls FlushAggregateParameters on the
		''' query, in the same order and for the same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumParam_pvf_W = Nothing
		_Empresa_pvf_W = Nothing
		_Obra_pvf_W = Nothing
		_NumVend_pvf_W = Nothing
		_CobrarMulta_pvf_W = Nothing
		_CobrarJurosAtr_pvf_W = Nothing
		_CobrarCorrecao_pvf_W = Nothing
		_CobrarJurosProRataPrimeiroMes_pvf_W = Nothing
		_CobrarJurosProRata_pvf_W = Nothing
		_JurosParc_pvf_W = Nothing
		_IdHistorico_pvf_W = Nothing
		_AmortParc_pvf_W = Nothing
		_BegEndParc_pvf_W = Nothing
		_DtJurosComJuros_pvf_W = Nothing
		_CarenciaAtraso_pvf_W = Nothing
		_CarenciaAtrasoCorrecao_pvf_W = Nothing
		_DtIdxParc_pvf_W = Nothing
		_IdxReaj_pvf_W = Nothing
		_PorcSegJuros_pvf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity on first access and kept for the entity's lifetime.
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
	''' Builds the INSERT for one row. NumParam_pvf is left out of the column list and filled
	''' afterwards from SCOPE_IDENTITY through an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
        Dim cmd As Command = New Command()
		Dim sqlFieldList As StringBuilder = new StringBuilder
		DIm sqlParamList As StringBuilder = new StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters appends all 19 parameters, so the command holds the key parameter even
		' though it is not one of the inserted columns.
		CreateParameters( cmd )

        for each p As Parameter In cmd.Parameters
		
            ' Only the key is skipped, so 18 column names and 18 "?" markers are produced, in the
            ' same order as the parameters were appended.
            If p.Name <> _ParamVendaFin.Parameters.NumParam_pvf.Name Then
  			    sqlFieldList.Append( "[" )
            	' The parameter names carry an "@" prefix that the column list must not have:
            	' "@Empresa_pvf" becomes "[Empresa_pvf]".
            	sqlFieldList.Append( p.Name.Replace("@","") )
            	sqlFieldList.Append( "]," )
            	sqlParamList.Append( "?," )
            End If
        Next

        ' Marking the key as output lets the value assigned by the trailing SELECT flow back into
        ' this parameter after execution.
        cmd.Parameters( _ParamVendaFin.Parameters.NumParam_pvf.Name ).Direction = ParameterDirectionEnum.adParamOutput

		' The ToString(0, Length - 1) calls drop the trailing comma from each list. Positional "?"
		' markers bind in collection order, so the 19th marker, the one in "SELECT ? =
		' SCOPE_IDENTITY()", binds to NumParam_pvf only because CreateParameters appends it last.
		' The text reads "INSERT INTO [ParamVendaFin] ([Empresa_pvf],...,[PorcSegJuros_pvf])
		' VALUES (?,...,?)  SELECT ? = SCOPE_IDENTITY()".
		cmd.CommandText = string.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", me.QuerySource, sqlFieldList.ToString(0, sqlFieldList.Length - 1), sqlParamList.ToString(0, sqlParamList.Length - 1), "?" ) 

		Return cmd
   
	End Function 
	
	''' <summary>
	''' The UPDATE text comes from GetSQLUpdate, which receives the full parameter collection in
	''' CreateParameters order, with the key last.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters( cmd )
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
   
	End Function 
	
	''' <summary>
	''' Builds the DELETE with the key as its only parameter. The WHERE text comes from
	''' GetWherePrimaryKey, which relies on the single key column that GetPrimaryKeyFields returns.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append( _ParamVendaFin.Parameters.NumParam_pvf )

		' The text made from the command's parameters is placed first, and the DELETE is appended
		' after it in the next statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
   	End Function 
   	
	''' <summary>
	''' Appends one parameter per column. The order matters: the insert's column list follows it,
	''' and NumParam_pvf must stay last so that it binds to the final "?" of the insert. Adding a
	''' column means adding it here before the key.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.Empresa_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.Obra_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.NumVend_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.CobrarMulta_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.CobrarJurosAtr_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.CobrarCorrecao_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.CobrarJurosProRataPrimeiroMes_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.CobrarJurosProRata_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.JurosParc_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.IdHistorico_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.AmortParc_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.BegEndParc_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.DtJurosComJuros_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.CarenciaAtraso_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.CarenciaAtrasoCorrecao_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.DtIdxParc_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.IdxReaj_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.PorcSegJuros_pvf)
			cmd.Parameters.Append(_ParamVendaFin.Parameters.NumParam_pvf)
	End Sub	

    ''' <summary>
    ''' One-element array: NumParam_pvf is the only key column, and GetIdentityField names the same
    ''' column.
    ''' </summary>
    protected Overrides Function GetPrimaryKeyFields() As String()
        dim _pk(0) as String
		_pk(0) = "NumParam_pvf"
		Return _pk
    End Function

    ''' <summary>
    ''' The identity column matches the key that the insert leaves out of its column list and reads
    ''' back from SCOPE_IDENTITY.
    ''' </summary>
    protected Overrides Function GetIdentityField() As String
        dim _idName as String = "NumParam_pvf"
		Return _idName
    End Function

	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, so the
	''' cost grows with Index. An Index of 0 or below lands on the first row. An Index equal to or
	''' above RowCount steps RowCount - 1 times and ends on the last row. With RowCount 5: Index 2
	''' steps twice to the third row, Index -3 stays on the first row, and Index 9 steps four times
	''' and leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(Index AS Integer)
		if Index >= Me.RowCount then
			me.Rewind()
			' With an empty recordset, RowCount - 2 is -2, so the loop body never runs and any
			' Index only rewinds. A negative Index takes the Index <= 0 branch, which also just
			' rewinds.
			for i As Integer = 0 to Me.RowCount - 2
				Me.MoveNext
			Next
		Else
			if Index <= 0 then
				me.Rewind()
			Else
				me.Rewind()
				for i As Integer = 0 to Index - 1
					Me.MoveNext
				Next
			End If
		End If
	End Sub

#Region "Join Functions"
	''' <summary>
	''' The JoinsProxy is created on first read and handed to the Query once through SetJoins, so
	''' joins later added to this proxy are the ones the query sees.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins( _joins )
			End If
			Return _joins
		End Get
	End Property
	Private _joins AS JoinsProxy = Nothing

	''' <summary>
	''' Wraps one JoinParameter from JoinsProxy. Its column properties create a JoinCondition or
	''' return the existing one, keyed by column name in the JoinParameter's JoinConditions
	''' dictionary.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is built from the same JoinParameter, so conditions created through it and
		''' through AddJoinCondition end up in one dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are stored on the JoinParameter, not on this wrapper, so they survive
		''' when JoinsProxy hands out a new JoinClause for the same alias.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Empties the JoinParameter's dictionary and every cached condition together. After this,
		''' the next property read builds and registers a new condition instead of returning one
		''' that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumParam_pvf_J = Nothing
			_Empresa_pvf_J = Nothing
			_Obra_pvf_J = Nothing
			_NumVend_pvf_J = Nothing
			_CobrarMulta_pvf_J = Nothing
			_CobrarJurosAtr_pvf_J = Nothing
			_CobrarCorrecao_pvf_J = Nothing
			_CobrarJurosProRataPrimeiroMes_pvf_J = Nothing
			_CobrarJurosProRata_pvf_J = Nothing
			_JurosParc_pvf_J = Nothing
			_IdHistorico_pvf_J = Nothing
			_AmortParc_pvf_J = Nothing
			_BegEndParc_pvf_J = Nothing
			_DtJurosComJuros_pvf_J = Nothing
			_CarenciaAtraso_pvf_J = Nothing
			_CarenciaAtrasoCorrecao_pvf_J = Nothing
			_DtIdxParc_pvf_J = Nothing
			_IdxReaj_pvf_J = Nothing
			_PorcSegJuros_pvf_J = Nothing
		End Sub

'Add Join Conditions
Public Function AddJoinCondition( FromJoinClause As JoinClause, ColumnParameter As Parameter,Optional  Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
    ' The key is the parameter name without "@", optionally qualified by the other join's alias.
    ' With FromJoinClause Nothing, Parameters.Obra_pvf gives "Obra_pvf", the same key the TearOff
    ' Obra_pvf property uses, so both return one shared condition.
    dim JoinColumnName As String
	If FromJoinClause Is Nothing Then
		JoinColumnName = ColumnParameter.Name.Replace("@","")
	Else
		' With a FromJoinClause whose JoinedAlias is "V" and Parameters.NumVend_pvf, the key is
		' "[V].[NumVend_pvf]".
		JoinColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
	End IF

	Dim jc As JoinCondition
   	' An existing condition under the same key is returned unchanged, so a second call with a
   	' different Operand does not replace the first condition's operand.
   	If(_joinparameter.JoinConditions.ContainsKey(JoinColumnName)) Then
		jc = _joinparameter.JoinConditions(JoinColumnName)
	Else
    	' New conditions pass Nothing in the last argument, whereas the TearOff conditions pass
    	' "ParamVendaFin" there.
    	jc = New JoinCondition(JoinColumnName,ColumnParameter,"", Operand, false, Nothing, Nothing)
		_joinparameter.AddJoinCondition(jc)
	End If

   	Return jc
End Function

		''' <summary>
		''' The cache lives on this JoinClause instance. JoinsProxy returns a new JoinClause for
		''' each lookup, so repeated lookups reach the same condition only through the dictionary
		''' check in the tear-off.
		''' </summary>
		Public ReadOnly Property NumParam_pvf() As JoinCondition
			Get
				if _NumParam_pvf_J Is Nothing then 
					_NumParam_pvf_J = TearOff.NumParam_pvf
				End If
				return _NumParam_pvf_J 
			End Get
		End Property

		Public ReadOnly Property Empresa_pvf() As JoinCondition
			Get
				if _Empresa_pvf_J Is Nothing then 
					_Empresa_pvf_J = TearOff.Empresa_pvf
				End If
				return _Empresa_pvf_J 
			End Get
		End Property

		Public ReadOnly Property Obra_pvf() As JoinCondition
			Get
				if _Obra_pvf_J Is Nothing then 
					_Obra_pvf_J = TearOff.Obra_pvf
				End If
				return _Obra_pvf_J 
			End Get
		End Property

		Public ReadOnly Property NumVend_pvf() As JoinCondition
			Get
				if _NumVend_pvf_J Is Nothing then 
					_NumVend_pvf_J = TearOff.NumVend_pvf
				End If
				return _NumVend_pvf_J 
			End Get
		End Property

		Public ReadOnly Property CobrarMulta_pvf() As JoinCondition
			Get
				if _CobrarMulta_pvf_J Is Nothing then 
					_CobrarMulta_pvf_J = TearOff.CobrarMulta_pvf
				End If
				return _CobrarMulta_pvf_J 
			End Get
		End Property

		Public ReadOnly Property CobrarJurosAtr_pvf() As JoinCondition
			Get
				if _CobrarJurosAtr_pvf_J Is Nothing then 
					_CobrarJurosAtr_pvf_J = TearOff.CobrarJurosAtr_pvf
				End If
				return _CobrarJurosAtr_pvf_J 
			End Get
		End Property

		Public ReadOnly Property CobrarCorrecao_pvf() As JoinCondition
			Get
				if _CobrarCorrecao_pvf_J Is Nothing then 
					_CobrarCorrecao_pvf_J = TearOff.CobrarCorrecao_pvf
				End If
				return _CobrarCorrecao_pvf_J 
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pvf() As JoinCondition
			Get
				if _CobrarJurosProRataPrimeiroMes_pvf_J Is Nothing then 
					_CobrarJurosProRataPrimeiroMes_pvf_J = TearOff.CobrarJurosProRataPrimeiroMes_pvf
				End If
				return _CobrarJurosProRataPrimeiroMes_pvf_J 
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRata_pvf() As JoinCondition
			Get
				if _CobrarJurosProRata_pvf_J Is Nothing then 
					_CobrarJurosProRata_pvf_J = TearOff.CobrarJurosProRata_pvf
				End If
				return _CobrarJurosProRata_pvf_J 
			End Get
		End Property

		Public ReadOnly Property JurosParc_pvf() As JoinCondition
			Get
				if _JurosParc_pvf_J Is Nothing then 
					_JurosParc_pvf_J = TearOff.JurosParc_pvf
				End If
				return _JurosParc_pvf_J 
			End Get
		End Property

		Public ReadOnly Property IdHistorico_pvf() As JoinCondition
			Get
				if _IdHistorico_pvf_J Is Nothing then 
					_IdHistorico_pvf_J = TearOff.IdHistorico_pvf
				End If
				return _IdHistorico_pvf_J 
			End Get
		End Property

		Public ReadOnly Property AmortParc_pvf() As JoinCondition
			Get
				if _AmortParc_pvf_J Is Nothing then 
					_AmortParc_pvf_J = TearOff.AmortParc_pvf
				End If
				return _AmortParc_pvf_J 
			End Get
		End Property

		Public ReadOnly Property BegEndParc_pvf() As JoinCondition
			Get
				if _BegEndParc_pvf_J Is Nothing then 
					_BegEndParc_pvf_J = TearOff.BegEndParc_pvf
				End If
				return _BegEndParc_pvf_J 
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_pvf() As JoinCondition
			Get
				if _DtJurosComJuros_pvf_J Is Nothing then 
					_DtJurosComJuros_pvf_J = TearOff.DtJurosComJuros_pvf
				End If
				return _DtJurosComJuros_pvf_J 
			End Get
		End Property

		Public ReadOnly Property CarenciaAtraso_pvf() As JoinCondition
			Get
				if _CarenciaAtraso_pvf_J Is Nothing then 
					_CarenciaAtraso_pvf_J = TearOff.CarenciaAtraso_pvf
				End If
				return _CarenciaAtraso_pvf_J 
			End Get
		End Property

		Public ReadOnly Property CarenciaAtrasoCorrecao_pvf() As JoinCondition
			Get
				if _CarenciaAtrasoCorrecao_pvf_J Is Nothing then 
					_CarenciaAtrasoCorrecao_pvf_J = TearOff.CarenciaAtrasoCorrecao_pvf
				End If
				return _CarenciaAtrasoCorrecao_pvf_J 
			End Get
		End Property

		Public ReadOnly Property DtIdxParc_pvf() As JoinCondition
			Get
				if _DtIdxParc_pvf_J Is Nothing then 
					_DtIdxParc_pvf_J = TearOff.DtIdxParc_pvf
				End If
				return _DtIdxParc_pvf_J 
			End Get
		End Property

		Public ReadOnly Property IdxReaj_pvf() As JoinCondition
			Get
				if _IdxReaj_pvf_J Is Nothing then 
					_IdxReaj_pvf_J = TearOff.IdxReaj_pvf
				End If
				return _IdxReaj_pvf_J 
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_pvf() As JoinCondition
			Get
				if _PorcSegJuros_pvf_J Is Nothing then 
					_PorcSegJuros_pvf_J = TearOff.PorcSegJuros_pvf
				End If
				return _PorcSegJuros_pvf_J 
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches of the conditions returned by the tear-off. ClearJoinConditions
		''' resets them together with the dictionary.
		''' </summary>
		Private _NumParam_pvf_J As JoinCondition = Nothing
		Private _Empresa_pvf_J As JoinCondition = Nothing
		Private _Obra_pvf_J As JoinCondition = Nothing
		Private _NumVend_pvf_J As JoinCondition = Nothing
		Private _CobrarMulta_pvf_J As JoinCondition = Nothing
		Private _CobrarJurosAtr_pvf_J As JoinCondition = Nothing
		Private _CobrarCorrecao_pvf_J As JoinCondition = Nothing
		Private _CobrarJurosProRataPrimeiroMes_pvf_J As JoinCondition = Nothing
		Private _CobrarJurosProRata_pvf_J As JoinCondition = Nothing
		Private _JurosParc_pvf_J As JoinCondition = Nothing
		Private _IdHistorico_pvf_J As JoinCondition = Nothing
		Private _AmortParc_pvf_J As JoinCondition = Nothing
		Private _BegEndParc_pvf_J As JoinCondition = Nothing
		Private _DtJurosComJuros_pvf_J As JoinCondition = Nothing
		Private _CarenciaAtraso_pvf_J As JoinCondition = Nothing
		Private _CarenciaAtrasoCorrecao_pvf_J As JoinCondition = Nothing
		Private _DtIdxParc_pvf_J As JoinCondition = Nothing
		Private _IdxReaj_pvf_J As JoinCondition = Nothing
		Private _PorcSegJuros_pvf_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		#Region "TearOff's"
		''' <summary>
		''' Looks up or creates conditions directly on a JoinParameter. Every getter checks
		''' JoinConditions first, so each column maps to at most one condition per JoinParameter.
		''' </summary>
		<ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumParam_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		' The lookup key is the bare column name from ColumnNames, with no alias.
		If(_clause.JoinConditions.ContainsKey(ColumnNames.NumParam_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.NumParam_pvf)
		Else
			' A new condition is built with Operand.Equal and the column's Parameter, and
			' "ParamVendaFin" is passed as the last argument before it is added to the
			' JoinParameter.
			where = New JoinCondition(ColumnNames.NumParam_pvf, Parameters.NumParam_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.Empresa_pvf)
		Else
			where = New JoinCondition(ColumnNames.Empresa_pvf, Parameters.Empresa_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property Obra_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.Obra_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.Obra_pvf)
		Else
			where = New JoinCondition(ColumnNames.Obra_pvf, Parameters.Obra_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property NumVend_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.NumVend_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.NumVend_pvf)
		Else
			where = New JoinCondition(ColumnNames.NumVend_pvf, Parameters.NumVend_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property CobrarMulta_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.CobrarMulta_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.CobrarMulta_pvf)
		Else
			where = New JoinCondition(ColumnNames.CobrarMulta_pvf, Parameters.CobrarMulta_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosAtr_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosAtr_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.CobrarJurosAtr_pvf)
		Else
			where = New JoinCondition(ColumnNames.CobrarJurosAtr_pvf, Parameters.CobrarJurosAtr_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property CobrarCorrecao_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.CobrarCorrecao_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.CobrarCorrecao_pvf)
		Else
			where = New JoinCondition(ColumnNames.CobrarCorrecao_pvf, Parameters.CobrarCorrecao_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRataPrimeiroMes_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRataPrimeiroMes_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.CobrarJurosProRataPrimeiroMes_pvf)
		Else
			where = New JoinCondition(ColumnNames.CobrarJurosProRataPrimeiroMes_pvf, Parameters.CobrarJurosProRataPrimeiroMes_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property CobrarJurosProRata_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.CobrarJurosProRata_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.CobrarJurosProRata_pvf)
		Else
			where = New JoinCondition(ColumnNames.CobrarJurosProRata_pvf, Parameters.CobrarJurosProRata_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property JurosParc_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.JurosParc_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.JurosParc_pvf)
		Else
			where = New JoinCondition(ColumnNames.JurosParc_pvf, Parameters.JurosParc_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property IdHistorico_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.IdHistorico_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.IdHistorico_pvf)
		Else
			where = New JoinCondition(ColumnNames.IdHistorico_pvf, Parameters.IdHistorico_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property AmortParc_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.AmortParc_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.AmortParc_pvf)
		Else
			where = New JoinCondition(ColumnNames.AmortParc_pvf, Parameters.AmortParc_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property BegEndParc_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.BegEndParc_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.BegEndParc_pvf)
		Else
			where = New JoinCondition(ColumnNames.BegEndParc_pvf, Parameters.BegEndParc_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.DtJurosComJuros_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.DtJurosComJuros_pvf)
		Else
			where = New JoinCondition(ColumnNames.DtJurosComJuros_pvf, Parameters.DtJurosComJuros_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtraso_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.CarenciaAtraso_pvf)
		Else
			where = New JoinCondition(ColumnNames.CarenciaAtraso_pvf, Parameters.CarenciaAtraso_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtrasoCorrecao_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.CarenciaAtrasoCorrecao_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.CarenciaAtrasoCorrecao_pvf)
		Else
			where = New JoinCondition(ColumnNames.CarenciaAtrasoCorrecao_pvf, Parameters.CarenciaAtrasoCorrecao_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property DtIdxParc_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.DtIdxParc_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.DtIdxParc_pvf)
		Else
			where = New JoinCondition(ColumnNames.DtIdxParc_pvf, Parameters.DtIdxParc_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property IdxReaj_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.IdxReaj_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.IdxReaj_pvf)
		Else
			where = New JoinCondition(ColumnNames.IdxReaj_pvf, Parameters.IdxReaj_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_pvf() As JoinCondition
				Get
		Dim where As JoinCondition
		If(_clause.JoinConditions.ContainsKey(ColumnNames.PorcSegJuros_pvf)) Then
			where = _clause.JoinConditions(ColumnNames.PorcSegJuros_pvf)
		Else
			where = New JoinCondition(ColumnNames.PorcSegJuros_pvf, Parameters.PorcSegJuros_pvf, "", WhereParameter.Operand.Equal, False, Nothing, "ParamVendaFin")
			_clause.AddJoinCondition(where)
		End If
				return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

	End Class

	''' <summary>
	''' Keeps the joins as a ListJoinsParameter and adds an alias-based indexer that wraps each
	''' stored JoinParameter in a JoinClause.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If(MyBase.Contains(JoinedAlias)) Then
					' A new JoinClause is created on every lookup; the state that persists is in
					' the wrapped JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias returns Nothing rather than raising, so callers must check
					' the result before using it.
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region

#Region "Validation and Persistence"
	''' <summary>
	''' The single validation entry point used by AddNew, Insert and Alter; exceptions from
	''' ValidaDadosNotNull reach the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objParamVendaFinInfo As ParamVendaFinInfo)
		Try
			ValidaDadosNotNull(objParamVendaFinInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumParam_pvf As Integer)
	End Sub

	''' <summary>
	''' Collects the name of every missing required member into one comma-separated list and raises
	''' a single ExceptionValoresInvalidos. For example, Obra_pvf and IdxReaj_pvf both Nothing give
	''' "Obra_pvf,IdxReaj_pvf,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objParamVendaFinInfo As ParamVendaFinInfo)
		Dim camposInvalidos As String = ""
		Try
			If objParamVendaFinInfo.Obra_pvf Is Nothing Then
				camposInvalidos &= "Obra_pvf,"
			End If
			' DtIdxParc_pvf counts as missing when it equals the date that CDate returns for the
			' midnight literal, because a DateTime member can never be Nothing.
			If objParamVendaFinInfo.DtIdxParc_pvf = CDate("#12:00:00 AM#") Then
				camposInvalidos &= "DtIdxParc_pvf,"
			End If
			If objParamVendaFinInfo.IdxReaj_pvf Is Nothing Then
				camposInvalidos &= "IdxReaj_pvf,"
			End If
			' The exception is raised only after all three checks have run, so every missing field
			' is reported at once rather than only the first.
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Fills a row of the loaded recordset from an info object: it either reuses the row that
	''' matches the info's key or appends a new one, then copies every column except the key.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objParamVendaFinInfo As ParamVendaFinInfo)
		Try
			ValidaDados(objParamVendaFinInfo)
			' With no rows loaded, the key search is skipped and a new row is always added.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objParamVendaFinInfo)
				' An EOF cursor after FindByPrimaryKey means no loaded row matched, so a new row
				' is added. Otherwise the assignments below overwrite the row that the search
				' positioned the cursor on.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' NumParam_pvf is never assigned here, so a matched row keeps its key and a new row
			' gets no key from the info object.
			Me.Empresa_pvf = objParamVendaFinInfo.Empresa_pvf
			Me.Obra_pvf = objParamVendaFinInfo.Obra_pvf
			Me.NumVend_pvf = objParamVendaFinInfo.NumVend_pvf
			Me.CobrarMulta_pvf = objParamVendaFinInfo.CobrarMulta_pvf
			Me.CobrarJurosAtr_pvf = objParamVendaFinInfo.CobrarJurosAtr_pvf
			Me.CobrarCorrecao_pvf = objParamVendaFinInfo.CobrarCorrecao_pvf
			Me.CobrarJurosProRataPrimeiroMes_pvf = objParamVendaFinInfo.CobrarJurosProRataPrimeiroMes_pvf
			Me.CobrarJurosProRata_pvf = objParamVendaFinInfo.CobrarJurosProRata_pvf
			Me.JurosParc_pvf = objParamVendaFinInfo.JurosParc_pvf
			' A null IdHistorico_pvf on the info object is copied as a database null instead of as
			' a number; the column name used for SetColumnNull comes from the info object's
			' ColumnNames.
			If objParamVendaFinInfo.IsColumnNull(objParamVendaFinInfo.ColumnNames().IdHistorico_pvf) Then
				MyBase.SetColumnNull(objParamVendaFinInfo.ColumnNames().IdHistorico_pvf)
			Else
				Me.IdHistorico_pvf = objParamVendaFinInfo.IdHistorico_pvf
			End If
			Me.AmortParc_pvf = objParamVendaFinInfo.AmortParc_pvf
			Me.BegEndParc_pvf = objParamVendaFinInfo.BegEndParc_pvf
			Me.DtJurosComJuros_pvf = objParamVendaFinInfo.DtJurosComJuros_pvf
			Me.CarenciaAtraso_pvf = objParamVendaFinInfo.CarenciaAtraso_pvf
			Me.CarenciaAtrasoCorrecao_pvf = objParamVendaFinInfo.CarenciaAtrasoCorrecao_pvf
			Me.DtIdxParc_pvf = objParamVendaFinInfo.DtIdxParc_pvf
			Me.IdxReaj_pvf = objParamVendaFinInfo.IdxReaj_pvf
			Me.PorcSegJuros_pvf = objParamVendaFinInfo.PorcSegJuros_pvf
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so invalid data never reaches the base Insert. The result is NumParam_pvf
	''' as read from the info object after the base Insert has run.
	''' </summary>
	Public Overloads Function Insert(ByVal objParamVendaFinInfo As ParamVendaFinInfo) As Integer
		Try
			ValidaDados(objParamVendaFinInfo)
			MyBase.Insert(objParamVendaFinInfo)
			Return objParamVendaFinInfo.NumParam_pvf
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Same validation as Insert; the update itself is done by the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objParamVendaFinInfo As ParamVendaFinInfo)
		Try
			ValidaDados(objParamVendaFinInfo)
			MyBase.Alter(objParamVendaFinInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Convenience overload: wraps the key in an info object with only NumParam_pvf set and reuses
	''' the info-based Delete, so both paths run the same steps.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumParam_pvf As Integer)
		Try
			ValidaDELETE(NumParam_pvf)
			Dim objInfo As ParamVendaFinInfo = New ParamVendaFinInfo()
			objInfo.NumParam_pvf = NumParam_pvf
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class and then removes the same row from the loaded recordset, so
	''' the in-memory rows stop showing it.
	''' </summary>
	Public Overloads Sub Delete(ByVal objParamVendaFinInfo As ParamVendaFinInfo)
		Try
			ValidaDELETE(objParamVendaFinInfo.NumParam_pvf)
			MyBase.Delete(objParamVendaFinInfo)
			' The local cleanup runs only when rows are loaded; with an empty recordset only the
			' base Delete happens.
			If MyBase.RowCount <> 0 Then
				' The stored position and filter are restored after the search and delete, so
				' callers find the cursor and filter as they left them.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh info object holding only the key is used for the search, so the other
				' members of the caller's object play no part in it.
				Dim objInfo As ParamVendaFinInfo = New ParamVendaFinInfo()
				objInfo.NumParam_pvf = objParamVendaFinInfo.NumParam_pvf
				MyBase.FindByPrimaryKey(objInfo)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Runs only when the search found the row. The delete affects just the current
					' record, and AcceptChanges is applied to that record only.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. The test fails when BOF or EOF is true, which
	''' for an ADO recordset means it has no current row. In that case an empty info object is
	''' returned.
	''' </summary>
	Public Function GetInfoData() As ParamVendaFinInfo
		Dim objInfo As ParamVendaFinInfo = New ParamVendaFinInfo()
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			' NumParam_pvf is copied here, unlike in AddNew, so the returned object carries the
			' row's key.
			objInfo.NumParam_pvf = Me.NumParam_pvf
			objInfo.Empresa_pvf = Me.Empresa_pvf
			objInfo.Obra_pvf = Me.Obra_pvf
			objInfo.NumVend_pvf = Me.NumVend_pvf
			objInfo.CobrarMulta_pvf = Me.CobrarMulta_pvf
			objInfo.CobrarJurosAtr_pvf = Me.CobrarJurosAtr_pvf
			objInfo.CobrarCorrecao_pvf = Me.CobrarCorrecao_pvf
			objInfo.CobrarJurosProRataPrimeiroMes_pvf = Me.CobrarJurosProRataPrimeiroMes_pvf
			objInfo.CobrarJurosProRata_pvf = Me.CobrarJurosProRata_pvf
			objInfo.JurosParc_pvf = Me.JurosParc_pvf
			' A null IdHistorico_pvf is skipped, leaving that member as the new info object
			' created it; every other column is copied without a null check.
			If Not MyBase.IsColumnNull(ColumnNames.IdHistorico_pvf) Then
				objInfo.IdHistorico_pvf = Me.IdHistorico_pvf
			End If
			objInfo.AmortParc_pvf = Me.AmortParc_pvf
			objInfo.BegEndParc_pvf = Me.BegEndParc_pvf
			objInfo.DtJurosComJuros_pvf = Me.DtJurosComJuros_pvf
			objInfo.CarenciaAtraso_pvf = Me.CarenciaAtraso_pvf
			objInfo.CarenciaAtrasoCorrecao_pvf = Me.CarenciaAtrasoCorrecao_pvf
			objInfo.DtIdxParc_pvf = Me.DtIdxParc_pvf
			objInfo.IdxReaj_pvf = Me.IdxReaj_pvf
			objInfo.PorcSegJuros_pvf = Me.PorcSegJuros_pvf
		End If
		Return objInfo
	End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameters used by the commands, the where, aggregate and join builders
    ''' and LoadByPrimaryKey. Each "@" name must match its ColumnNames constant after the "@" is
    ''' stripped, because the insert builds its column list from these names.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

   		Public Shared ReadOnly Property NumParam_pvf As Parameter
   			Get
   				' Every read calls CriaADODBAParameter again; nothing is cached, so a command gets
   				' the parameter that this call returns.
   				Return UAUAdodbUtil.CriaADODBAParameter( "@NumParam_pvf", SqlDbType.Int, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property Empresa_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@Empresa_pvf", SqlDbType.SmallInt, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property Obra_pvf As Parameter
   			Get
   				' Obra_pvf and IdxReaj_pvf are the only VarChar parameters, and both are given a
   				' size of 5.
   				Return UAUAdodbUtil.CriaADODBAParameter( "@Obra_pvf", SqlDbType.VarChar, 5)
   			End Get
   		End Property

   		Public Shared ReadOnly Property NumVend_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@NumVend_pvf", SqlDbType.Int, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property CobrarMulta_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@CobrarMulta_pvf", SqlDbType.TinyInt, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property CobrarJurosAtr_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@CobrarJurosAtr_pvf", SqlDbType.TinyInt, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property CobrarCorrecao_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@CobrarCorrecao_pvf", SqlDbType.TinyInt, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@CobrarJurosProRataPrimeiroMes_pvf", SqlDbType.TinyInt, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property CobrarJurosProRata_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@CobrarJurosProRata_pvf", SqlDbType.TinyInt, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property JurosParc_pvf As Parameter
   			Get
   				' The four Double columns use the overload that takes an ADO DataTypeEnum and two
   				' numeric arguments; the other parameters pass a SqlDbType and one size.
   				Return UAUAdodbUtil.CriaADODBAParameter( "@JurosParc_pvf", DataTypeEnum.adDouble, 18, 15)
   			End Get
   		End Property

   		Public Shared ReadOnly Property IdHistorico_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@IdHistorico_pvf", SqlDbType.Int, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property AmortParc_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@AmortParc_pvf", SqlDbType.TinyInt, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property BegEndParc_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@BegEndParc_pvf", SqlDbType.TinyInt, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property DtJurosComJuros_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@DtJurosComJuros_pvf", SqlDbType.TinyInt, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property CarenciaAtraso_pvf As Parameter
   			Get
   				' CarenciaAtraso_pvf and CarenciaAtrasoCorrecao_pvf share the arguments 2 and 0,
   				' while JurosParc_pvf and PorcSegJuros_pvf share 18 and 15.
   				Return UAUAdodbUtil.CriaADODBAParameter( "@CarenciaAtraso_pvf", DataTypeEnum.adDouble, 2, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property CarenciaAtrasoCorrecao_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@CarenciaAtrasoCorrecao_pvf", DataTypeEnum.adDouble, 2, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property DtIdxParc_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@DtIdxParc_pvf", SqlDbType.DateTime, 0)
   			End Get
   		End Property

   		Public Shared ReadOnly Property IdxReaj_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@IdxReaj_pvf", SqlDbType.VarChar, 5)
   			End Get
   		End Property

   		Public Shared ReadOnly Property PorcSegJuros_pvf As Parameter
   			Get
   				Return UAUAdodbUtil.CriaADODBAParameter( "@PorcSegJuros_pvf", DataTypeEnum.adDouble, 18, 15)
   			End Get
   		End Property

    End Class
#End Region

End Class
