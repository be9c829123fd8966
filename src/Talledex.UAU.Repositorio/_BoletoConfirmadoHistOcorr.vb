' Maps the BoletoConfirmadoHistOcorr table onto an ADO-backed entity. Typed and string-form
' properties read and write the current row's thirteen columns, while nested classes build the
' parameters, equality conditions, aggregates and joins that the base Query turns into SQL. Rows
' are loaded through LoadAll or LoadByPrimaryKey. Changes are saved through GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand, which share the Parameters factory and the parameter
' order set by CreateParameters. The info-object methods at the end validate required fields, copy
' values between an info object and the current row, and keep the loaded rows in step after a
' delete.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so callers work through a derived entity. Every column accessor is Overridable,
''' which lets that subclass change how a single column is read or written.
''' </summary>
Public MustInherit Class _BoletoConfirmadoHistOcorr
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete SQL
		' and every Where tear-off read, so the constructor must set it before any of them run.
		Me.QuerySource = "BoletoConfirmadoHistOcorr"
	End Sub

	''' <summary>
	''' Plain pass-through to the base AddNew. The Overloads AddNew that takes an info object
	''' validates first and may reuse an already loaded row instead of adding one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
		
	
	''' <summary>
	''' Loads every row of the table with no filter. It returns the Boolean from the base
	''' LoadFromSql unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
	    ' parameters is Nothing because no value is bound, and the text is run as adCmdText.
	    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row whose identity key equals Num_bcho. Like LoadAll, the result is
	''' whatever LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_bcho As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()		
		Dim _WhereString As String = ""
										
		' The key is bound under the @Num_bcho parameter that Parameters.Num_bcho builds, so its
		' name matches the one GetWherePrimaryKey refers to.
		parameters.Add(_BoletoConfirmadoHistOcorr.Parameters.Num_bcho, Num_bcho)
					
		' The text CriaDeclaracaoParametros returns for the bound parameter becomes the start of
		' the command, and the SELECT is appended after it.
		Dim val As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' _WhereString is still empty here, so the statement ends in WHERE. The key predicate from
		' GetWherePrimaryKey is joined on in the LoadFromSql call below. Swapping this line with
		' the next would put the predicate into the text twice.
		val += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
        _WhereString = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(val + _WhereString, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

    ''' <summary>
    ''' Creates one BoletoConfirmadoHistOcorrColumnNames on first call and keeps it in en, so every
    ''' later call returns the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As BoletoConfirmadoHistOcorrColumnNames
        If en Is Nothing Then
            en = New BoletoConfirmadoHistOcorrColumnNames
        End If
        Return en
    End Function
			
	Public Overridable Property Num_bcho() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.Num_bcho, "Num_bcho"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.Num_bcho, "Num_bcho"), value)
		End Set
	End Property
	
	''' <summary>
	''' Int64 pairs with the BigInt parameter, as Short pairs with SmallInt, Byte with TinyInt and
	''' Boolean with Bit in the Parameters class. Changing a property type here needs the matching
	''' parameter type changed too.
	''' </summary>
	Public Overridable Property SeuNum_bcho() As Int64
		Get
			Return MyBase.GetLong(Me.GetField(fields.SeuNum_bcho, "SeuNum_bcho"))
		End Get
		Set
			MyBase.SetLong(Me.GetField(fields.SeuNum_bcho, "SeuNum_bcho"), value)
		End Set
	End Property
	
	Public Overridable Property Banco_bcho() As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.Banco_bcho, "Banco_bcho"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.Banco_bcho, "Banco_bcho"), value)
		End Set
	End Property
	
	''' <summary>
	''' NumBol_bcho is a plain Int32 column, unrelated to the identity key Num_bcho despite the
	''' similar name.
	''' </summary>
	Public Overridable Property NumBol_bcho() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumBol_bcho, "NumBol_bcho"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.NumBol_bcho, "NumBol_bcho"), value)
		End Set
	End Property
	
	Public Overridable Property Ocorrencia_bcho() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Ocorrencia_bcho, "Ocorrencia_bcho"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.Ocorrencia_bcho, "Ocorrencia_bcho"), value)
		End Set
	End Property
	
	''' <summary>
	''' Stored as a Bit, so the column holds only true, false or null.
	''' </summary>
	Public Overridable Property TipoMovimento_bcho() As Boolean
		Get
			Return MyBase.GetBoolean(Me.GetField(fields.TipoMovimento_bcho, "TipoMovimento_bcho"))
		End Get
		Set
			MyBase.SetBoolean(Me.GetField(fields.TipoMovimento_bcho, "TipoMovimento_bcho"), value)
		End Set
	End Property
	
	Public Overridable Property ClienteVen_bcho() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.ClienteVen_bcho, "ClienteVen_bcho"))
		End Get
		Set
			MyBase.SetInteger(Me.GetField(fields.ClienteVen_bcho, "ClienteVen_bcho"), value)
		End Set
	End Property
	
	Public Overridable Property Empresa_bcho() As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.Empresa_bcho, "Empresa_bcho"))
		End Get
		Set
			MyBase.SetShort(Me.GetField(fields.Empresa_bcho, "Empresa_bcho"), value)
		End Set
	End Property
	
	''' <summary>
	''' ContaBanco_bcho and TipoCobranca_bcho are the two columns that AddNew and GetInfoData treat
	''' as nullable, checking IsColumnNull before they copy a value.
	''' </summary>
	Public Overridable Property ContaBanco_bcho() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.ContaBanco_bcho, "ContaBanco_bcho"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.ContaBanco_bcho, "ContaBanco_bcho"), value)
		End Set
	End Property
	
	''' <summary>
	''' A TinyInt column read and written as Byte, so values run from 0 to 255.
	''' </summary>
	Public Overridable Property TipoCobranca_bcho() As Byte
		Get
			Return MyBase.GetByte(Me.GetField(fields.TipoCobranca_bcho, "TipoCobranca_bcho"))
		End Get
		Set
			MyBase.SetByte(Me.GetField(fields.TipoCobranca_bcho, "TipoCobranca_bcho"), value)
		End Set
	End Property
	
	Public Overridable Property NomeArquivo_bcho() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.NomeArquivo_bcho, "NomeArquivo_bcho"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.NomeArquivo_bcho, "NomeArquivo_bcho"), value)
		End Set
	End Property
	
	''' <summary>
	''' ValidaDadosNotNull rejects an info object whose DataCad_bcho equals the midnight CDate
	''' literal, so AddNew, Insert and Alter never pass such a value on to this setter.
	''' </summary>
	Public Overridable Property DataCad_bcho() As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.DataCad_bcho, "DataCad_bcho"))
		End Get
		Set
			MyBase.SetDateTime(Me.GetField(fields.DataCad_bcho, "DataCad_bcho"), value)
		End Set
	End Property
	
	Public Overridable Property UsrCad_bcho() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.UsrCad_bcho, "UsrCad_bcho"))
		End Get
		Set
			MyBase.SetString(Me.GetField(fields.UsrCad_bcho, "UsrCad_bcho"), value)
		End Set
	End Property
	
	
	''' <summary>
	''' String-form accessors: a null column reads as String.Empty, and assigning String.Empty sets
	''' the column to null. Any other text is converted by SetIntegerAsString and stored through the
	''' typed setter. VB's = treats Nothing as an empty string, so assigning Nothing also nulls the
	''' column. Example: s_Num_bcho = "42" stores 42.
	''' </summary>
	Public Overridable Property s_Num_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("Num_bcho"), String.Empty, Me.GetIntegerAsString(Me.GetField(fields.Num_bcho, "Num_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_bcho")
			Else
				Me.Num_bcho = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property 
	
	''' <summary>
	''' Same scheme for the Int64 column. The text is converted by SetLongAsString, and an empty
	''' string never reaches that converter.
	''' </summary>
	Public Overridable Property s_SeuNum_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("SeuNum_bcho"), String.Empty, Me.GetLongAsString(Me.GetField(fields.SeuNum_bcho, "SeuNum_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("SeuNum_bcho")
			Else
				Me.SeuNum_bcho = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property 
	
	Public Overridable Property s_Banco_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("Banco_bcho"), String.Empty, Me.GetShortAsString(Me.GetField(fields.Banco_bcho, "Banco_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Banco_bcho")
			Else
				Me.Banco_bcho = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property 
	
	Public Overridable Property s_NumBol_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("NumBol_bcho"), String.Empty, Me.GetIntegerAsString(Me.GetField(fields.NumBol_bcho, "NumBol_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("NumBol_bcho")
			Else
				Me.NumBol_bcho = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property 
	
	''' <summary>
	''' For string columns the empty-string rule means this property cannot store an empty value:
	''' s_Ocorrencia_bcho = "" writes null.
	''' </summary>
	Public Overridable Property s_Ocorrencia_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("Ocorrencia_bcho"), String.Empty, Me.GetStringAsString(Me.GetField(fields.Ocorrencia_bcho, "Ocorrencia_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Ocorrencia_bcho")
			Else
				Me.Ocorrencia_bcho = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property 
	
	''' <summary>
	''' Any non-empty text is handed to SetBooleanAsString, so which strings count as true is
	''' decided there, not here.
	''' </summary>
	Public Overridable Property s_TipoMovimento_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("TipoMovimento_bcho"), String.Empty, Me.GetBooleanAsString(Me.GetField(fields.TipoMovimento_bcho, "TipoMovimento_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoMovimento_bcho")
			Else
				Me.TipoMovimento_bcho = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property 
	
	Public Overridable Property s_ClienteVen_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("ClienteVen_bcho"), String.Empty, Me.GetIntegerAsString(Me.GetField(fields.ClienteVen_bcho, "ClienteVen_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("ClienteVen_bcho")
			Else
				Me.ClienteVen_bcho = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property 
	
	Public Overridable Property s_Empresa_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("Empresa_bcho"), String.Empty, Me.GetShortAsString(Me.GetField(fields.Empresa_bcho, "Empresa_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_bcho")
			Else
				Me.Empresa_bcho = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property 
	
	Public Overridable Property s_ContaBanco_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("ContaBanco_bcho"), String.Empty, Me.GetStringAsString(Me.GetField(fields.ContaBanco_bcho, "ContaBanco_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("ContaBanco_bcho")
			Else
				Me.ContaBanco_bcho = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property 
	
	''' <summary>
	''' The text is converted by SetByteAsString before the Byte setter runs. An empty string nulls
	''' the column instead.
	''' </summary>
	Public Overridable Property s_TipoCobranca_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("TipoCobranca_bcho"), String.Empty, Me.GetByteAsString(Me.GetField(fields.TipoCobranca_bcho, "TipoCobranca_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("TipoCobranca_bcho")
			Else
				Me.TipoCobranca_bcho = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property 
	
	Public Overridable Property s_NomeArquivo_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("NomeArquivo_bcho"), String.Empty, Me.GetStringAsString(Me.GetField(fields.NomeArquivo_bcho, "NomeArquivo_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("NomeArquivo_bcho")
			Else
				Me.NomeArquivo_bcho = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property 
	
	''' <summary>
	''' The date text is parsed by SetDateTimeAsString. String.Empty nulls the column instead of
	''' reaching that parser.
	''' </summary>
	Public Overridable Property s_DataCad_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("DataCad_bcho"), String.Empty, Me.GetDateTimeAsString(Me.GetField(fields.DataCad_bcho, "DataCad_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_bcho")
			Else
				Me.DataCad_bcho = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property 
	
	Public Overridable Property s_UsrCad_bcho() As String
		Get
			Return If(MyBase.IsColumnNull("UsrCad_bcho"), String.Empty, Me.GetStringAsString(Me.GetField(fields.UsrCad_bcho, "UsrCad_bcho")))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrCad_bcho")
			Else
				Me.UsrCad_bcho = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property 
	
	''' <summary>
	''' One MyFields per entity. Its Field properties supply the first argument that every typed
	''' accessor passes to GetField.
	''' </summary>
	Private fields As _BoletoConfirmadoHistOcorr.MyFields = New _BoletoConfirmadoHistOcorr.MyFields

    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
	
        Public Shared ReadOnly Property Num_bcho() As Parameter
			Get
				' The name must stay "@Num_bcho". GetInsertCommand finds the output parameter by
				' this Name, and AddJoinCondition strips the @ from it to build its key.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_bcho", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property SeuNum_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SeuNum_bcho", SqlDbType.BigInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Banco_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_bcho", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumBol_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumBol_bcho", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Ocorrencia_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ocorrencia_bcho", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoMovimento_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoMovimento_bcho", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ClienteVen_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ClienteVen_bcho", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Empresa_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_bcho", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ContaBanco_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_bcho", SqlDbType.VarChar, 20)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoCobranca_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCobranca_bcho", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NomeArquivo_bcho() As Parameter
			Get
				' VarChar of length 255, the longest of the four text parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@NomeArquivo_bcho", SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_bcho() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_bcho", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_bcho() As Parameter
			Get
				' UsrCad_bcho is limited to 8 characters by this parameter size.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_bcho", SqlDbType.VarChar, 8)
			End Get
		End Property

    End Class

    <Microsoft.VisualBasic.ComClass()> _
	Public Class BoletoConfirmadoHistOcorrColumnNames 
	
        Public ReadOnly Property Num_bcho() As String
            Get
                Return "Num_bcho"
            End Get
        End Property
		
        Public ReadOnly Property SeuNum_bcho() As String
            Get
                Return "SeuNum_bcho"
            End Get
        End Property
		
        Public ReadOnly Property Banco_bcho() As String
            Get
                Return "Banco_bcho"
            End Get
        End Property
		
        Public ReadOnly Property NumBol_bcho() As String
            Get
                Return "NumBol_bcho"
            End Get
        End Property
		
        Public ReadOnly Property Ocorrencia_bcho() As String
            Get
                Return "Ocorrencia_bcho"
            End Get
        End Property
		
        Public ReadOnly Property TipoMovimento_bcho() As String
            Get
                Return "TipoMovimento_bcho"
            End Get
        End Property
		
        Public ReadOnly Property ClienteVen_bcho() As String
            Get
                Return "ClienteVen_bcho"
            End Get
        End Property
		
        Public ReadOnly Property Empresa_bcho() As String
            Get
                Return "Empresa_bcho"
            End Get
        End Property
		
        Public ReadOnly Property ContaBanco_bcho() As String
            Get
                Return "ContaBanco_bcho"
            End Get
        End Property
		
        Public ReadOnly Property TipoCobranca_bcho() As String
            Get
                Return "TipoCobranca_bcho"
            End Get
        End Property
		
        Public ReadOnly Property NomeArquivo_bcho() As String
            Get
                Return "NomeArquivo_bcho"
            End Get
        End Property
		
        Public ReadOnly Property DataCad_bcho() As String
            Get
                Return "DataCad_bcho"
            End Get
        End Property
		
        Public ReadOnly Property UsrCad_bcho() As String
            Get
                Return "UsrCad_bcho"
            End Get
        End Property
			
	End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
	
		Public Const Num_bcho As String = "Num_bcho"
		Public Const SeuNum_bcho As String = "SeuNum_bcho"
		Public Const Banco_bcho As String = "Banco_bcho"
		Public Const NumBol_bcho As String = "NumBol_bcho"
		Public Const Ocorrencia_bcho As String = "Ocorrencia_bcho"
		Public Const TipoMovimento_bcho As String = "TipoMovimento_bcho"
		Public Const ClienteVen_bcho As String = "ClienteVen_bcho"
		Public Const Empresa_bcho As String = "Empresa_bcho"
		Public Const ContaBanco_bcho As String = "ContaBanco_bcho"
		Public Const TipoCobranca_bcho As String = "TipoCobranca_bcho"
		Public Const NomeArquivo_bcho As String = "NomeArquivo_bcho"
		Public Const DataCad_bcho As String = "DataCad_bcho"
		Public Const UsrCad_bcho As String = "UsrCad_bcho"

	End Class
	
	''' <summary>
	''' Private holder of one Field per column, reached only through the fields instance.
	''' </summary>
	Private Class MyFields
		
		Public Property Num_bcho As Field
		Public Property SeuNum_bcho As Field
		Public Property Banco_bcho As Field
		Public Property NumBol_bcho As Field
		Public Property Ocorrencia_bcho As Field
		Public Property TipoMovimento_bcho As Field
		Public Property ClienteVen_bcho As Field
		Public Property Empresa_bcho As Field
		Public Property ContaBanco_bcho As Field
		Public Property TipoCobranca_bcho As Field
		Public Property NomeArquivo_bcho As Field
		Public Property DataCad_bcho As Field
		Public Property UsrCad_bcho As Field
		
	End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' entity is the object whose Query receives the conditions. The Where property passes Me.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' One tear-off per clause, created on first use.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_bcho() As WhereParameter
				Get
					' Each read builds a new WhereParameter with Operand.Equal and registers it
					' under the entity's QuerySource. The object returned is the same one the
					' query now holds.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_bcho, Parameters.Num_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SeuNum_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNum_bcho, Parameters.SeuNum_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_bcho, Parameters.Banco_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBol_bcho, Parameters.NumBol_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ocorrencia_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ocorrencia_bcho, Parameters.Ocorrencia_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMovimento_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoMovimento_bcho, Parameters.TipoMovimento_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClienteVen_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ClienteVen_bcho, Parameters.ClienteVen_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_bcho, Parameters.Empresa_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaBanco_bcho, Parameters.ContaBanco_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCobranca_bcho, Parameters.TipoCobranca_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivo_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeArquivo_bcho, Parameters.NomeArquivo_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_bcho, Parameters.DataCad_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_bcho() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_bcho, Parameters.UsrCad_bcho, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first tear-off result, so two reads of Where.Num_bcho return the same
		''' condition and only one is added to the query.
		''' </summary>
		Public ReadOnly Property Num_bcho() As WhereParameter 
			Get
				If _Num_bcho_W Is Nothing Then
					_Num_bcho_W = TearOff.Num_bcho
				End If
				Return _Num_bcho_W
			End Get
		End Property

		Public ReadOnly Property SeuNum_bcho() As WhereParameter 
			Get
				If _SeuNum_bcho_W Is Nothing Then
					_SeuNum_bcho_W = TearOff.SeuNum_bcho
				End If
				Return _SeuNum_bcho_W
			End Get
		End Property

		Public ReadOnly Property Banco_bcho() As WhereParameter 
			Get
				If _Banco_bcho_W Is Nothing Then
					_Banco_bcho_W = TearOff.Banco_bcho
				End If
				Return _Banco_bcho_W
			End Get
		End Property

		Public ReadOnly Property NumBol_bcho() As WhereParameter 
			Get
				If _NumBol_bcho_W Is Nothing Then
					_NumBol_bcho_W = TearOff.NumBol_bcho
				End If
				Return _NumBol_bcho_W
			End Get
		End Property

		Public ReadOnly Property Ocorrencia_bcho() As WhereParameter 
			Get
				If _Ocorrencia_bcho_W Is Nothing Then
					_Ocorrencia_bcho_W = TearOff.Ocorrencia_bcho
				End If
				Return _Ocorrencia_bcho_W
			End Get
		End Property

		Public ReadOnly Property TipoMovimento_bcho() As WhereParameter 
			Get
				If _TipoMovimento_bcho_W Is Nothing Then
					_TipoMovimento_bcho_W = TearOff.TipoMovimento_bcho
				End If
				Return _TipoMovimento_bcho_W
			End Get
		End Property

		Public ReadOnly Property ClienteVen_bcho() As WhereParameter 
			Get
				If _ClienteVen_bcho_W Is Nothing Then
					_ClienteVen_bcho_W = TearOff.ClienteVen_bcho
				End If
				Return _ClienteVen_bcho_W
			End Get
		End Property

		Public ReadOnly Property Empresa_bcho() As WhereParameter 
			Get
				If _Empresa_bcho_W Is Nothing Then
					_Empresa_bcho_W = TearOff.Empresa_bcho
				End If
				Return _Empresa_bcho_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_bcho() As WhereParameter 
			Get
				If _ContaBanco_bcho_W Is Nothing Then
					_ContaBanco_bcho_W = TearOff.ContaBanco_bcho
				End If
				Return _ContaBanco_bcho_W
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_bcho() As WhereParameter 
			Get
				If _TipoCobranca_bcho_W Is Nothing Then
					_TipoCobranca_bcho_W = TearOff.TipoCobranca_bcho
				End If
				Return _TipoCobranca_bcho_W
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_bcho() As WhereParameter 
			Get
				If _NomeArquivo_bcho_W Is Nothing Then
					_NomeArquivo_bcho_W = TearOff.NomeArquivo_bcho
				End If
				Return _NomeArquivo_bcho_W
			End Get
		End Property

		Public ReadOnly Property DataCad_bcho() As WhereParameter 
			Get
				If _DataCad_bcho_W Is Nothing Then
					_DataCad_bcho_W = TearOff.DataCad_bcho
				End If
				Return _DataCad_bcho_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_bcho() As WhereParameter 
			Get
				If _UsrCad_bcho_W Is Nothing Then
					_UsrCad_bcho_W = TearOff.UsrCad_bcho
				End If
				Return _UsrCad_bcho_W
			End Get
		End Property

		''' <summary>
		''' Each field stays Nothing until its property is first read, and WhereClauseReset sets it
		''' back to Nothing.
		''' </summary>
		Private _Num_bcho_W As WhereParameter = Nothing
		Private _SeuNum_bcho_W As WhereParameter = Nothing
		Private _Banco_bcho_W As WhereParameter = Nothing
		Private _NumBol_bcho_W As WhereParameter = Nothing
		Private _Ocorrencia_bcho_W As WhereParameter = Nothing
		Private _TipoMovimento_bcho_W As WhereParameter = Nothing
		Private _ClienteVen_bcho_W As WhereParameter = Nothing
		Private _Empresa_bcho_W As WhereParameter = Nothing
		Private _ContaBanco_bcho_W As WhereParameter = Nothing
		Private _TipoCobranca_bcho_W As WhereParameter = Nothing
		Private _NomeArquivo_bcho_W As WhereParameter = Nothing
		Private _DataCad_bcho_W As WhereParameter = Nothing
		Private _UsrCad_bcho_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both sides together: the cached fields here, and the query's registered
		''' parameters through FlushWhereParameters. Clearing only the cache would make the next
		''' read add a duplicate beside the old condition. Flushing only the query would leave the
		''' cache returning conditions the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_bcho_W = Nothing
		_SeuNum_bcho_W = Nothing
		_Banco_bcho_W = Nothing
		_NumBol_bcho_W = Nothing
		_Ocorrencia_bcho_W = Nothing
		_TipoMovimento_bcho_W = Nothing
		_ClienteVen_bcho_W = Nothing
		_Empresa_bcho_W = Nothing
		_ContaBanco_bcho_W = Nothing
		_TipoCobranca_bcho_W = Nothing
		_NomeArquivo_bcho_W = Nothing
		_DataCad_bcho_W = Nothing
		_UsrCad_bcho_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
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
        <System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_bcho() As AggregateParameter
				Get
					' Built from the column name and its Parameters entry only, with no operand.
					' Every read appends another aggregate to the query.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_bcho, Parameters.Num_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SeuNum_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNum_bcho, Parameters.SeuNum_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_bcho, Parameters.Banco_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBol_bcho, Parameters.NumBol_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ocorrencia_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ocorrencia_bcho, Parameters.Ocorrencia_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMovimento_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoMovimento_bcho, Parameters.TipoMovimento_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClienteVen_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ClienteVen_bcho, Parameters.ClienteVen_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_bcho, Parameters.Empresa_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaBanco_bcho, Parameters.ContaBanco_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCobranca_bcho, Parameters.TipoCobranca_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivo_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeArquivo_bcho, Parameters.NomeArquivo_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_bcho, Parameters.DataCad_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_bcho() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_bcho, Parameters.UsrCad_bcho)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first tear-off result, so repeated reads return one AggregateParameter and
		''' the query receives it once.
		''' </summary>
		Public ReadOnly Property Num_bcho() As AggregateParameter 
			Get
				If _Num_bcho_W Is Nothing Then
					_Num_bcho_W = TearOff.Num_bcho
				End If
				Return _Num_bcho_W
			End Get
		End Property

		Public ReadOnly Property SeuNum_bcho() As AggregateParameter 
			Get
				If _SeuNum_bcho_W Is Nothing Then
					_SeuNum_bcho_W = TearOff.SeuNum_bcho
				End If
				Return _SeuNum_bcho_W
			End Get
		End Property

		Public ReadOnly Property Banco_bcho() As AggregateParameter 
			Get
				If _Banco_bcho_W Is Nothing Then
					_Banco_bcho_W = TearOff.Banco_bcho
				End If
				Return _Banco_bcho_W
			End Get
		End Property

		Public ReadOnly Property NumBol_bcho() As AggregateParameter 
			Get
				If _NumBol_bcho_W Is Nothing Then
					_NumBol_bcho_W = TearOff.NumBol_bcho
				End If
				Return _NumBol_bcho_W
			End Get
		End Property

		Public ReadOnly Property Ocorrencia_bcho() As AggregateParameter 
			Get
				If _Ocorrencia_bcho_W Is Nothing Then
					_Ocorrencia_bcho_W = TearOff.Ocorrencia_bcho
				End If
				Return _Ocorrencia_bcho_W
			End Get
		End Property

		Public ReadOnly Property TipoMovimento_bcho() As AggregateParameter 
			Get
				If _TipoMovimento_bcho_W Is Nothing Then
					_TipoMovimento_bcho_W = TearOff.TipoMovimento_bcho
				End If
				Return _TipoMovimento_bcho_W
			End Get
		End Property

		Public ReadOnly Property ClienteVen_bcho() As AggregateParameter 
			Get
				If _ClienteVen_bcho_W Is Nothing Then
					_ClienteVen_bcho_W = TearOff.ClienteVen_bcho
				End If
				Return _ClienteVen_bcho_W
			End Get
		End Property

		Public ReadOnly Property Empresa_bcho() As AggregateParameter 
			Get
				If _Empresa_bcho_W Is Nothing Then
					_Empresa_bcho_W = TearOff.Empresa_bcho
				End If
				Return _Empresa_bcho_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_bcho() As AggregateParameter 
			Get
				If _ContaBanco_bcho_W Is Nothing Then
					_ContaBanco_bcho_W = TearOff.ContaBanco_bcho
				End If
				Return _ContaBanco_bcho_W
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_bcho() As AggregateParameter 
			Get
				If _TipoCobranca_bcho_W Is Nothing Then
					_TipoCobranca_bcho_W = TearOff.TipoCobranca_bcho
				End If
				Return _TipoCobranca_bcho_W
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_bcho() As AggregateParameter 
			Get
				If _NomeArquivo_bcho_W Is Nothing Then
					_NomeArquivo_bcho_W = TearOff.NomeArquivo_bcho
				End If
				Return _NomeArquivo_bcho_W
			End Get
		End Property

		Public ReadOnly Property DataCad_bcho() As AggregateParameter 
			Get
				If _DataCad_bcho_W Is Nothing Then
					_DataCad_bcho_W = TearOff.DataCad_bcho
				End If
				Return _DataCad_bcho_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_bcho() As AggregateParameter 
			Get
				If _UsrCad_bcho_W Is Nothing Then
					_UsrCad_bcho_W = TearOff.UsrCad_bcho
				End If
				Return _UsrCad_bcho_W
			End Get
		End Property

		Private _Num_bcho_W As AggregateParameter = Nothing
		Private _SeuNum_bcho_W As AggregateParameter = Nothing
		Private _Banco_bcho_W As AggregateParameter = Nothing
		Private _NumBol_bcho_W As AggregateParameter = Nothing
		Private _Ocorrencia_bcho_W As AggregateParameter = Nothing
		Private _TipoMovimento_bcho_W As AggregateParameter = Nothing
		Private _ClienteVen_bcho_W As AggregateParameter = Nothing
		Private _Empresa_bcho_W As AggregateParameter = Nothing
		Private _ContaBanco_bcho_W As AggregateParameter = Nothing
		Private _TipoCobranca_bcho_W As AggregateParameter = Nothing
		Private _NomeArquivo_bcho_W As AggregateParameter = Nothing
		Private _DataCad_bcho_W As AggregateParameter = Nothing
		Private _UsrCad_bcho_W As AggregateParameter = Nothing

		''' <summary>
		''' Mirrors WhereClauseReset. The caches are cleared first, and then
		''' FlushAggregateParameters empties the query's aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_bcho_W = Nothing
		_SeuNum_bcho_W = Nothing
		_Banco_bcho_W = Nothing
		_NumBol_bcho_W = Nothing
		_Ocorrencia_bcho_W = Nothing
		_TipoMovimento_bcho_W = Nothing
		_ClienteVen_bcho_W = Nothing
		_Empresa_bcho_W = Nothing
		_ContaBanco_bcho_W = Nothing
		_TipoCobranca_bcho_W = Nothing
		_NomeArquivo_bcho_W = Nothing
		_DataCad_bcho_W = Nothing
		_UsrCad_bcho_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class


#Region "JoinsCode"
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Built on the wrapped JoinParameter itself, not on this JoinClause, so it reads and
		''' writes the same dictionary.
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
		''' Names a column of the joined table to include in the result. The call goes straight to
		''' the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as string)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes every result column added through AddResultColumn from the JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared JoinConditions dictionary and the cached conditions together, so no
		''' property can return a condition that is no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_bcho_J = Nothing
			Me._SeuNum_bcho_J = Nothing
			Me._Banco_bcho_J = Nothing
			Me._NumBol_bcho_J = Nothing
			Me._Ocorrencia_bcho_J = Nothing
			Me._TipoMovimento_bcho_J = Nothing
			Me._ClienteVen_bcho_J = Nothing
			Me._Empresa_bcho_J = Nothing
			Me._ContaBanco_bcho_J = Nothing
			Me._TipoCobranca_bcho_J = Nothing
			Me._NomeArquivo_bcho_J = Nothing
			Me._DataCad_bcho_J = Nothing
			Me._UsrCad_bcho_J = Nothing
		End Sub
		
		Public	Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		    Dim joinCondition As JoinCondition
		    Dim key As String
		    If FromJoinClause Is Nothing Then
		        key = ColumnParameter.Name.Replace("@", "")
		    Else
		        key = "[" & CType(FromJoinClause, JoinClause)._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
		    End If
		    ' An existing key wins: the stored condition is returned unchanged, and the Operand
		    ' passed in this call is not applied. The unqualified key matches the one the tear-off
		    ' properties use, so AddJoinCondition(Nothing, Parameters.Num_bcho) and Num_bcho share
		    ' one condition.
		    If (Me._joinparameter.JoinConditions.ContainsKey(key)) Then
		        joinCondition = Me._joinparameter.JoinConditions.Item(key)
		    Else
		        ' The new condition gets Nothing as its last argument, where the tear-off
		        ' properties pass "BoletoConfirmadoHistOcorr".
		        joinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
		        Me._joinparameter.AddJoinCondition(joinCondition)
		    End If
		    Return joinCondition
		End Function

		''' <summary>
		''' Caches the condition returned by the tear-off. The tear-off itself already avoids
		''' duplicates by looking up the key first.
		''' </summary>
		Public ReadOnly Property Num_bcho() As JoinCondition
			Get
				If _Num_bcho_J Is Nothing Then
					_Num_bcho_J = TearOff.Num_bcho
				End If
				Return _Num_bcho_J
			End Get
		End Property

		Public ReadOnly Property SeuNum_bcho() As JoinCondition
			Get
				If _SeuNum_bcho_J Is Nothing Then
					_SeuNum_bcho_J = TearOff.SeuNum_bcho
				End If
				Return _SeuNum_bcho_J
			End Get
		End Property

		Public ReadOnly Property Banco_bcho() As JoinCondition
			Get
				If _Banco_bcho_J Is Nothing Then
					_Banco_bcho_J = TearOff.Banco_bcho
				End If
				Return _Banco_bcho_J
			End Get
		End Property

		Public ReadOnly Property NumBol_bcho() As JoinCondition
			Get
				If _NumBol_bcho_J Is Nothing Then
					_NumBol_bcho_J = TearOff.NumBol_bcho
				End If
				Return _NumBol_bcho_J
			End Get
		End Property

		Public ReadOnly Property Ocorrencia_bcho() As JoinCondition
			Get
				If _Ocorrencia_bcho_J Is Nothing Then
					_Ocorrencia_bcho_J = TearOff.Ocorrencia_bcho
				End If
				Return _Ocorrencia_bcho_J
			End Get
		End Property

		Public ReadOnly Property TipoMovimento_bcho() As JoinCondition
			Get
				If _TipoMovimento_bcho_J Is Nothing Then
					_TipoMovimento_bcho_J = TearOff.TipoMovimento_bcho
				End If
				Return _TipoMovimento_bcho_J
			End Get
		End Property

		Public ReadOnly Property ClienteVen_bcho() As JoinCondition
			Get
				If _ClienteVen_bcho_J Is Nothing Then
					_ClienteVen_bcho_J = TearOff.ClienteVen_bcho
				End If
				Return _ClienteVen_bcho_J
			End Get
		End Property

		Public ReadOnly Property Empresa_bcho() As JoinCondition
			Get
				If _Empresa_bcho_J Is Nothing Then
					_Empresa_bcho_J = TearOff.Empresa_bcho
				End If
				Return _Empresa_bcho_J
			End Get
		End Property

		Public ReadOnly Property ContaBanco_bcho() As JoinCondition
			Get
				If _ContaBanco_bcho_J Is Nothing Then
					_ContaBanco_bcho_J = TearOff.ContaBanco_bcho
				End If
				Return _ContaBanco_bcho_J
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_bcho() As JoinCondition
			Get
				If _TipoCobranca_bcho_J Is Nothing Then
					_TipoCobranca_bcho_J = TearOff.TipoCobranca_bcho
				End If
				Return _TipoCobranca_bcho_J
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_bcho() As JoinCondition
			Get
				If _NomeArquivo_bcho_J Is Nothing Then
					_NomeArquivo_bcho_J = TearOff.NomeArquivo_bcho
				End If
				Return _NomeArquivo_bcho_J
			End Get
		End Property

		Public ReadOnly Property DataCad_bcho() As JoinCondition
			Get
				If _DataCad_bcho_J Is Nothing Then
					_DataCad_bcho_J = TearOff.DataCad_bcho
				End If
				Return _DataCad_bcho_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_bcho() As JoinCondition
			Get
				If _UsrCad_bcho_J Is Nothing Then
					_UsrCad_bcho_J = TearOff.UsrCad_bcho
				End If
				Return _UsrCad_bcho_J
			End Get
		End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			''' <summary>
			''' clause is the JoinParameter whose JoinConditions dictionary these properties search
			''' and add to.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Num_bcho)
                    Else
                        ' New conditions default to Operand.Equal and carry the table name string
                        ' as their last argument.
                        where = New JoinCondition(ColumnNames.Num_bcho, Parameters.Num_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property SeuNum_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.SeuNum_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.SeuNum_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.SeuNum_bcho, Parameters.SeuNum_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Banco_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.Banco_bcho, Parameters.Banco_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBol_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBol_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumBol_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.NumBol_bcho, Parameters.NumBol_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Ocorrencia_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Ocorrencia_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Ocorrencia_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.Ocorrencia_bcho, Parameters.Ocorrencia_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMovimento_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoMovimento_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TipoMovimento_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.TipoMovimento_bcho, Parameters.TipoMovimento_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ClienteVen_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ClienteVen_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.ClienteVen_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.ClienteVen_bcho, Parameters.ClienteVen_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_bcho, Parameters.Empresa_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaBanco_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.ContaBanco_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.ContaBanco_bcho, Parameters.ContaBanco_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoCobranca_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TipoCobranca_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.TipoCobranca_bcho, Parameters.TipoCobranca_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivo_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NomeArquivo_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NomeArquivo_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.NomeArquivo_bcho, Parameters.NomeArquivo_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_bcho, Parameters.DataCad_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_bcho() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_bcho)) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_bcho)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_bcho, Parameters.UsrCad_bcho, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmadoHistOcorr")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' These caches belong to one JoinClause instance. JoinsProxy returns a fresh instance on
		''' each index, so each new wrapper starts with them empty.
		''' </summary>
		Private _Num_bcho_J As JoinCondition = Nothing
		Private _SeuNum_bcho_J As JoinCondition = Nothing
		Private _Banco_bcho_J As JoinCondition = Nothing
		Private _NumBol_bcho_J As JoinCondition = Nothing
		Private _Ocorrencia_bcho_J As JoinCondition = Nothing
		Private _TipoMovimento_bcho_J As JoinCondition = Nothing
		Private _ClienteVen_bcho_J As JoinCondition = Nothing
		Private _Empresa_bcho_J As JoinCondition = Nothing
		Private _ContaBanco_bcho_J As JoinCondition = Nothing
		Private _TipoCobranca_bcho_J As JoinCondition = Nothing
		Private _NomeArquivo_bcho_J As JoinCondition = Nothing
		Private _DataCad_bcho_J As JoinCondition = Nothing
		Private _UsrCad_bcho_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub new()
		End Sub

		''' <summary>
		''' Returns Nothing for an alias the list does not hold. For a known alias it returns a new
		''' JoinClause on every access, wrapping the same JoinParameter, so the conditions
		''' themselves are shared.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

			Get
				IF (MyBase.Contains(JoinedAlias)) Then 
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
			
		End Property

	End Class

#End Region
	
	''' <summary>
	''' Created once per entity and bound to Me, so every condition built through it lands in this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created once per entity and bound to Me. AggregateClauseReset on this object is what clears
	''' its aggregates.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
		
	''' <summary>
	''' Builds a positional INSERT that also returns the new identity. CreateParameters appends all
	''' thirteen parameters with Num_bcho last. The loop lists the other twelve as columns and ?
	''' markers, and Num_bcho becomes an output filled by SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim insertSql As StringBuilder = New StringBuilder()
		Dim insertSqlValues As StringBuilder = New StringBuilder()
		command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(command)
		
		Dim field as UAUADODB.Parameter
		' Example: after the loop insertSql is "[SeuNum_bcho],…,[UsrCad_bcho]," and
		' insertSqlValues holds twelve "?,". The trailing comma of each is dropped below by
		' ToString(0, Length - 1).
		For Each field In command.Parameters 
			If field.Name <> Parameters.Num_bcho.Name Then
				insertSql.Append("[" + field.Name.Replace("@","") + "],")
				insertSqlValues.Append("?,")
			End If
		Next
		Dim param As UAUADODB.Parameter = New UAUADODB.ParameterClass()
		' Output direction lets the value produced for the final ? come back on this parameter
		' instead of being sent.
		command.Parameters(Parameters.Num_bcho.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' Markers bind by position. The twelve VALUES markers match the first twelve parameters in
		' CreateParameters order, and the ? in the SELECT matches Num_bcho, which is appended
		' last. Moving Num_bcho earlier in CreateParameters would shift every value into the wrong
		' column.
		command.CommandText = String.Format(("INSERT INTO [{0}] ({1}) VALUES ({2})  " + _
						"SELECT {3} = SCOPE_IDENTITY()  "), New Object() {Me.QuerySource, insertSql.ToString(0, insertSql.Length - 1), insertSqlValues.ToString(0, insertSqlValues.Length - 1), "?"})
		Return command
	End Function
		
	''' <summary>
	''' The update text comes from the base GetSQLUpdate, using the same thirteen parameters,
	''' Num_bcho included, in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
		command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(command)
		command.CommandText = Me.GetSQLUpdate(command.Parameters)										
		Return command

	End Function
	
	''' <summary>
	''' Only the key parameter is bound. As in LoadByPrimaryKey, CriaDeclaracaoParametros supplies
	''' the leading text and GetWherePrimaryKey supplies the predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim deleteSql As StringBuilder = New StringBuilder()
		Dim command As UAUADODB.Command = New UAUADODB.CommandClass()
		command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		command.Parameters.Append(Parameters.Num_bcho)		
		command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)		
		
		command.CommandText  += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return command

	End Function
	
	''' <summary>
	''' The order matters for GetInsertCommand: every non-key column comes first and Num_bcho comes
	''' last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(Parameters.SeuNum_bcho)
		cmd.Parameters.Append(Parameters.Banco_bcho)
		cmd.Parameters.Append(Parameters.NumBol_bcho)
		cmd.Parameters.Append(Parameters.Ocorrencia_bcho)
		cmd.Parameters.Append(Parameters.TipoMovimento_bcho)
		cmd.Parameters.Append(Parameters.ClienteVen_bcho)
		cmd.Parameters.Append(Parameters.Empresa_bcho)
		cmd.Parameters.Append(Parameters.ContaBanco_bcho)
		cmd.Parameters.Append(Parameters.TipoCobranca_bcho)
		cmd.Parameters.Append(Parameters.NomeArquivo_bcho)
		cmd.Parameters.Append(Parameters.DataCad_bcho)
		cmd.Parameters.Append(Parameters.UsrCad_bcho)
		cmd.Parameters.Append(Parameters.Num_bcho)

	End Sub
	
	
	''' <summary>
	''' Num_bcho is both the only key column and the identity, which is why the insert leaves it out
	''' of its column list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_bcho"}
	End Function

	 ''' <summary>
	 ''' The identity column is the same Num_bcho whose value GetInsertCommand reads back through
	 ''' SCOPE_IDENTITY.
	 ''' </summary>
	 Protected Overrides Function GetIdentityField() As string
		Return "Num_bcho"
	 End Function

	''' <summary>
	''' Positions the cursor by counting MoveNext calls from the first row. An Index at or beyond
	''' RowCount moves RowCount - 1 times, to the last row. An Index of zero or less stops on the
	''' first row. Any other Index moves that many rows; for example, Index 3 with 10 rows rewinds
	''' and then calls MoveNext three times, landing on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)
		If (Index >= Me.RowCount) Then
			Me.Rewind()
			' To RowCount - 2 runs RowCount - 1 times. With an empty recordset, Index 0 takes this
			' branch and the loop does not run, leaving only the Rewind.
			For i As Integer = 0 To Me.RowCount -2
				Me.MoveNext()
			Next
		ElseIf (Index <= 0) Then
			Me.Rewind()	
		Else
			Me.Rewind()
			For i As Integer = 0 To Index -1
				Me.MoveNext()
			Next
		End If
	End Sub

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	Private en As BoletoConfirmadoHistOcorrColumnNames

    ''' <summary>
    ''' Creates the proxy once and registers it with the query through SetJoins on first use. Later
    ''' reads return the same list, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy

        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get

    End Property
	
#Region "Funções Customizadas"
	
	''' <summary>
	''' The single entry point for the checks run by AddNew, Insert and Alter. The Catch only
	''' rethrows, so exceptions pass through with their original stack.
	''' </summary>
	Private	Sub ValidaDados(ByVal objBoletoConfirmadoHistOcorrInfo As BoletoConfirmadoHistOcorrInfo)
	    Try
	        ValidaDadosNotNull(objBoletoConfirmadoHistOcorrInfo)
	    Catch ex As Exception
	        Throw
	    End Try
	End Sub

	Private	Sub ValidaDELETE(ByVal Num_bcho As Integer)

	End Sub

	''' <summary>
	''' Collects every missing required field before throwing, so one exception names all of them.
	''' </summary>
	Private	Sub ValidaDadosNotNull(ByVal objBoletoConfirmadoHistOcorrInfo As BoletoConfirmadoHistOcorrInfo)
	    Dim camposComErro As String = ""
	    Try
	
			' For string columns only Nothing counts as missing, so an empty string passes the
			' check.
			If (objBoletoConfirmadoHistOcorrInfo.Ocorrencia_bcho Is Nothing) Then camposComErro &= "Ocorrencia_bcho,"
			If (objBoletoConfirmadoHistOcorrInfo.NomeArquivo_bcho Is Nothing) Then camposComErro &= "NomeArquivo_bcho,"
			' A DataCad_bcho equal to the date CDate makes from the midnight literal is treated as
			' never set.
			If (objBoletoConfirmadoHistOcorrInfo.DataCad_bcho = CDate("#12:00:00 AM#")) Then camposComErro &= "DataCad_bcho,"
			If (objBoletoConfirmadoHistOcorrInfo.UsrCad_bcho Is Nothing) Then camposComErro &= "UsrCad_bcho,"
			' Example: with Ocorrencia_bcho and UsrCad_bcho both Nothing, camposComErro becomes
			' "Ocorrencia_bcho,UsrCad_bcho,", trailing comma included, and that string is the
			' second argument of ExceptionValoresInvalidos.
			If (camposComErro <> "") Then
	        Throw New ExceptionValoresInvalidos("",camposComErro)
	        End If
		Catch ex As Exception
	        Throw
	    End Try
	End Sub

	''' <summary>
	''' Puts the info object's values into a row. A new row is added when nothing is loaded, or when
	''' FindByPrimaryKey leaves DefaultView at EOF. Otherwise the row the search landed on is
	''' overwritten. Num_bcho is never copied, because it is the identity.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objBoletoConfirmadoHistOcorrInfo As BoletoConfirmadoHistOcorrInfo)
		Try
			ValidaDados(objBoletoConfirmadoHistOcorrInfo)
			' With rows loaded, the info's key is searched for first, so adding a key that is
			' already loaded edits that row instead of creating a second one.
			If RowCount <> 0 Then
				FindByPrimaryKey(objBoletoConfirmadoHistOcorrInfo)
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
		' These assignments go to whatever row is current after the branch above, whether that row
		' is new or found.
		Me.SeuNum_bcho = objBoletoConfirmadoHistOcorrInfo.SeuNum_bcho		
		Me.Banco_bcho = objBoletoConfirmadoHistOcorrInfo.Banco_bcho		
		Me.NumBol_bcho = objBoletoConfirmadoHistOcorrInfo.NumBol_bcho		
		Me.Ocorrencia_bcho = objBoletoConfirmadoHistOcorrInfo.Ocorrencia_bcho		
		Me.TipoMovimento_bcho = objBoletoConfirmadoHistOcorrInfo.TipoMovimento_bcho		
		Me.ClienteVen_bcho = objBoletoConfirmadoHistOcorrInfo.ClienteVen_bcho		
		Me.Empresa_bcho = objBoletoConfirmadoHistOcorrInfo.Empresa_bcho		
		' ContaBanco_bcho and TipoCobranca_bcho keep a null from the info object as a null column
		' instead of copying the info's value.
		If objBoletoConfirmadoHistOcorrInfo.IsColumnNull(objBoletoConfirmadoHistOcorrInfo.ColumnNames().ContaBanco_bcho) Then
			MyBase.SetColumnNull(objBoletoConfirmadoHistOcorrInfo.ColumnNames().ContaBanco_bcho)
		Else
			Me.ContaBanco_bcho = objBoletoConfirmadoHistOcorrInfo.ContaBanco_bcho		
		End If
		If objBoletoConfirmadoHistOcorrInfo.IsColumnNull(objBoletoConfirmadoHistOcorrInfo.ColumnNames().TipoCobranca_bcho) Then
			MyBase.SetColumnNull(objBoletoConfirmadoHistOcorrInfo.ColumnNames().TipoCobranca_bcho)
		Else
			Me.TipoCobranca_bcho = objBoletoConfirmadoHistOcorrInfo.TipoCobranca_bcho		
		End If
		Me.NomeArquivo_bcho = objBoletoConfirmadoHistOcorrInfo.NomeArquivo_bcho		
		Me.DataCad_bcho = objBoletoConfirmadoHistOcorrInfo.DataCad_bcho		
		Me.UsrCad_bcho = objBoletoConfirmadoHistOcorrInfo.UsrCad_bcho		
					
		Catch ex As Exception
	        Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates, lets the base insert run, and returns the Num_bcho the info object holds
	''' afterwards. That value reflects only what MyBase.Insert writes back into it.
	''' </summary>
	Public Function Insert(ByVal objBoletoConfirmadoHistOcorrInfo As BoletoConfirmadoHistOcorrInfo) As Integer
		Try
			ValidaDados(objBoletoConfirmadoHistOcorrInfo)
			MyBase.Insert(objBoletoConfirmadoHistOcorrInfo)
			Return objBoletoConfirmadoHistOcorrInfo.Num_bcho
		Catch ex As Exception
	        Throw
		End Try
	End Function

	''' <summary>
	''' Runs the same required-field validation as Insert before the base update.
	''' </summary>
	Public Sub Alter(ByVal objBoletoConfirmadoHistOcorrInfo As BoletoConfirmadoHistOcorrInfo)
		Try
			ValidaDados(objBoletoConfirmadoHistOcorrInfo)
			MyBase.Alter(objBoletoConfirmadoHistOcorrInfo)
		Catch ex As Exception
	        Throw
		End Try
	End Sub

	''' <summary>
	''' Builds a key-only info object and forwards it to the other overload. That overload runs no
	''' ValidaDados, so the unset required fields do not stop it.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_bcho As Integer)
		Try
			ValidaDelete(Num_bcho)
			Dim objBoletoConfirmadoHistOcorrInfo As New BoletoConfirmadoHistOcorrInfo()
			
			objBoletoConfirmadoHistOcorrInfo.Num_bcho = Num_bcho
			Me.Delete(objBoletoConfirmadoHistOcorrInfo)
		Catch ex As Exception
	        Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then removes the same row from the loaded recordset so the rows in
	''' memory match the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objBoletoConfirmadoHistOcorrInfo As BoletoConfirmadoHistOcorrInfo)
		Dim objBoletoConfirmadoHistOcorr As New BoletoConfirmadoHistOcorr()
		Try
			ValidaDelete(objBoletoConfirmadoHistOcorrInfo.Num_bcho)
			MyBase.Delete(objBoletoConfirmadoHistOcorrInfo)
			If RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor and
				' restored afterwards, so the caller's current row and filter survive the delete.
				ArmazenarPosicaoEFiltro()
				Dim objBoletoConfirmadoHistOcorrInfo_find As New BoletoConfirmadoHistOcorrInfo()
				
				objBoletoConfirmadoHistOcorrInfo_find.Num_bcho = objBoletoConfirmadoHistOcorrInfo.Num_bcho
				FindByPrimaryKey(objBoletoConfirmadoHistOcorrInfo_find)
				' adAffectCurrent limits both the delete and AcceptChanges to the row that was
				' found. If the key is not loaded, the recordset is left unchanged.
				If Not DefaultView.EOF Then
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				RestaurarPosicaoFiltro()
			End If
			
		Catch ex As Exception
	        Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. When there is no current row (BOF or EOF
	''' true), the object comes back with every field at its default.
	''' </summary>
	Public Function GetInfoData() As BoletoConfirmadoHistOcorrInfo
		Dim info As New BoletoConfirmadoHistOcorrInfo
		If DefaultView.EOF OrElse DefaultView.BOF Then
		Else
			' Unlike AddNew, the key is copied here, so the info object carries the row's
			' Num_bcho.
			info.Num_bcho = Num_bcho
			info.SeuNum_bcho = SeuNum_bcho
			info.Banco_bcho = Banco_bcho
			info.NumBol_bcho = NumBol_bcho
			info.Ocorrencia_bcho = Ocorrencia_bcho
			info.TipoMovimento_bcho = TipoMovimento_bcho
			info.ClienteVen_bcho = ClienteVen_bcho
			info.Empresa_bcho = Empresa_bcho
			' A null ContaBanco_bcho or TipoCobranca_bcho is not copied, so the info object keeps
			' its own value for that field.
			If Not MyBase.IsColumnNull("ContaBanco_bcho") Then
				info.ContaBanco_bcho = ContaBanco_bcho
			End If
			If Not MyBase.IsColumnNull("TipoCobranca_bcho") Then
				info.TipoCobranca_bcho = TipoCobranca_bcho
			End If
			info.NomeArquivo_bcho = NomeArquivo_bcho
			info.DataCad_bcho = DataCad_bcho
			info.UsrCad_bcho = UsrCad_bcho

		End If
		Return info
	End Function
	
#End Region

End Class
