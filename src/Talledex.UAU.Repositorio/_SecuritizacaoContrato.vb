' Binds the SecuritizacaoContrato table to a typed entity built on SqlClientEntity. The
' constructor sets QuerySource, and LoadAll and LoadByPrimaryKey build SQL text from it and pass
' that text, with a parameter dictionary, to the base LoadFromSql. The typed column properties
' then read and write the loaded data through the base class's typed getters and setters. Each of
' those calls pairs a member of the shared fields object with the column's name, and both go to
' GetField. The s_ properties put a string view over a few of those columns, treating an empty
' string as a database null in both directions.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized

Partial Public MustInherit Class _SecuritizacaoContrato
	Inherits SqlClientEntity

	''' <summary>
	''' Shared by every column property below: each accessor passes the matching member of this
	''' object to GetField together with the column name written as a string, so a new column needs
	''' both a member here and its exact name in the accessor.
	''' </summary>
	Private fields as New MyFields()
	
	Private _whereClause as WhereClause = nothing

	Private _aggregateClause as AggregateClause = nothing
	
	Private _joins as JoinsProxy = nothing

	Public Sub New() 
		' Both load methods build their FROM clause from QuerySource, so it has to hold the table
		' name before either runs; constructing the object is what sets it.
		Me.QuerySource = "SecuritizacaoContrato"
	End Sub

	Public Overrides Sub AddNew()
		' Adds nothing beyond the base call; a derived class that overrides AddNew keeps the base
		' behaviour only if it also calls MyBase.AddNew.
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
	
		' The statement below has no placeholders, so no parameter dictionary is built and Nothing
		' is handed straight to LoadFromSql.
		Dim parameters As ListDictionary = Nothing
		
	
		' Selects every row and column of QuerySource as a plain text command and returns
		' LoadFromSql's Boolean unchanged; here the source name is not wrapped in brackets as it
		' is in LoadByPrimaryKey.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(Num_sec As Int32) As Boolean

		' One dictionary serves twice: it is turned into the text that starts the statement, and
		' it is passed to LoadFromSql as the parameter values.
		Dim paramList As New ListDictionary()
		' Starts empty and is only filled after strSql has already been built from it, so its
		' value at the next concatenation is the empty string.
		Dim cmdWhere As String = ""		
		
					
		' The key comes from Parameters.Num_sec and the value is the caller's argument, so the key
		' number travels as a parameter rather than as text inside the SQL.
		paramList.Add(Parameters.Num_sec, Num_sec)
		
		' The text CriaDeclaracaoParametros builds from paramList is placed first, ahead of the
		' SELECT, so it forms the start of the final command.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' Because cmdWhere is still empty here, this line leaves strSql ending in the bare word
		' WHERE followed by a space; the actual condition is attached only in the LoadFromSql call
		' below.
		strSql = strSql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + cmdWhere
		
		' The condition comes from the base class and is concatenated after strSql in the return;
		' for Num_sec = 42 the final text is the declaration text, then SELECT * FROM
		' [SecuritizacaoContrato] WHERE, then whatever GetWherePrimaryKey returns, with 42
		' supplied through paramList.
		cmdWhere = MyBase.GetWherePrimaryKey() 
		

		' Returns LoadFromSql's Boolean directly; this method itself makes no check of how many
		' rows came back.
		Return MyBase.LoadFromSql(strSql + cmdWhere, paramList, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called, then holds the one instance that the
	''' method hands out.
	''' </summary>
	Private _SecuritizacaoContratoColumnNames As SecuritizacaoContratoColumnNames = Nothing	
	Public Function ColumnNamesCOM() As SecuritizacaoContratoColumnNames
	
		' Lazy creation: the first call builds the object and every later call on the same entity
		' returns that same instance, so all callers share it.
		If _SecuritizacaoContratoColumnNames Is Nothing Then
			_SecuritizacaoContratoColumnNames = New SecuritizacaoContratoColumnNames()
		End If
		
		Return _SecuritizacaoContratoColumnNames
		
	End Function

#Region "Columns Properties"

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Num_sec
	''' </summary>
	'''  
	Public Overridable Property Num_sec As Int32
        Get
            ' Int32 columns go through GetInteger and SetInteger; the property type has to match
            ' the base accessor, and the same pairing is used for QtdePapeis_sec,
            ' Securitizadora_sec and EmissorHipotecario_sec.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_sec, "Num_sec"))
        End Get
        Set
            ' Value is passed on unchanged; this class does no range or format checking before
            ' SetInteger.
            MyBase.SetInteger(MyBase.GetField(fields.Num_sec, "Num_sec"), Value)
        End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Anexos_sec
	''' </summary>
	''' 
	Public Overridable Property Anexos_sec As Byte
		Get
			' Byte columns use GetByte and SetByte, as do Amortizacao_sec, TipoJuros_sec and
			' TipoFluxoPagamento_sec; the property's Byte type limits assigned values to 0 through
			' 255.
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_sec, "Anexos_sec"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_sec, "Anexos_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Identificador_sec
	''' </summary>
	''' 
	Public Overridable Property Identificador_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Identificador_sec, "Identificador_sec"))
		End Get
		Set
			' String columns pass text through GetString and SetString with no trimming or length
			' check in this class.
			MyBase.SetString(MyBase.GetField(fields.Identificador_sec, "Identificador_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Descricao_sec
	''' </summary>
	''' 
	Public Overridable Property Descricao_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_sec, "Descricao_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Descricao_sec, "Descricao_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Empresa_sec
	''' </summary>
	''' 
	Public Overridable Property Empresa_sec As Int16
		Get
			' Int16 columns use GetShort and SetShort, so a value outside -32768 to 32767 cannot
			' reach the setter: VB raises an overflow when converting a wider number to the Int16
			' property type.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_sec, "Empresa_sec"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_sec, "Empresa_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.DataEmissao_sec
	''' </summary>
	''' 
	Public Overridable Property DataEmissao_sec As DateTime
		Get
			' DateTime columns use GetDateTime and SetDateTime; the typed properties have no null
			' case of their own, and for the columns with s_ counterparts null is handled there
			' instead.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmissao_sec, "DataEmissao_sec"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataEmissao_sec, "DataEmissao_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.QtdePapeis_sec
	''' </summary>
	''' 
	Public Overridable Property QtdePapeis_sec As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.QtdePapeis_sec, "QtdePapeis_sec"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.QtdePapeis_sec, "QtdePapeis_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.ValorPreco_sec
	''' </summary>
	''' 
	Public Overridable Property ValorPreco_sec As Double
		Get
			' Double columns, including the rate and fee columns below, are read and written as
			' Double through GetDouble and SetDouble.
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorPreco_sec, "ValorPreco_sec"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValorPreco_sec, "ValorPreco_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.QtdeParcela_sec
	''' </summary>
	''' 
	Public Overridable Property QtdeParcela_sec As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeParcela_sec, "QtdeParcela_sec"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.QtdeParcela_sec, "QtdeParcela_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.TxJuros_sec
	''' </summary>
	''' 
	Public Overridable Property TxJuros_sec As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.TxJuros_sec, "TxJuros_sec"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.TxJuros_sec, "TxJuros_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Retroacao_sec
	''' </summary>
	''' 
	Public Overridable Property Retroacao_sec As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Retroacao_sec, "Retroacao_sec"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Retroacao_sec, "Retroacao_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.DataPrimeiraParcela_sec
	''' </summary>
	''' 
	Public Overridable Property DataPrimeiraParcela_sec As DateTime
		Get
			' Same DateTime pairing as DataEmissao_sec; getter and setter must name the same
			' fields member and column string, or reads and writes would target different columns.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrimeiraParcela_sec, "DataPrimeiraParcela_sec"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataPrimeiraParcela_sec, "DataPrimeiraParcela_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.ValorTarifaAnalise_sec
	''' </summary>
	''' 
	Public Overridable Property ValorTarifaAnalise_sec As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTarifaAnalise_sec, "ValorTarifaAnalise_sec"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValorTarifaAnalise_sec, "ValorTarifaAnalise_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.TxAdicional_sec
	''' </summary>
	''' 
	Public Overridable Property TxAdicional_sec As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.TxAdicional_sec, "TxAdicional_sec"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.TxAdicional_sec, "TxAdicional_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.TipoVenc_sec
	''' </summary>
	''' 
	Public Overridable Property TipoVenc_sec As String
		Get
			' Another String column; like the others, an empty string assigned here is written as
			' text, unlike the s_ accessors, which turn it into null.
			Return MyBase.GetString(MyBase.GetField(fields.TipoVenc_sec, "TipoVenc_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.TipoVenc_sec, "TipoVenc_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Reajuste_sec
	''' </summary>
	''' 
	Public Overridable Property Reajuste_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Reajuste_sec, "Reajuste_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Reajuste_sec, "Reajuste_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Securitizadora_sec
	''' </summary>
	''' 
	Public Overridable Property Securitizadora_sec As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Securitizadora_sec, "Securitizadora_sec"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Securitizadora_sec, "Securitizadora_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.EmissorHipotecario_sec
	''' </summary>
	''' 
	Public Overridable Property EmissorHipotecario_sec As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.EmissorHipotecario_sec, "EmissorHipotecario_sec"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.EmissorHipotecario_sec, "EmissorHipotecario_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Banco_sec
	''' </summary>
	''' 
	Public Overridable Property Banco_sec As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Banco_sec, "Banco_sec"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Banco_sec, "Banco_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.UsrCad_sec
	''' </summary>
	''' 
	Public Overridable Property UsrCad_sec As String
		Get
			' String column read and written through the same GetString and SetString path as the
			' others.
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_sec, "UsrCad_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrCad_sec, "UsrCad_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.DataCad_sec
	''' </summary>
	''' 
	Public Overridable Property DataCad_sec As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_sec, "DataCad_sec"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_sec, "DataCad_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Amortizacao_sec
	''' </summary>
	''' 
	Public Overridable Property Amortizacao_sec As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Amortizacao_sec, "Amortizacao_sec"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Amortizacao_sec, "Amortizacao_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.DataInicioJuros_sec
	''' </summary>
	''' 
	Public Overridable Property DataInicioJuros_sec As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicioJuros_sec, "DataInicioJuros_sec"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicioJuros_sec, "DataInicioJuros_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Agencia_sec
	''' </summary>
	''' 
	Public Overridable Property Agencia_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Agencia_sec, "Agencia_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Agencia_sec, "Agencia_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Conta_sec
	''' </summary>
	''' 
	Public Overridable Property Conta_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Conta_sec, "Conta_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Conta_sec, "Conta_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.TipoJuros_sec
	''' </summary>
	''' 
	Public Overridable Property TipoJuros_sec As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoJuros_sec, "TipoJuros_sec"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoJuros_sec, "TipoJuros_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.DataInicioCorrecao_sec
	''' </summary>
	''' 
	Public Overridable Property DataInicioCorrecao_sec As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicioCorrecao_sec, "DataInicioCorrecao_sec"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicioCorrecao_sec, "DataInicioCorrecao_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.TxJurosAtraso_sec
	''' </summary>
	''' 
	Public Overridable Property TxJurosAtraso_sec As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.TxJurosAtraso_sec, "TxJurosAtraso_sec"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.TxJurosAtraso_sec, "TxJurosAtraso_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.TxMulta_sec
	''' </summary>
	''' 
	Public Overridable Property TxMulta_sec As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.TxMulta_sec, "TxMulta_sec"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.TxMulta_sec, "TxMulta_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.TipoFluxoPagamento_sec
	''' </summary>
	''' 
	Public Overridable Property TipoFluxoPagamento_sec As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoFluxoPagamento_sec, "TipoFluxoPagamento_sec"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoFluxoPagamento_sec, "TipoFluxoPagamento_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.ItemProc_sec
	''' </summary>
	''' 
	Public Overridable Property ItemProc_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ItemProc_sec, "ItemProc_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ItemProc_sec, "ItemProc_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.CapPgto_sec
	''' </summary>
	''' 
	Public Overridable Property CapPgto_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapPgto_sec, "CapPgto_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapPgto_sec, "CapPgto_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.CodigoCmf_sec
	''' </summary>
	''' 
	Public Overridable Property CodigoCmf_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoCmf_sec, "CodigoCmf_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodigoCmf_sec, "CodigoCmf_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.CapContrato_sec
	''' </summary>
	''' 
	Public Overridable Property CapContrato_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapContrato_sec, "CapContrato_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CapContrato_sec, "CapContrato_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.HistLancFluxoPGTO_sec
	''' </summary>
	''' 
	Public Overridable Property HistLancFluxoPGTO_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistLancFluxoPGTO_sec, "HistLancFluxoPGTO_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.HistLancFluxoPGTO_sec, "HistLancFluxoPGTO_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.HistLancContrato_sec
	''' </summary>
	''' 
	Public Overridable Property HistLancContrato_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.HistLancContrato_sec, "HistLancContrato_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.HistLancContrato_sec, "HistLancContrato_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.ObraProc_sec
	''' </summary>
	''' 
	Public Overridable Property ObraProc_sec As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc_sec, "ObraProc_sec"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ObraProc_sec, "ObraProc_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.CarenciaPrincipal_sec
	''' </summary>
	''' 
	Public Overridable Property CarenciaPrincipal_sec As Int16
		Get
			' Int16 column, so the same -32768 to 32767 limit from the property type applies here
			' and in the two columns that follow.
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaPrincipal_sec, "CarenciaPrincipal_sec"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.CarenciaPrincipal_sec, "CarenciaPrincipal_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.CarenciaJuros_sec
	''' </summary>
	''' 
	Public Overridable Property CarenciaJuros_sec As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaJuros_sec, "CarenciaJuros_sec"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.CarenciaJuros_sec, "CarenciaJuros_sec"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.CarenciaCorrecao_sec
	''' </summary>
	''' 
	Public Overridable Property CarenciaCorrecao_sec As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CarenciaCorrecao_sec, "CarenciaCorrecao_sec"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.CarenciaCorrecao_sec, "CarenciaCorrecao_sec"), Value)
		End Set
	End Property

#End Region  
			
#Region "Columns Nullable Properties"

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Num_sec
	''' </summary>
	''' 	 
	Public Overridable Property s_Num_sec As String 
		Get
			' The null test is made by column name before any read, so a null Num_sec returns
			' String.Empty and never reaches GetIntegerAsString.
			If MyBase.IsColumnNull("Num_sec") Then
				Return String.Empty
			Else 
				' A non-null value is turned into text by GetIntegerAsString, using the same
				' fields member and name as the typed Num_sec property.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_sec, "Num_sec"))
			End If

		End Get
		Set
			' VB's string = operator treats Nothing as equal to String.Empty, so assigning either
			' Nothing or an empty string sets the column to null.
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_sec")
			Else 
				' Any other text is converted by SetIntegerAsString and then assigned through the
				' typed Num_sec property, so it ends in the same SetInteger call as a direct
				' assignment.
				Num_sec = MyBase.SetIntegerAsString(Value)
		    End If
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Anexos_sec
	''' </summary>
	''' 	 
	Public Overridable Property s_Anexos_sec As String 
		Get
			' Same null-to-empty mapping as s_Num_sec, checked by the column name Anexos_sec
			' before reading.
			If MyBase.IsColumnNull("Anexos_sec") Then
				Return String.Empty
			Else 
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_sec, "Anexos_sec"))
			End If

		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Anexos_sec")
			Else 
				' The converted value is stored through Anexos_sec, so the Byte type's 0 to 255
				' range applies to whatever SetByteAsString returns.
				Anexos_sec = MyBase.SetByteAsString(Value)
		    End If
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Identificador_sec
	''' </summary>
	''' 	 
	Public Overridable Property s_Identificador_sec As String 
		Get
			' For a string column, reading null gives back an empty string, the same result an
			' empty stored value would give.
			If MyBase.IsColumnNull("Identificador_sec") Then
				Return String.Empty
			Else 
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Identificador_sec, "Identificador_sec"))
			End If

		End Get
		Set
			' An empty string can never be stored through this property: assigning it writes null,
			' and null reads back as an empty string, so the two cannot be told apart here.
			If String.Empty = value Then
				MyBase.SetColumnNull("Identificador_sec")
			Else 
				' SetStringAsString's result goes through Identificador_sec, the same SetString
				' route a direct assignment takes.
				Identificador_sec = MyBase.SetStringAsString(Value)
		    End If
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Descricao_sec
	''' </summary>
	''' 	 
	Public Overridable Property s_Descricao_sec As String 
		Get
			' Follows the same null check as s_Identificador_sec, by column name Descricao_sec.
			If MyBase.IsColumnNull("Descricao_sec") Then
				Return String.Empty
			Else 
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_sec, "Descricao_sec"))
			End If

		End Get
		Set
			' As with Identificador_sec, an empty or Nothing description becomes a database null
			' rather than an empty string.
			If String.Empty = value Then
				MyBase.SetColumnNull("Descricao_sec")
			Else 
				Descricao_sec = MyBase.SetStringAsString(Value)
		    End If
		End Set
	End Property

	''' <summary>
	''' Maps to  SecuritizacaoContrato.Empresa_sec
	''' </summary>
	''' 	 
	Public Overridable Property s_Empresa_sec As String 
		Get
			' A null Empresa_sec reads as an empty string; otherwise GetShortAsString formats the
			' stored Int16.
			If MyBase.IsColumnNull("Empresa_sec") Then
				Return String.Empty
			Else 
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_sec, "Empresa_sec"))
			End If

		End Get
		Set
			' For example, assigning "15" skips this branch and goes to SetShortAsString, while
			' assigning "" leaves Empresa_sec null.
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_sec")
			Else 
				' The converted value is assigned through the Int16 property Empresa_sec, so it
				' reaches SetShort and is subject to the Int16 range.
				Empresa_sec = MyBase.SetShortAsString(Value)
		    End If
		End Set
	End Property

#End Region	

End Class
