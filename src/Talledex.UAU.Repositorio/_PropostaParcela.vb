' Maps one row of the PropostaParcela table onto an abstract entity built on SqlClientEntity, and
' is compiled only when the DAL_SELVIBEX symbol is not defined. The constructor fixes QuerySource
' to the table name. Both load methods build their SELECT text from QuerySource and pass it, with
' a parameter dictionary, to LoadFromSql. Each typed property resolves its column through
' GetField, using the matching member of fields and the literal column name, then converts with
' the base class's typed getter or setter. The s_ properties wrap ten of those columns as text: an
' empty string stands for a database null in both directions, and non-empty writes go back through
' the typed properties.
#If Not DAL_SELVIBEX Then
Imports System
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Entity Base Class for business entities.
''' One instance of a PropostaParcela represents a row in the table/view "PropostaParcela".
''' </summary>
Partial Public MustInherit Class _PropostaParcela
	Inherits SqlClientEntity

#If False Then
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
#End If
	''' <summary>
	''' Holds the column-name object handed out by ColumnNamesCOM; it stays Nothing until the first
	''' call and is then reused for the life of this instance.
	''' </summary>
	Private _columnNamesCOM As PropostaParcelaColumnNames
    
#Region " Constructors "

	''' <summary> 
	''' Initializes a new instance of the <see cref="_PropostaParcela">_PropostaParcela</see> class.
	''' </summary>
	Public Sub New() 
		' Every query in this class reads QuerySource, so it must be set before LoadAll or
		' LoadByPrimaryKey runs; a subclass that changes it points both loads at another table or
		' view.
		Me.QuerySource = "PropostaParcela"
	End Sub
 		
#End Region

#Region " AddNew "
 	''' <summary>
 	''' Add a new row in the "PropostaParcela" table.
	''' </summary>
	Public Overrides Sub AddNew()
		' Delegates straight to the base class with no extra setup; column values for the new row
		' are set afterwards through the properties below.
		MyBase.AddNew()
	End Sub
#End Region

#Region " Load "
       
	''' <summary>
	''' Loads all records from the "PropostaParcela" table.
	''' </summary>
	''' <returns><c>True</c> when successful, otherwise <c>False</c>.</returns>
	Public Function LoadAll() As Boolean
		' No parameters are needed because the statement has no WHERE clause, so every row of the
		' table or view named by QuerySource is read.
		Dim parameters As ListDictionary = Nothing
		' The Boolean from LoadFromSql is passed straight back as the success flag.
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads a row from the "PropostaParcela" table using its Primary Key(s).
	'''<para>
	'''Table "PropostaParcela" Primary Key(s):
	'''<list type="bullet">
	'''<item><term>NumProp_ppar</term></item>
	'''<item><term>NumParc_ppar</term></item>
	'''<item><term>Tipo_pPar</term></item>
    '''	<item><term>NumParcGer_ppar</term></item>
	'''</list>
	'''</para>
	''' </summary>
	''' <returns><c>True</c> if loaded, else <c>False</c>.</returns>
     Public Overridable Function LoadByPrimaryKey(ByVal NumParcGer_ppar As Integer, ByVal NumParc_ppar As Integer, ByVal NumProp_ppar As Integer, ByVal Tipo_pPar As String) As Boolean
         ' The arguments arrive in the order NumParcGer, NumParc, NumProp, Tipo, but they are
         ' added to the dictionary as NumProp, NumParc, Tipo, NumParcGer, and ListDictionary
         ' enumerates in insertion order. For example, LoadByPrimaryKey(1, 3, 100, "P") stores
         ' NumProp_ppar=100, NumParc_ppar=3, Tipo_pPar="P" and NumParcGer_ppar=1.
         Dim parameters As ListDictionary = New ListDictionary
         Dim sql As String = ""

		' ListDictionary.Add throws on a repeated key, so the four Parameters members used here
		' must be distinct entries.
		parameters.Add(_PropostaParcela.Parameters.NumProp_ppar, NumProp_ppar)
		parameters.Add(_PropostaParcela.Parameters.NumParc_ppar, NumParc_ppar)
		parameters.Add(_PropostaParcela.Parameters.Tipo_pPar, Tipo_pPar)
        parameters.Add(_PropostaParcela.Parameters.NumParcGer_ppar, NumParcGer_ppar)
		' The text built from the four parameters is placed ahead of the SELECT, so the final
		' command text is that prefix followed by the query.
		sql +=  UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' Here the table name is bracketed, and the WHERE keyword is left open to be completed by
		' the criteria appended below.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
		Dim criteria As String = ""

		' GetWherePrimaryKey supplies the key condition, so the full text becomes prefix + "SELECT
		' * FROM [PropostaParcela] WHERE " + that condition.
		criteria = Me.GetWherePrimaryKey()

		' The same dictionary goes to LoadFromSql along with the text, and its Boolean result is
		' returned unchanged.
		Return Me.LoadFromSql(sql + criteria, parameters, CommandTypeEnum.adCmdText)
    End Function

#End Region	

#Region " Properties "
 	
	''' <summary>
	''' Retorna uma instância de <see cref="T:PropostaParcelaColumnNames">PropostaParcelaColumnNames</see> no formato COM.
	''' </summary>
	Public Function ColumnNamesCOM () As PropostaParcelaColumnNames
		' Created on first use only; later calls return the same instance, so all callers of one
		' entity share it.
		If Me._columnNamesCOM Is Nothing Then
			Me._columnNamesCOM = New PropostaParcelaColumnNames()
		End If
		
		Return Me._columnNamesCOM
	End Function
#Region "NumProp_ppar"

	''' <summary>
	''' Every typed property follows one pattern: GetField resolves the column from the matching
	''' member of fields plus its literal name, and the base GetX or SetX converts between the
	''' stored value and the CLR type. The name string has to match the column, because the string
	''' properties below test for null by that same name.
	''' </summary>
	Public Overridable Property NumProp_ppar() As Integer
		Get
			' This getter makes no null check of its own, unlike s_NumProp_ppar, which returns an
			' empty string for a null column.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProp_ppar, "NumProp_ppar"))
		End Get
		Set 
			' s_NumProp_ppar also sends its non-empty writes through this setter, so an override
			' here affects both paths.
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumProp_ppar, "NumProp_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "NumParc_ppar"

	''' <summary>
	''' Second key column; LoadByPrimaryKey takes it as its second argument and adds it second to
	''' the parameter dictionary.
	''' </summary>
	Public Overridable Property NumParc_ppar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_ppar, "NumParc_ppar"))
		End Get
		Set 
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_ppar, "NumParc_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "Tipo_pPar"

	''' <summary>
	''' The only key column typed as String, so it goes through GetString and SetString rather than
	''' the integer pair.
	''' </summary>
	Public Overridable Property Tipo_pPar() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_pPar, "Tipo_pPar"))
		End Get
		Set 
			MyBase.SetString(MyBase.GetField(Me.fields.Tipo_pPar, "Tipo_pPar"), Value)
		End Set
	End Property	
	
#End Region

#Region "NumParcGer_ppar"

	''' <summary>
	''' Last key column in the dictionary order of LoadByPrimaryKey, though it is that method's
	''' first argument.
	''' </summary>
	Public Overridable Property NumParcGer_ppar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_ppar, "NumParcGer_ppar"))
		End Get
		Set 
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_ppar, "NumParcGer_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "Data_ppar"

	''' <summary>
	''' DateTime column read through GetDateTime; s_Data_ppar gives its text form via
	''' GetDateTimeAsString.
	''' </summary>
	Public Overridable Property Data_ppar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_ppar, "Data_ppar"))
		End Get
		Set 
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_ppar, "Data_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "Valor_ppar"

	''' <summary>
	''' Double column; s_Valor_ppar parses text into it with SetDoubleAsString.
	''' </summary>
	Public Overridable Property Valor_ppar() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_ppar, "Valor_ppar"))
		End Get
		Set 
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_ppar, "Valor_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "Origem_ppar"

	''' <summary>
	''' Integer column with a text wrapper in s_Origem_ppar.
	''' </summary>
	Public Overridable Property Origem_ppar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Origem_ppar, "Origem_ppar"))
		End Get
		Set 
			MyBase.SetInteger(MyBase.GetField(Me.fields.Origem_ppar, "Origem_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "JurosParc_ppar"

	''' <summary>
	''' Double column, wrapped as text by s_JurosParc_ppar.
	''' </summary>
	Public Overridable Property JurosParc_ppar() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.JurosParc_ppar, "JurosParc_ppar"))
		End Get
		Set 
			MyBase.SetDouble(MyBase.GetField(Me.fields.JurosParc_ppar, "JurosParc_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CodTv_ppar"

	''' <summary>
	''' String column; s_CodTv_ppar turns an empty string into a null rather than storing it, so an
	''' empty value cannot be written through that wrapper.
	''' </summary>
	Public Overridable Property CodTv_ppar() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodTv_ppar, "CodTv_ppar"))
		End Get
		Set 
			MyBase.SetString(MyBase.GetField(Me.fields.CodTv_ppar, "CodTv_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CodIdx_ppar"

	''' <summary>
	''' Same as CodTv_ppar: through s_CodIdx_ppar an empty string becomes a null column.
	''' </summary>
	Public Overridable Property CodIdx_ppar() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodIdx_ppar, "CodIdx_ppar"))
		End Get
		Set 
			MyBase.SetString(MyBase.GetField(Me.fields.CodIdx_ppar, "CodIdx_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "AmortParc_ppar"

	''' <summary>
	''' Byte columns such as this one hold 0 to 255; a wider value from calling code must fit that
	''' range before it can be assigned here.
	''' </summary>
	Public Overridable Property AmortParc_ppar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AmortParc_ppar, "AmortParc_ppar"))
		End Get
		Set 
			MyBase.SetByte(MyBase.GetField(Me.fields.AmortParc_ppar, "AmortParc_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "BeginEndParc_ppar"

	''' <summary>
	''' Byte column; it and the other Byte columns below have no s_ text wrapper.
	''' </summary>
	Public Overridable Property BeginEndParc_ppar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.BeginEndParc_ppar, "BeginEndParc_ppar"))
		End Get
		Set 
			MyBase.SetByte(MyBase.GetField(Me.fields.BeginEndParc_ppar, "BeginEndParc_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "DataIdxParc_ppar"

	''' <summary>
	''' DateTime column with no text wrapper in this class.
	''' </summary>
	Public Overridable Property DataIdxParc_ppar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataIdxParc_ppar, "DataIdxParc_ppar"))
		End Get
		Set 
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataIdxParc_ppar, "DataIdxParc_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "DataJurParc_ppar"

	Public Overridable Property DataJurParc_ppar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataJurParc_ppar, "DataJurParc_ppar"))
		End Get
		Set 
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataJurParc_ppar, "DataJurParc_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "TotParc_ppar"

	''' <summary>
	''' Short column, range -32768 to 32767, read through GetShort and written through SetShort.
	''' </summary>
	Public Overridable Property TotParc_ppar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TotParc_ppar, "TotParc_ppar"))
		End Get
		Set 
			MyBase.SetShort(MyBase.GetField(Me.fields.TotParc_ppar, "TotParc_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "DataParc_ppar"

	Public Overridable Property DataParc_ppar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataParc_ppar, "DataParc_ppar"))
		End Get
		Set 
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataParc_ppar, "DataParc_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "GrupoIdx_ppar"

	''' <summary>
	''' Short column sharing the GetShort and SetShort pair with TotParc_ppar.
	''' </summary>
	Public Overridable Property GrupoIdx_ppar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.GrupoIdx_ppar, "GrupoIdx_ppar"))
		End Get
		Set 
			MyBase.SetShort(MyBase.GetField(Me.fields.GrupoIdx_ppar, "GrupoIdx_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "GrupoParc_ppar"

	Public Overridable Property GrupoParc_ppar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.GrupoParc_ppar, "GrupoParc_ppar"))
		End Get
		Set 
			MyBase.SetShort(MyBase.GetField(Me.fields.GrupoParc_ppar, "GrupoParc_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CobrarMulta_ppar"

	''' <summary>
	''' Byte column; CobrarJurosAtr_ppar, CobrarImposto_ppar, CobrarCPMF_ppar and CobrarTaxaAdm_ppar
	''' use the same type and accessors.
	''' </summary>
	Public Overridable Property CobrarMulta_ppar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarMulta_ppar, "CobrarMulta_ppar"))
		End Get
		Set 
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarMulta_ppar, "CobrarMulta_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CobrarJurosAtr_ppar"

	Public Overridable Property CobrarJurosAtr_ppar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarJurosAtr_ppar, "CobrarJurosAtr_ppar"))
		End Get
		Set 
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarJurosAtr_ppar, "CobrarJurosAtr_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CobrarImposto_ppar"

	Public Overridable Property CobrarImposto_ppar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarImposto_ppar, "CobrarImposto_ppar"))
		End Get
		Set 
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarImposto_ppar, "CobrarImposto_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CobrarCPMF_ppar"

	Public Overridable Property CobrarCPMF_ppar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarCPMF_ppar, "CobrarCPMF_ppar"))
		End Get
		Set 
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarCPMF_ppar, "CobrarCPMF_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "TotParcGrupo_ppar"

	Public Overridable Property TotParcGrupo_ppar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TotParcGrupo_ppar, "TotParcGrupo_ppar"))
		End Get
		Set 
			MyBase.SetShort(MyBase.GetField(Me.fields.TotParcGrupo_ppar, "TotParcGrupo_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "DtJurosComJuros_ppar"

	''' <summary>
	''' Byte column read and written through GetByte and SetByte.
	''' </summary>
	Public Overridable Property DtJurosComJuros_ppar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.DtJurosComJuros_ppar, "DtJurosComJuros_ppar"))
		End Get
		Set 
			MyBase.SetByte(MyBase.GetField(Me.fields.DtJurosComJuros_ppar, "DtJurosComJuros_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "DataIniPeriodoAluguel_ppar"

	''' <summary>
	''' DateTime column, handled by GetDateTime and SetDateTime.
	''' </summary>
	Public Overridable Property DataIniPeriodoAluguel_ppar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataIniPeriodoAluguel_ppar, "DataIniPeriodoAluguel_ppar"))
		End Get
		Set 
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataIniPeriodoAluguel_ppar, "DataIniPeriodoAluguel_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "DataSegJuros_ppar"

	Public Overridable Property DataSegJuros_ppar() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataSegJuros_ppar, "DataSegJuros_ppar"))
		End Get
		Set 
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataSegJuros_ppar, "DataSegJuros_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "PorcSegJuros_ppar"

	''' <summary>
	''' Double column, handled by GetDouble and SetDouble.
	''' </summary>
	Public Overridable Property PorcSegJuros_ppar() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcSegJuros_ppar, "PorcSegJuros_ppar"))
		End Get
		Set 
			MyBase.SetDouble(MyBase.GetField(Me.fields.PorcSegJuros_ppar, "PorcSegJuros_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CarenciaAtraso_ppar"

	''' <summary>
	''' Short column, like CarenciaAtrasoCorrecao_ppar below.
	''' </summary>
	Public Overridable Property CarenciaAtraso_ppar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtraso_ppar, "CarenciaAtraso_ppar"))
		End Get
		Set 
			MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtraso_ppar, "CarenciaAtraso_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CarenciaAtrasoCorrecao_ppar"

	Public Overridable Property CarenciaAtrasoCorrecao_ppar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_ppar, "CarenciaAtrasoCorrecao_ppar"))
		End Get
		Set 
			MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_ppar, "CarenciaAtrasoCorrecao_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CobrarJurosProRata_ppar"

	''' <summary>
	''' Typed as Short here, unlike the Byte used by the other Cobrar columns, so it goes through
	''' GetShort and SetShort.
	''' </summary>
	Public Overridable Property CobrarJurosProRata_ppar() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.CobrarJurosProRata_ppar, "CobrarJurosProRata_ppar"))
		End Get
		Set 
			MyBase.SetShort(MyBase.GetField(Me.fields.CobrarJurosProRata_ppar, "CobrarJurosProRata_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CobrarJurosProRataPrimeiroMes_ppar"

	''' <summary>
	''' The only Boolean column, handled by GetBoolean and SetBoolean.
	''' </summary>
	Public Overridable Property CobrarJurosProRataPrimeiroMes_ppar() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_ppar, "CobrarJurosProRataPrimeiroMes_ppar"))
		End Get
		Set 
			MyBase.SetBoolean(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_ppar, "CobrarJurosProRataPrimeiroMes_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "CobrarTaxaAdm_ppar"

	Public Overridable Property CobrarTaxaAdm_ppar() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarTaxaAdm_ppar, "CobrarTaxaAdm_ppar"))
		End Get
		Set 
			MyBase.SetByte(MyBase.GetField(Me.fields.CobrarTaxaAdm_ppar, "CobrarTaxaAdm_ppar"), Value)
		End Set
	End Property	
	
#End Region

#Region "NumMdrPreferencial_ppar"

	''' <summary>
	''' Integer column and the last typed property; like every typed property after CodIdx_ppar, it
	''' has no s_ wrapper.
	''' </summary>
	Public Overridable Property NumMdrPreferencial_ppar() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMdrPreferencial_ppar, "NumMdrPreferencial_ppar"))
		End Get
		Set 
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMdrPreferencial_ppar, "NumMdrPreferencial_ppar"), Value)
		End Set
	End Property	
	
#End Region


#End Region	

#Region " String Properties "

	''' <summary>
	''' Text form of NumProp_ppar; IsColumnNull is checked first, so a null column reads as an empty
	''' string instead of going through GetIntegerAsString.
	''' </summary>
	Public Overridable Property s_NumProp_ppar() As String
		Get
			If Me.IsColumnNull("NumProp_ppar") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProp_ppar, "NumProp_ppar"))
			End If
		End Get
		Set
			' VB string equality treats Nothing as equal to String.Empty, so assigning either one
			' nulls the column. Any other text goes to SetIntegerAsString, and its result is
			' assigned to NumProp_ppar. For example, "" gives a null column that reads back as "",
			' while "42" is passed through SetIntegerAsString before being stored.
			If String.Empty = value Then
				Me.SetColumnNull("NumProp_ppar")
			Else
				Me.NumProp_ppar = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null-as-empty mapping, applied to NumParc_ppar.
	''' </summary>
	Public Overridable Property s_NumParc_ppar() As String
		Get
			If Me.IsColumnNull("NumParc_ppar") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParc_ppar, "NumParc_ppar"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumParc_ppar")
			Else
				Me.NumParc_ppar = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Even for this String column the wrapper differs from Tipo_pPar itself: an empty string here
	''' means null, not an empty value.
	''' </summary>
	Public Overridable Property s_Tipo_pPar() As String
		Get
			If Me.IsColumnNull("Tipo_pPar") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo_pPar, "Tipo_pPar"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Tipo_pPar")
			Else
				Me.Tipo_pPar = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Text form of the last key column, with the same null handling as the other key wrappers.
	''' </summary>
	Public Overridable Property s_NumParcGer_ppar() As String
		Get
			If Me.IsColumnNull("NumParcGer_ppar") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcGer_ppar, "NumParcGer_ppar"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumParcGer_ppar")
			Else
				Me.NumParcGer_ppar = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Dates go through GetDateTimeAsString and SetDateTimeAsString, so the text format accepted
	''' and produced is whatever those base methods use.
	''' </summary>
	Public Overridable Property s_Data_ppar() As String
		Get
			If Me.IsColumnNull("Data_ppar") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_ppar, "Data_ppar"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Data_ppar")
			Else
				Me.Data_ppar = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' A null Valor_ppar reads back as an empty string without reaching GetDoubleAsString.
	''' </summary>
	Public Overridable Property s_Valor_ppar() As String
		Get
			If Me.IsColumnNull("Valor_ppar") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_ppar, "Valor_ppar"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Valor_ppar")
			Else
				Me.Valor_ppar = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Integer wrapper for Origem_ppar, built the same way as s_NumProp_ppar.
	''' </summary>
	Public Overridable Property s_Origem_ppar() As String
		Get
			If Me.IsColumnNull("Origem_ppar") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Origem_ppar, "Origem_ppar"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Origem_ppar")
			Else
				Me.Origem_ppar = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Double wrapper for JurosParc_ppar, built the same way as s_Valor_ppar.
	''' </summary>
	Public Overridable Property s_JurosParc_ppar() As String
		Get
			If Me.IsColumnNull("JurosParc_ppar") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.JurosParc_ppar, "JurosParc_ppar"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("JurosParc_ppar")
			Else
				Me.JurosParc_ppar = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Assigning "" nulls CodTv_ppar; any other text passes through SetStringAsString before
	''' reaching the typed setter.
	''' </summary>
	Public Overridable Property s_CodTv_ppar() As String
		Get
			If Me.IsColumnNull("CodTv_ppar") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodTv_ppar, "CodTv_ppar"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodTv_ppar")
			Else
				Me.CodTv_ppar = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Last of the ten text wrappers; the columns after CodIdx_ppar have none.
	''' </summary>
	Public Overridable Property s_CodIdx_ppar() As String
		Get
			If Me.IsColumnNull("CodIdx_ppar") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodIdx_ppar, "CodIdx_ppar"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodIdx_ppar")
			Else
				Me.CodIdx_ppar = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

#End Region	


End Class
#End If
