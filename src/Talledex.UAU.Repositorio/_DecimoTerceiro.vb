' Maps rows of the DecimoTerceiro table onto typed properties through the SqlClientEntity base
' class, which holds the loaded data and does the reading, writing and null tracking. The
' constructor sets QuerySource, and both load methods build their SELECT text from it, so every
' load depends on that value. LoadByPrimaryKey puts its two key values into a parameter list, puts
' a declaration built from that list before the SQL, and appends the key condition supplied by the
' base class. Typed properties read and write columns by name through GetField. The s_ properties
' expose some of those columns as text, with an empty string standing for a database null. The
' class is MustInherit, so instances come from a derived class.
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _DecimoTerceiro
	Inherits SqlClientEntity

	''' <summary>
	''' Every property below passes its own member of this object to GetField, together with the
	''' matching column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called, which creates it and then reuses that
	''' one instance.
	''' </summary>
	Private _columnNames As DecimoTerceiroColumnNames

#Region " Constructores "

		Public Sub New() 
			' Both LoadAll and LoadByPrimaryKey concatenate this name into their SQL, so changing
			' it redirects every load to another table or view.
			Me.QuerySource = "DecimoTerceiro"
		End Sub
		
#End Region

#Region " Métodos de Agregação "

		''' <summary>
		''' Adds no behaviour of its own, so new-row handling is exactly what the base class does.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
		
#End Region

#Region " Métodos de Carga "

		Public Function LoadAll() As Boolean
			' This query takes no parameters, so Nothing is passed as the parameter list.
			Dim paramList As ListDictionary = Nothing
			' The Boolean result is passed straight through from LoadFromSql, and no filter is
			' added.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
		End Function
		
		''' <summary>
		''' The two arguments are added to the parameter list in the order date first, then
		''' NumCapRH_DTer.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(DataFolha_DTer As DateTime, NumCapRH_DTer As Integer) As Boolean
			Dim paramList As ListDictionary = New ListDictionary()
	
			' This is still empty when sqlQuery is built, so sqlQuery ends with "WHERE ". The real
			' key condition is only concatenated in the final LoadFromSql call.
			Dim wherePrimaryKey As String = ""
			paramList.Add(Parameters.DataFolha_DTer, DataFolha_DTer)
			paramList.Add(Parameters.NumCapRH_DTer, NumCapRH_DTer)
	
			' The declaration comes from both list entries and is placed ahead of the SELECT, so
			' the key condition appended later can refer to the declared parameters.
			Dim parameterDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
			Dim sqlQuery As String = parameterDeclaration & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
	
			' The key condition comes from the base class rather than from this method. It must be
			' read before the final call, because sqlQuery itself stops at "WHERE ".
			wherePrimaryKey = MyBase.GetWherePrimaryKey()
	
			' The finished text is the declaration, then "SELECT * FROM [DecimoTerceiro] WHERE ",
			' then the base class's key condition. It runs with both key parameters as an ADO text
			' command.
			Return MyBase.LoadFromSql(sqlQuery + wherePrimaryKey, paramList, CommandTypeEnum.adCmdText)
		End Function
		
#End Region	

#Region " Propriedades "

		''' <summary>
		''' This is one of the two key columns passed to LoadByPrimaryKey. Each typed property reads
		''' and writes through GetField with the column name spelled exactly as below.
		''' </summary>
		Public Overridable Property NumCapRH_DTer As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_DTer, "NumCapRH_DTer"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_DTer, "NumCapRH_DTer"), Value)
			End Set
		End Property
		
		''' <summary>
		''' This is the other key column, the date argument of LoadByPrimaryKey.
		''' </summary>
		Public Overridable Property DataFolha_DTer As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_DTer, "DataFolha_DTer"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_DTer, "DataFolha_DTer"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Stored as Short, so callers must convert values into the range -32768 to 32767 before
		''' assigning.
		''' </summary>
		Public Overridable Property Empresa_DTer As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_DTer, "Empresa_DTer"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_DTer, "Empresa_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property Obra_DTer As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_DTer, "Obra_DTer"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Obra_DTer, "Obra_DTer"), Value)
			End Set
		End Property
		
		''' <summary>
		''' All monetary and rate columns from here on use Double through GetDouble and SetDouble,
		''' so values are binary floating point rather than Decimal.
		''' </summary>
		Public Overridable Property ValBruto_DTer As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValBruto_DTer, "ValBruto_DTer"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValBruto_DTer, "ValBruto_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property ValProvento_DTer As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValProvento_DTer, "ValProvento_DTer"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValProvento_DTer, "ValProvento_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property ValDesconto_DTer As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDesconto_DTer, "ValDesconto_DTer"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDesconto_DTer, "ValDesconto_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property ValLiquido_DTer As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValLiquido_DTer, "ValLiquido_DTer"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValLiquido_DTer, "ValLiquido_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property ValFgts_DTer As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValFgts_DTer, "ValFgts_DTer"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValFgts_DTer, "ValFgts_DTer"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Here the column names switch to a lowercase "Dter" suffix. The string passed to GetField
		''' must match the member name in the same case.
		''' </summary>
		Public Overridable Property ValTribFgts_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValTribFgts_Dter, "ValTribFgts_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValTribFgts_Dter, "ValTribFgts_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property ValTribInss_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValTribInss_Dter, "ValTribInss_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValTribInss_Dter, "ValTribInss_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property ValTribIrrf_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValTribIrrf_Dter, "ValTribIrrf_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValTribIrrf_Dter, "ValTribIrrf_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcAliqIrrf_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqIrrf_Dter, "PorcAliqIrrf_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcAliqIrrf_Dter, "PorcAliqIrrf_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property PorcAliqInss_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqInss_Dter, "PorcAliqInss_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcAliqInss_Dter, "PorcAliqInss_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property ValDepIrrf_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValDepIrrf_Dter, "ValDepIrrf_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValDepIrrf_Dter, "ValDepIrrf_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property QtdeHExtra_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHExtra_Dter, "QtdeHExtra_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.QtdeHExtra_Dter, "QtdeHExtra_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property ValRemuneracao_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValRemuneracao_Dter, "ValRemuneracao_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValRemuneracao_Dter, "ValRemuneracao_Dter"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Unlike the hour quantity above, which is Double, this count is a Short and holds whole
		''' numbers only.
		''' </summary>
		Public Overridable Property QtdeRemuneracao_Dter As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.QtdeRemuneracao_Dter, "QtdeRemuneracao_Dter"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.QtdeRemuneracao_Dter, "QtdeRemuneracao_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property UsrCad_Dter As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Dter, "UsrCad_Dter"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_Dter, "UsrCad_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property DataCad_Dter As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Dter, "DataCad_Dter"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Dter, "DataCad_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property NumProc_Dter As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Dter, "NumProc_Dter"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumProc_Dter, "NumProc_Dter"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Read and written as Boolean, whereas Reintegrado_DTer and IndicaCalculoIRRF_Dter further
		''' down use Byte, with values from 0 to 255.
		''' </summary>
		Public Overridable Property LancManual_DTer As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.LancManual_DTer, "LancManual_DTer"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.LancManual_DTer, "LancManual_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property EmpresaProc_Dter As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_Dter, "EmpresaProc_Dter"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_Dter, "EmpresaProc_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property ObraProc_Dter As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ObraProc_Dter, "ObraProc_Dter"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ObraProc_Dter, "ObraProc_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property DataPgto_Dter As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_Dter, "DataPgto_Dter"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_Dter, "DataPgto_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property CAP_Dter As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CAP_Dter, "CAP_Dter"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CAP_Dter, "CAP_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property DataPrevistaPgto_Dter As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevistaPgto_Dter, "DataPrevistaPgto_Dter"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataPrevistaPgto_Dter, "DataPrevistaPgto_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property ValSalBase_DTer As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValSalBase_DTer, "ValSalBase_DTer"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValSalBase_DTer, "ValSalBase_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property DescontaFaltas_DTer As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.DescontaFaltas_DTer, "DescontaFaltas_DTer"))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DescontaFaltas_DTer, "DescontaFaltas_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property CodCargo_DTer As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodCargo_DTer, "CodCargo_DTer"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodCargo_DTer, "CodCargo_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property NumFunc_DTer As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumFunc_DTer, "NumFunc_DTer"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumFunc_DTer, "NumFunc_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property CodDep_DTer As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodDep_DTer, "CodDep_DTer"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodDep_DTer, "CodDep_DTer"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Byte, not Boolean, so values other than 0 and 1 can be stored and read back.
		''' </summary>
		Public Overridable Property Reintegrado_DTer As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Reintegrado_DTer, "Reintegrado_DTer"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Reintegrado_DTer, "Reintegrado_DTer"), Value)
			End Set
		End Property
		
		Public Overridable Property BaseBrutaIRRF_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.BaseBrutaIRRF_Dter, "BaseBrutaIRRF_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.BaseBrutaIRRF_Dter, "BaseBrutaIRRF_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property VlrDedIRRFPensao_Dter As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.VlrDedIRRFPensao_Dter, "VlrDedIRRFPensao_Dter"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.VlrDedIRRFPensao_Dter, "VlrDedIRRFPensao_Dter"), Value)
			End Set
		End Property
		
		Public Overridable Property IndicaCalculoIRRF_Dter As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.IndicaCalculoIRRF_Dter, "IndicaCalculoIRRF_Dter"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.IndicaCalculoIRRF_Dter, "IndicaCalculoIRRF_Dter"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Created on first call and then reused, so every caller shares the same
		''' DecimoTerceiroColumnNames instance.
		''' </summary>
		Public Function ColumnNamesCOM() as DecimoTerceiroColumnNames
			If _columnNames Is Nothing Then _columnNames = New DecimoTerceiroColumnNames()
			Return _columnNames
		End Function	
		
			''' <summary>
			''' This s_ property and the others below share one pattern. A null column reads as an
			''' empty string, and assigning an empty string writes a null instead of a value.
			''' </summary>
			Public Overridable Property s_NumCapRH_DTer As String
			Get
				' Checking for null first means a null column never reaches GetIntegerAsString and
				' simply reads back as String.Empty.
				If MyBase.IsColumnNull("NumCapRH_DTer") Then Return String.Empty
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_DTer, "NumCapRH_DTer"))
			End Get
			Set(ByVal Value As String)
				' Visual Basic's = treats Nothing as equal to String.Empty, so assigning Nothing
				' also sets the column to null.
				If String.Empty = Value Then
					MyBase.SetColumnNull("NumCapRH_DTer")
				Else
					' Non-empty text is converted by SetIntegerAsString and then goes through the
					' Overridable typed property, so a derived class's override of NumCapRH_DTer
					' also applies here.
					Me.NumCapRH_DTer = MyBase.SetIntegerAsString(Value)
				End If
			End Set
			End Property
		
			''' <summary>
			''' Same pattern for the date key. For example, assigning "" nulls DataFolha_DTer, and
			''' reading it afterwards returns "" without any date formatting.
			''' </summary>
			Public Overridable Property s_DataFolha_DTer As String
			Get
				If MyBase.IsColumnNull("DataFolha_DTer") Then Return String.Empty
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_DTer, "DataFolha_DTer"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("DataFolha_DTer")
				Else
					' The date text is parsed by SetDateTimeAsString, and the result is assigned
					' through the typed DataFolha_DTer property.
					Me.DataFolha_DTer = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
			End Property
		
			''' <summary>
			''' Same pattern, but the value is converted through the Short helpers, so the text must
			''' parse into the Short range.
			''' </summary>
			Public Overridable Property s_Empresa_DTer As String
			Get
				If MyBase.IsColumnNull("Empresa_DTer") Then Return String.Empty
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_DTer, "Empresa_DTer"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Empresa_DTer")
				Else
					Me.Empresa_DTer = MyBase.SetShortAsString(Value)
				End If
			End Set
			End Property
		
			''' <summary>
			''' The column is already a string, but an empty string still means null here. That
			''' means an empty value cannot be stored through this property, only through Obra_DTer.
			''' </summary>
			Public Overridable Property s_Obra_DTer As String
			Get
				If MyBase.IsColumnNull("Obra_DTer") Then Return String.Empty
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_DTer, "Obra_DTer"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("Obra_DTer")
				Else
					Me.Obra_DTer = MyBase.SetStringAsString(Value)
				End If
			End Set
			End Property
		
			''' <summary>
			''' Same pattern for Double columns. For example, assigning "" nulls ValBruto_DTer,
			''' while any other text is converted by SetDoubleAsString and assigned through
			''' ValBruto_DTer.
			''' </summary>
			Public Overridable Property s_ValBruto_DTer As String
			Get
				If MyBase.IsColumnNull("ValBruto_DTer") Then Return String.Empty
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBruto_DTer, "ValBruto_DTer"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ValBruto_DTer")
				Else
					Me.ValBruto_DTer = MyBase.SetDoubleAsString(Value)
				End If
			End Set
			End Property
		
			Public Overridable Property s_ValProvento_DTer As String
			Get
				If MyBase.IsColumnNull("ValProvento_DTer") Then Return String.Empty
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValProvento_DTer, "ValProvento_DTer"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ValProvento_DTer")
				Else
					Me.ValProvento_DTer = MyBase.SetDoubleAsString(Value)
				End If
			End Set
			End Property
		
			Public Overridable Property s_ValDesconto_DTer As String
			Get
				If MyBase.IsColumnNull("ValDesconto_DTer") Then Return String.Empty
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDesconto_DTer, "ValDesconto_DTer"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ValDesconto_DTer")
				Else
					Me.ValDesconto_DTer = MyBase.SetDoubleAsString(Value)
				End If
			End Set
			End Property
		
			''' <summary>
			''' This is the last s_ wrapper. Other columns, such as ValFgts_DTer and the rest, are
			''' reachable only through their typed properties, with no string or null form.
			''' </summary>
			Public Overridable Property s_ValLiquido_DTer As String
			Get
				If MyBase.IsColumnNull("ValLiquido_DTer") Then Return String.Empty
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValLiquido_DTer, "ValLiquido_DTer"))
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull("ValLiquido_DTer")
				Else
					Me.ValLiquido_DTer = MyBase.SetDoubleAsString(Value)
				End If
			End Set
			End Property
		
#End Region	

End Class
