' Maps rows of the Rescisao table onto a typed entity built on SqlClientEntity. The constructor
' fixes the query source, and the two load methods build SELECT text from it and pass that text,
' with any parameters, to the base LoadFromSql. Once a row is loaded, it is read and written
' through typed properties. Each property passes an entry from the per-instance MyFields object,
' together with the literal column name, to GetField, then calls the base Get or Set method that
' matches its type. The class is MustInherit, so callers reach it only through a derived class.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB.BasicMethods
Imports UAUADODB.CommandTypeEnum


Partial Public MustInherit Class _Rescisao
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity, created with the object and shared by every property
	''' accessor below. Each property reads a different member of it, so all columns of a row go
	''' through this single object.
	''' </summary>
	Private fields As _Rescisao.MyFields = New _Rescisao.MyFields()
	''' <summary>
	''' The where, aggregate and joins holders all start as Nothing when the entity is constructed.
	''' </summary>
	Private _whereClause As _Rescisao.WhereClause = Nothing
	Private _aggregateClause As _Rescisao.AggregateClause = Nothing
	Private _joins As _Rescisao.JoinsProxy = Nothing

#Region "Default Constructor"

	''' <summary>
	''' The base constructor runs first, and QuerySource is set after it. Both load methods read
	''' QuerySource when they build their SQL, so changing this value changes the table they query.
	''' </summary>
	Public Sub New() 
		MyBase.New()
		Me.QuerySource = "Rescisao"
	End Sub

#End Region

#Region "AddNew"

	''' <summary>
	''' Overrides the base AddNew but only delegates to it, so a new row behaves exactly as the base
	''' class defines. Derived classes can override this again to add steps, keeping the MyBase
	''' call.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()		
	End Sub

#End Region	

#Region "LoadAll"

	''' <summary>
	''' Runs an unfiltered SELECT over the whole query source as plain command text with no
	''' parameters (Nothing), and returns the Boolean result of LoadFromSql. Unlike
	''' LoadByPrimaryKey, this method does not wrap the source name in square brackets.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, adCmdText)
	
	End Function

#End Region

#Region "LoadByPrimaryKey"

	''' <summary>
	''' Loads a single row by its two-part key. For example, LoadByPrimaryKey(1520, 3) puts
	''' Num_Res→3 and NumCapRH_Res→1520 into the dictionary. The dictionary's declaration text is
	''' placed ahead of the SELECT, and the key condition comes from GetWherePrimaryKey. Num_Res is
	''' a Byte, so only 0–255 can be passed; a caller converting a larger value with CByte gets an
	''' OverflowException before this method runs.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_Res As Integer, ByVal Num_Res As Byte) As Boolean

		' ListDictionary keeps insertion order, so the declaration text built from it lists
		' Num_Res before NumCapRH_Res. The same dictionary object is passed later to LoadFromSql,
		' so the declared names and the bound values come from one source.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim whereSql As String = ""		
		parameters.Add(_Rescisao.Parameters.Num_Res, Num_Res)
		parameters.Add(_Rescisao.Parameters.NumCapRH_Res, NumCapRH_Res)
				
		' The statement is the parameter declarations, then the SELECT with the bracketed table
		' name, then the primary-key condition. The declarations must come first so the names used
		' in the WHERE text are already defined when the batch runs.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql + Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql, parameters, adCmdText)

	End Function

#End Region

#Region "ColumnNamesCOM"

	''' <summary>
	''' Creates the column-names object on the first call and returns that same instance on every
	''' later call for this entity. No lock guards the check-then-create step.
	''' </summary>
	Public Function ColumnNamesCOM() As Talledex.UAU.Repositorio._Rescisao.RescisaoColumnNames
		
		If ColumnNamesCOMValue Is Nothing Then
			ColumnNamesCOMValue = New Talledex.UAU.Repositorio._Rescisao.RescisaoColumnNames()
		End If
		
		Return ColumnNamesCOMValue
		
	End Function
	
	''' <summary>
	''' Backing field for ColumnNamesCOM. It stays Nothing until that method is first called.
	''' </summary>
	Private ColumnNamesCOMValue As Talledex.UAU.Repositorio._Rescisao.RescisaoColumnNames

#End Region

#Region "Fields Methods"	

	''' <summary>
	''' Part of the primary key used by LoadByPrimaryKey. Like every property here, both get and set
	''' call GetField with the cached field entry and a column-name literal. That literal must match
	''' the column's real name, so renaming a column means editing both the MyFields member and the
	''' string.
	''' </summary>
	Public Overridable Property NumCapRH_Res() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_Res, "NumCapRH_Res"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_Res, "NumCapRH_Res"), value)
		End Set
	End Property

	''' <summary>
	''' Second key column, typed Byte, so stored values are limited to 0–255. Its setter changes the
	''' in-memory key value that GetWherePrimaryKey will later see.
	''' </summary>
	Public Overridable Property Num_Res() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Num_Res, "Num_Res"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Num_Res, "Num_Res"), value)
		End Set
	End Property

	''' <summary>
	''' Date columns go through GetDateTime and SetDateTime. The property type is a non-nullable
	''' DateTime, so whatever the base returns for a missing value is what callers see.
	''' </summary>
	Public Overridable Property DataRescisao_Res() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRescisao_Res, "DataRescisao_Res"))
		End Get
		Set(ByVal value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataRescisao_Res, "DataRescisao_Res"), value)
		End Set
	End Property

	Public Overridable Property DataAviso_Res() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAviso_Res, "DataAviso_Res"))
		End Get
		Set(ByVal value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAviso_Res, "DataAviso_Res"), value)
		End Set
	End Property

	Public Overridable Property QtdeFerias_Res() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.QtdeFerias_Res, "QtdeFerias_Res"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.QtdeFerias_Res, "QtdeFerias_Res"), value)
		End Set
	End Property

	''' <summary>
	''' Monetary and quantity columns use Double through GetDouble and SetDouble. Sums of these
	''' values can carry binary rounding, so compare totals with a tolerance rather than exact
	''' equality.
	''' </summary>
	Public Overridable Property ValorTetoINSS_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTetoINSS_Res, "ValorTetoINSS_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTetoINSS_Res, "ValorTetoINSS_Res"), value)
		End Set
	End Property

	''' <summary>
	''' Flag columns are exposed as Boolean through GetBoolean and SetBoolean. The flags are
	''' independent columns, and nothing in this class keeps related flags such as this one and
	''' Aviso_Res consistent with each other.
	''' </summary>
	Public Overridable Property IndenizacaoAviso_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IndenizacaoAviso_Res, "IndenizacaoAviso_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IndenizacaoAviso_Res, "IndenizacaoAviso_Res"), value)
		End Set
	End Property

	Public Overridable Property Aviso_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Aviso_Res, "Aviso_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Aviso_Res, "Aviso_Res"), value)
		End Set
	End Property

	Public Overridable Property AvisoIndenizado_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.AvisoIndenizado_Res, "AvisoIndenizado_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.AvisoIndenizado_Res, "AvisoIndenizado_Res"), value)
		End Set
	End Property

	''' <summary>
	''' A count of days held in a Byte, so it is capped at 255, like the other Byte counters in this
	''' class.
	''' </summary>
	Public Overridable Property QtdeDiasAviso_Res() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.QtdeDiasAviso_Res, "QtdeDiasAviso_Res"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.QtdeDiasAviso_Res, "QtdeDiasAviso_Res"), value)
		End Set
	End Property

	Public Overridable Property IndMesConvencao_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IndMesConvencao_Res, "IndMesConvencao_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IndMesConvencao_Res, "IndMesConvencao_Res"), value)
		End Set
	End Property

	Public Overridable Property FimContratoExperiencia_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.FimContratoExperiencia_Res, "FimContratoExperiencia_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.FimContratoExperiencia_Res, "FimContratoExperiencia_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorAdiantamento_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorAdiantamento_Res, "ValorAdiantamento_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorAdiantamento_Res, "ValorAdiantamento_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorFGTSAnt_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTSAnt_Res, "ValorFGTSAnt_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorFGTSAnt_Res, "ValorFGTSAnt_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorFGTSMulta_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTSMulta_Res, "ValorFGTSMulta_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorFGTSMulta_Res, "ValorFGTSMulta_Res"), value)
		End Set
	End Property

	Public Overridable Property QtdeHoraTrab_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHoraTrab_Res, "QtdeHoraTrab_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeHoraTrab_Res, "QtdeHoraTrab_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorSalario_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorSalario_Res, "ValorSalario_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorSalario_Res, "ValorSalario_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorMedias_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorMedias_Res, "ValorMedias_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorMedias_Res, "ValorMedias_Res"), value)
		End Set
	End Property

	Public Overridable Property Semana_Res() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Semana_Res, "Semana_Res"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Semana_Res, "Semana_Res"), value)
		End Set
	End Property

	Public Overridable Property DataMedia_Res() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataMedia_Res, "DataMedia_Res"))
		End Get
		Set(ByVal value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataMedia_Res, "DataMedia_Res"), value)
		End Set
	End Property

	Public Overridable Property CalculaDSR_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.CalculaDSR_Res, "CalculaDSR_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.CalculaDSR_Res, "CalculaDSR_Res"), value)
		End Set
	End Property

	Public Overridable Property NumMesesMedia_Res() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NumMesesMedia_Res, "NumMesesMedia_Res"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.NumMesesMedia_Res, "NumMesesMedia_Res"), value)
		End Set
	End Property

	''' <summary>
	''' A day quantity stored as Double rather than Byte, so it accepts fractional values;
	''' QtdeDiasTrab_Res and QtdeFaltas_Res follow the same pattern.
	''' </summary>
	Public Overridable Property QtdeDiasDSR_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeDiasDSR_Res, "QtdeDiasDSR_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeDiasDSR_Res, "QtdeDiasDSR_Res"), value)
		End Set
	End Property

	Public Overridable Property DescValeTrans_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.DescValeTrans_Res, "DescValeTrans_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.DescValeTrans_Res, "DescValeTrans_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorFixo_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorFixo_Res, "ValorFixo_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorFixo_Res, "ValorFixo_Res"), value)
		End Set
	End Property

	Public Overridable Property PagaDecTerceiro_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.PagaDecTerceiro_Res, "PagaDecTerceiro_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.PagaDecTerceiro_Res, "PagaDecTerceiro_Res"), value)
		End Set
	End Property

	''' <summary>
	''' The only String column here; it goes through GetString and SetString. How length or Nothing
	''' values are handled is left to the base accessors.
	''' </summary>
	Public Overridable Property CodSaqueFGTS_Res() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodSaqueFGTS_Res, "CodSaqueFGTS_Res"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodSaqueFGTS_Res, "CodSaqueFGTS_Res"), value)
		End Set
	End Property

	Public Overridable Property QtdeDiasFerColetivas_Res() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.QtdeDiasFerColetivas_Res, "QtdeDiasFerColetivas_Res"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.QtdeDiasFerColetivas_Res, "QtdeDiasFerColetivas_Res"), value)
		End Set
	End Property

	Public Overridable Property HorasExtras_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.HorasExtras_Res, "HorasExtras_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.HorasExtras_Res, "HorasExtras_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorMediasFerias_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorMediasFerias_Res, "ValorMediasFerias_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorMediasFerias_Res, "ValorMediasFerias_Res"), value)
		End Set
	End Property

	Public Overridable Property MesAntFechado_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.MesAntFechado_Res, "MesAntFechado_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.MesAntFechado_Res, "MesAntFechado_Res"), value)
		End Set
	End Property

	Public Overridable Property PagaMedia_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.PagaMedia_Res, "PagaMedia_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.PagaMedia_Res, "PagaMedia_Res"), value)
		End Set
	End Property

	Public Overridable Property TodosMeses_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TodosMeses_Res, "TodosMeses_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TodosMeses_Res, "TodosMeses_Res"), value)
		End Set
	End Property

	Public Overridable Property ValeTransSalBase_Res() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ValeTransSalBase_Res, "ValeTransSalBase_Res"))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ValeTransSalBase_Res, "ValeTransSalBase_Res"), value)
		End Set
	End Property

	Public Overridable Property QtdeDiasTrab_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeDiasTrab_Res, "QtdeDiasTrab_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeDiasTrab_Res, "QtdeDiasTrab_Res"), value)
		End Set
	End Property

	''' <summary>
	''' Proventos, descontos and líquido are three separate stored columns. This class never derives
	''' one from the others, so a caller that changes one must update the others itself.
	''' </summary>
	Public Overridable Property ValorProvento_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorProvento_Res, "ValorProvento_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorProvento_Res, "ValorProvento_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorDesconto_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorDesconto_Res, "ValorDesconto_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorDesconto_Res, "ValorDesconto_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorLiquido_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorLiquido_Res, "ValorLiquido_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorLiquido_Res, "ValorLiquido_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorFGTS_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTS_Res, "ValorFGTS_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorFGTS_Res, "ValorFGTS_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorTribINSS_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribINSS_Res, "ValorTribINSS_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribINSS_Res, "ValorTribINSS_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorTribFGTS_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribFGTS_Res, "ValorTribFGTS_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribFGTS_Res, "ValorTribFGTS_Res"), value)
		End Set
	End Property

	Public Overridable Property ValorTribIRRF_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIRRF_Res, "ValorTribIRRF_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribIRRF_Res, "ValorTribIRRF_Res"), value)
		End Set
	End Property

	Public Overridable Property QtdeFaltas_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeFaltas_Res, "QtdeFaltas_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeFaltas_Res, "QtdeFaltas_Res"), value)
		End Set
	End Property

	''' <summary>
	''' The rate is stored as whatever Double the caller supplies. This class does not scale it or
	''' check its range.
	''' </summary>
	Public Overridable Property PorcAliqIRRF_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqIRRF_Res, "PorcAliqIRRF_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqIRRF_Res, "PorcAliqIRRF_Res"), value)
		End Set
	End Property

	Public Overridable Property QtdeHoraExt_Res() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHoraExt_Res, "QtdeHoraExt_Res"))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeHoraExt_Res, "QtdeHoraExt_Res"), value)
		End Set
	End Property

	''' <summary>
	''' Last mapped column, another Byte counter limited to 0–255. A new column is added the same
	''' way: add a MyFields member and a property that pairs it with the matching name literal.
	''' </summary>
	Public Overridable Property QtdeMesDecTerc_Res() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.QtdeMesDecTerc_Res, "QtdeMesDecTerc_Res"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.QtdeMesDecTerc_Res, "QtdeMesDecTerc_Res"), value)
		End Set
	End Property

#End Region	

End Class
