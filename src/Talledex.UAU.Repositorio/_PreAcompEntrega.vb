' Maps the PreAcompEntrega table onto an ADO-style business entity. Typed and string accessors
' read and write the current row's thirteen columns. LoadAll, LoadByPrimaryKey and the Get…Command
' overrides build the SQL text that the base class runs. Where, Aggregate and Joins each lazily
' create one clause object bound to this entity, and reading a column property on a clause
' registers a condition with the entity's Query, so conditions must be set before the query runs
' and reset before reuse. AddNew, Insert and Alter run ValidaDados on a PreAcompEntregaInfo before
' working through the base class, and Delete also drops the deleted row from the rows already
' loaded.
#Region "Imports"
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Imports System.Text
#End Region

''' <summary>
''' Declared MustInherit, so it is used through a derived class. All row state, the cursor and the
''' Query object live in SqlClientEntity, and every member here reads or changes that shared state.
''' </summary>
Public MustInherit Class _PreAcompEntrega
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed accessor passes its slot to GetField together
	''' with the column name, so the slot and the name must stay paired when a column is added or
	''' renamed.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Cache behind ColumnNamesCOM. It stays Nothing until that method is first called.
	''' </summary>
	Private _columnNamesCOM As PreAcompEntregaColumnNames

	''' <summary>
	''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
	''' commands and every Where condition, so it has to be set here before any of them runs.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "PreAcompEntrega"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew. The Overloads AddNew that takes an info object further
	''' down calls it through MyBase.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passing Nothing as the parameter list tells LoadFromSql that the plain SELECT of every row
	''' and column needs no declarations.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim lista As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lista, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds the SQL as a parameter-declaration prefix, then the SELECT, then the base class's
	''' primary-key condition, and loads the matching rows. The return value comes straight from
	''' LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_pae As Integer) As Boolean
		Dim lista As New ListDictionary()
		Dim strWhere As String = ""
		' The key goes into the list under the Num_pae parameter definition.
		' CriaDeclaracaoParametros turns that list into the text that opens the statement.
		lista.Add(Parameters.Num_pae, Num_pae)
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lista)
		' strWhere is still empty at this point, so it adds nothing here. The key condition is
		' appended at the end of the LoadFromSql call instead.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' GetWherePrimaryKey builds its condition from the key fields that GetPrimaryKeyFields
		' returns, which here is only Num_pae.
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, lista, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the COM-visible column-name object on first call and returns that same instance
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As PreAcompEntregaColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New PreAcompEntregaColumnNames()
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes the current row through the base Get/Set helpers for its
	''' type. Num_pae is also the identity and primary-key column, and AddNew never assigns it from
	''' an info object.
	''' </summary>
	Public Overridable Property Num_pae() As Integer
		Get
			' GetField receives both the cached MyFields slot and the column name, so renaming the
			' column means changing both this literal and ColumnNames.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_pae, "Num_pae"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_pae, "Num_pae"), Value)
		End Set
	End Property

	''' <summary>
	''' Short matches the SmallInt type declared for this column in Parameters.
	''' </summary>
	Public Overridable Property Empresa_pae() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pae, "Empresa_pae"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_pae, "Empresa_pae"), Value)
		End Set
	End Property

	''' <summary>
	''' Parameters sizes this as VarChar(5). Nothing here trims or checks the length of the string
	''' being written.
	''' </summary>
	Public Overridable Property Obra_pae() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_pae, "Obra_pae"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_pae, "Obra_pae"), Value)
		End Set
	End Property

	Public Overridable Property NumProc_pae() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_pae, "NumProc_pae"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_pae, "NumProc_pae"), Value)
		End Set
	End Property

	Public Overridable Property ChaveNFe_pae() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ChaveNFe_pae, "ChaveNFe_pae"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ChaveNFe_pae, "ChaveNFe_pae"), Value)
		End Set
	End Property

	Public Overridable Property ChaveNfeFrete_pae() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ChaveNfeFrete_pae, "ChaveNfeFrete_pae"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ChaveNfeFrete_pae, "ChaveNfeFrete_pae"), Value)
		End Set
	End Property

	Public Overridable Property CodigoBarra_pae() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoBarra_pae, "CodigoBarra_pae"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoBarra_pae, "CodigoBarra_pae"), Value)
		End Set
	End Property

	Public Overridable Property CodigoBarraFrete_pae() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoBarraFrete_pae, "CodigoBarraFrete_pae"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodigoBarraFrete_pae, "CodigoBarraFrete_pae"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_pae() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pae, "UsrCad_pae"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_pae, "UsrCad_pae"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns go through GetDateTime and SetDateTime. Nulls are handled only by the s_
	''' string properties, by IsColumnNull and by SetColumnNull.
	''' </summary>
	Public Overridable Property DataCad_pae() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pae, "DataCad_pae"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pae, "DataCad_pae"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_pae() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_pae, "UsrAlt_pae"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_pae, "UsrAlt_pae"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_pae() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_pae, "DataAlt_pae"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_pae, "DataAlt_pae"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt type given for this column in Parameters, so values run from 0 to
	''' 255.
	''' </summary>
	Public Overridable Property Status_pae() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_pae, "Status_pae"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_pae, "Status_pae"), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' The s_ properties expose each column as text. A null column reads as an empty string, and an
	''' empty string written back makes the column null again.
	''' </summary>
	Public Overridable Property s_Num_pae() As String
		Get
			' The null check has to come first, because the typed getter would otherwise be asked
			' to format a null field.
			If MyBase.IsColumnNull("Num_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pae, "Num_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, comparing Nothing to String.Empty with = gives True. So assigning
			' either Nothing or "" nulls the column, and neither reaches the parser.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_pae")
			Else
				' SetIntegerAsString turns the text into an Integer, and the typed Num_pae setter
				' then stores it. Text that cannot be parsed fails inside that helper before the
				' row changes.
				Num_pae = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_pae() As String
		Get
			If MyBase.IsColumnNull("Empresa_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pae, "Empresa_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_pae")
			Else
				Empresa_pae = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns the s_ form differs from Obra_pae only in how it treats null and empty.
	''' An empty value becomes a null column, not an empty string.
	''' </summary>
	Public Overridable Property s_Obra_pae() As String
		Get
			If MyBase.IsColumnNull("Obra_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pae, "Obra_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_pae")
			Else
				Obra_pae = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_pae() As String
		Get
			If MyBase.IsColumnNull("NumProc_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_pae, "NumProc_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumProc_pae")
			Else
				NumProc_pae = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ChaveNFe_pae() As String
		Get
			If MyBase.IsColumnNull("ChaveNFe_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ChaveNFe_pae, "ChaveNFe_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ChaveNFe_pae")
			Else
				ChaveNFe_pae = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ChaveNfeFrete_pae() As String
		Get
			If MyBase.IsColumnNull("ChaveNfeFrete_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ChaveNfeFrete_pae, "ChaveNfeFrete_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ChaveNfeFrete_pae")
			Else
				ChaveNfeFrete_pae = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoBarra_pae() As String
		Get
			If MyBase.IsColumnNull("CodigoBarra_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoBarra_pae, "CodigoBarra_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodigoBarra_pae")
			Else
				CodigoBarra_pae = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodigoBarraFrete_pae() As String
		Get
			If MyBase.IsColumnNull("CodigoBarraFrete_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoBarraFrete_pae, "CodigoBarraFrete_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodigoBarraFrete_pae")
			Else
				CodigoBarraFrete_pae = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_pae() As String
		Get
			If MyBase.IsColumnNull("UsrCad_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pae, "UsrCad_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_pae")
			Else
				UsrCad_pae = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is formatted by GetDateTimeAsString, so the exact format depends on the base
	''' class.
	''' </summary>
	Public Overridable Property s_DataCad_pae() As String
		Get
			If MyBase.IsColumnNull("DataCad_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pae, "DataCad_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_pae")
			Else
				' The text is parsed by SetDateTimeAsString and then stored through the typed
				' DataCad_pae setter.
				DataCad_pae = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_pae() As String
		Get
			If MyBase.IsColumnNull("UsrAlt_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_pae, "UsrAlt_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrAlt_pae")
			Else
				UsrAlt_pae = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_pae() As String
		Get
			If MyBase.IsColumnNull("DataAlt_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_pae, "DataAlt_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataAlt_pae")
			Else
				DataAlt_pae = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Status_pae is parsed through SetByteAsString, so text outside the Byte range cannot be
	''' stored.
	''' </summary>
	Public Overridable Property s_Status_pae() As String
		Get
			If MyBase.IsColumnNull("Status_pae") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_pae, "Status_pae"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Status_pae")
			Else
				Status_pae = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's columns. Each named property adds its condition to
    ''' Query once and then caches it, while TearOff adds a fresh one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Every read of a TearOff property creates a new WhereParameter and registers it. Reading
		''' the same column twice therefore puts two separate conditions on that column into the
		''' query.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning WhereClause so that each property can reach its entity's Query and
			''' QuerySource.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' The condition defaults to Equal and is bound to the Num_pae parameter definition. It
			''' is added to the query as soon as this property is read, before any value is set on
			''' it.
			''' </summary>
			Public ReadOnly Property Num_pae() As WhereParameter
				Get
					' ColumnNames supplies the column text and Parameters supplies the typed
					' parameter, so a column's type and size come from the Parameters class.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pae, Parameters.Num_pae, WhereParameter.Operand.Equal)
					' The condition is registered under QuerySource, which ties it to the
					' PreAcompEntrega table when the query is assembled.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as Num_pae: a new Equal condition on Empresa_pae, registered with the
			''' query and returned.
			''' </summary>
			Public ReadOnly Property Empresa_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pae, Parameters.Empresa_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pae, Parameters.Obra_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_pae, Parameters.NumProc_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveNFe_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ChaveNFe_pae, Parameters.ChaveNFe_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveNfeFrete_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ChaveNfeFrete_pae, Parameters.ChaveNfeFrete_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoBarra_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoBarra_pae, Parameters.CodigoBarra_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoBarraFrete_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoBarraFrete_pae, Parameters.CodigoBarraFrete_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pae, Parameters.UsrCad_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' A new Equal condition on DataCad_pae using the DateTime parameter definition,
			''' registered as soon as it is read.
			''' </summary>
			Public ReadOnly Property DataCad_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pae, Parameters.DataCad_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_pae, Parameters.UsrAlt_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_pae, Parameters.DataAlt_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_pae() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_pae, Parameters.Status_pae, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


 			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Creates one TearOffWhereParameter bound to this clause and reuses it. The object has no
		''' state other than the clause reference, so sharing it is enough.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read registers a condition through TearOff and caches it. Later reads return
		''' that same object without adding anything, so Where.Num_pae can be configured over
		''' several statements and still count as one condition.
		''' </summary>
		Public ReadOnly Property Num_pae() As WhereParameter 
			Get
				' While the cache is set, nothing new reaches the query. WhereClauseReset has to
				' clear this field, or a cached condition that Query no longer holds would be
				' returned.
				If _Num_pae_W Is Nothing Then
					_Num_pae_W = TearOff.Num_pae
				End If
				Return _Num_pae_W
			End Get
		End Property

		Public ReadOnly Property Empresa_pae() As WhereParameter 
			Get
				If _Empresa_pae_W Is Nothing Then
					_Empresa_pae_W = TearOff.Empresa_pae
				End If
				Return _Empresa_pae_W
			End Get
		End Property

		Public ReadOnly Property Obra_pae() As WhereParameter 
			Get
				If _Obra_pae_W Is Nothing Then
					_Obra_pae_W = TearOff.Obra_pae
				End If
				Return _Obra_pae_W
			End Get
		End Property

		Public ReadOnly Property NumProc_pae() As WhereParameter 
			Get
				If _NumProc_pae_W Is Nothing Then
					_NumProc_pae_W = TearOff.NumProc_pae
				End If
				Return _NumProc_pae_W
			End Get
		End Property

		Public ReadOnly Property ChaveNFe_pae() As WhereParameter 
			Get
				If _ChaveNFe_pae_W Is Nothing Then
					_ChaveNFe_pae_W = TearOff.ChaveNFe_pae
				End If
				Return _ChaveNFe_pae_W
			End Get
		End Property

		Public ReadOnly Property ChaveNfeFrete_pae() As WhereParameter 
			Get
				If _ChaveNfeFrete_pae_W Is Nothing Then
					_ChaveNfeFrete_pae_W = TearOff.ChaveNfeFrete_pae
				End If
				Return _ChaveNfeFrete_pae_W
			End Get
		End Property

		Public ReadOnly Property CodigoBarra_pae() As WhereParameter 
			Get
				If _CodigoBarra_pae_W Is Nothing Then
					_CodigoBarra_pae_W = TearOff.CodigoBarra_pae
				End If
				Return _CodigoBarra_pae_W
			End Get
		End Property

		Public ReadOnly Property CodigoBarraFrete_pae() As WhereParameter 
			Get
				If _CodigoBarraFrete_pae_W Is Nothing Then
					_CodigoBarraFrete_pae_W = TearOff.CodigoBarraFrete_pae
				End If
				Return _CodigoBarraFrete_pae_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pae() As WhereParameter 
			Get
				If _UsrCad_pae_W Is Nothing Then
					_UsrCad_pae_W = TearOff.UsrCad_pae
				End If
				Return _UsrCad_pae_W
			End Get
		End Property

		Public ReadOnly Property DataCad_pae() As WhereParameter 
			Get
				If _DataCad_pae_W Is Nothing Then
					_DataCad_pae_W = TearOff.DataCad_pae
				End If
				Return _DataCad_pae_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pae() As WhereParameter 
			Get
				If _UsrAlt_pae_W Is Nothing Then
					_UsrAlt_pae_W = TearOff.UsrAlt_pae
				End If
				Return _UsrAlt_pae_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_pae() As WhereParameter 
			Get
				If _DataAlt_pae_W Is Nothing Then
					_DataAlt_pae_W = TearOff.DataAlt_pae
				End If
				Return _DataAlt_pae_W
			End Get
		End Property

		Public ReadOnly Property Status_pae() As WhereParameter 
			Get
				If _Status_pae_W Is Nothing Then
					_Status_pae_W = TearOff.Status_pae
				End If
				Return _Status_pae_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, filled on first read of the matching property and cleared by
		''' WhereClauseReset.
		''' </summary>
		Private _Num_pae_W As WhereParameter = nothing
		Private _Empresa_pae_W As WhereParameter = nothing
		Private _Obra_pae_W As WhereParameter = nothing
		Private _NumProc_pae_W As WhereParameter = nothing
		Private _ChaveNFe_pae_W As WhereParameter = nothing
		Private _ChaveNfeFrete_pae_W As WhereParameter = nothing
		Private _CodigoBarra_pae_W As WhereParameter = nothing
		Private _CodigoBarraFrete_pae_W As WhereParameter = nothing
		Private _UsrCad_pae_W As WhereParameter = nothing
		Private _DataCad_pae_W As WhereParameter = nothing
		Private _UsrAlt_pae_W As WhereParameter = nothing
		Private _DataAlt_pae_W As WhereParameter = nothing
		Private _Status_pae_W As WhereParameter = nothing

		''' <summary>
		''' Clears every cached condition and then flushes Query's where list, so both sides are
		''' empty together. After a reset, the next read of a column property registers a new
		''' condition.
		''' </summary>
		Public Sub WhereClauseReset()

		' If these fields were not cleared, the flushed conditions would come back from the cache
		' while missing from Query, and their filters would silently drop out of the next load.
		_Num_pae_W = Nothing
		_Empresa_pae_W = Nothing
		_Obra_pae_W = Nothing
		_NumProc_pae_W = Nothing
		_ChaveNFe_pae_W = Nothing
		_ChaveNfeFrete_pae_W = Nothing
		_CodigoBarra_pae_W = Nothing
		_CodigoBarraFrete_pae_W = Nothing
		_UsrCad_pae_W = Nothing
		_DataCad_pae_W = Nothing
		_UsrAlt_pae_W = Nothing
		_DataAlt_pae_W = Nothing
		_Status_pae_W = Nothing
				' Flushes every where parameter on the entity's Query, including any added through
				' TearOff, which this cache never tracked.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity is the one passed in by the Where property. All conditions built through this
		''' clause land in that entity's Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Creates the WhereClause on first use and keeps it, so conditions cached by one read of Where
    ''' stay visible to later reads.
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
    ''' Mirrors WhereClause for aggregate parameters. Named properties register once and cache,
    ''' TearOff registers on every read, and AggregateClauseReset clears both sides.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every read creates a new AggregateParameter and adds it to Query, so reading the same
		''' column twice adds two aggregates on that column.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		''' <summary>
		''' Unlike the where conditions, the aggregate is added without a QuerySource and carries no
		''' operand, only the column name and parameter definition.
		''' </summary>
		Public ReadOnly Property Num_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pae, Parameters.Num_pae)
				' Registration happens as soon as the property is read, before any aggregate
				' option is set on the returned object.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pae, Parameters.Empresa_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pae, Parameters.Obra_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_pae, Parameters.NumProc_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ChaveNFe_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChaveNFe_pae, Parameters.ChaveNFe_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ChaveNfeFrete_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChaveNfeFrete_pae, Parameters.ChaveNfeFrete_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoBarra_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoBarra_pae, Parameters.CodigoBarra_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoBarraFrete_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoBarraFrete_pae, Parameters.CodigoBarraFrete_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pae, Parameters.UsrCad_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pae, Parameters.DataCad_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_pae, Parameters.UsrAlt_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_pae, Parameters.DataAlt_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_pae() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_pae, Parameters.Status_pae)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' One TearOffAggregateParameter per clause, created on first use and bound to this
		''' clause's entity.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read adds the aggregate through TearOff and caches it. Later reads return the
		''' same object, so the column is aggregated only once until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_pae() As AggregateParameter 
			Get
				If _Num_pae_W Is Nothing Then
					_Num_pae_W = TearOff.Num_pae
				End If
				Return _Num_pae_W
			End Get
		End Property

		Public ReadOnly Property Empresa_pae() As AggregateParameter 
			Get
				If _Empresa_pae_W Is Nothing Then
					_Empresa_pae_W = TearOff.Empresa_pae
				End If
				Return _Empresa_pae_W
			End Get
		End Property

		Public ReadOnly Property Obra_pae() As AggregateParameter 
			Get
				If _Obra_pae_W Is Nothing Then
					_Obra_pae_W = TearOff.Obra_pae
				End If
				Return _Obra_pae_W
			End Get
		End Property

		Public ReadOnly Property NumProc_pae() As AggregateParameter 
			Get
				If _NumProc_pae_W Is Nothing Then
					_NumProc_pae_W = TearOff.NumProc_pae
				End If
				Return _NumProc_pae_W
			End Get
		End Property

		Public ReadOnly Property ChaveNFe_pae() As AggregateParameter 
			Get
				If _ChaveNFe_pae_W Is Nothing Then
					_ChaveNFe_pae_W = TearOff.ChaveNFe_pae
				End If
				Return _ChaveNFe_pae_W
			End Get
		End Property

		Public ReadOnly Property ChaveNfeFrete_pae() As AggregateParameter 
			Get
				If _ChaveNfeFrete_pae_W Is Nothing Then
					_ChaveNfeFrete_pae_W = TearOff.ChaveNfeFrete_pae
				End If
				Return _ChaveNfeFrete_pae_W
			End Get
		End Property

		Public ReadOnly Property CodigoBarra_pae() As AggregateParameter 
			Get
				If _CodigoBarra_pae_W Is Nothing Then
					_CodigoBarra_pae_W = TearOff.CodigoBarra_pae
				End If
				Return _CodigoBarra_pae_W
			End Get
		End Property

		Public ReadOnly Property CodigoBarraFrete_pae() As AggregateParameter 
			Get
				If _CodigoBarraFrete_pae_W Is Nothing Then
					_CodigoBarraFrete_pae_W = TearOff.CodigoBarraFrete_pae
				End If
				Return _CodigoBarraFrete_pae_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_pae() As AggregateParameter 
			Get
				If _UsrCad_pae_W Is Nothing Then
					_UsrCad_pae_W = TearOff.UsrCad_pae
				End If
				Return _UsrCad_pae_W
			End Get
		End Property

		Public ReadOnly Property DataCad_pae() As AggregateParameter 
			Get
				If _DataCad_pae_W Is Nothing Then
					_DataCad_pae_W = TearOff.DataCad_pae
				End If
				Return _DataCad_pae_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pae() As AggregateParameter 
			Get
				If _UsrAlt_pae_W Is Nothing Then
					_UsrAlt_pae_W = TearOff.UsrAlt_pae
				End If
				Return _UsrAlt_pae_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_pae() As AggregateParameter 
			Get
				If _DataAlt_pae_W Is Nothing Then
					_DataAlt_pae_W = TearOff.DataAlt_pae
				End If
				Return _DataAlt_pae_W
			End Get
		End Property

		Public ReadOnly Property Status_pae() As AggregateParameter 
			Get
				If _Status_pae_W Is Nothing Then
					_Status_pae_W = TearOff.Status_pae
				End If
				Return _Status_pae_W
			End Get
		End Property

		''' <summary>
		''' Aggregate cache slots, one per column, filled on first read and set back to Nothing by
		''' AggregateClauseReset.
		''' </summary>
		Private _Num_pae_W As AggregateParameter = nothing
		Private _Empresa_pae_W As AggregateParameter = nothing
		Private _Obra_pae_W As AggregateParameter = nothing
		Private _NumProc_pae_W As AggregateParameter = nothing
		Private _ChaveNFe_pae_W As AggregateParameter = nothing
		Private _ChaveNfeFrete_pae_W As AggregateParameter = nothing
		Private _CodigoBarra_pae_W As AggregateParameter = nothing
		Private _CodigoBarraFrete_pae_W As AggregateParameter = nothing
		Private _UsrCad_pae_W As AggregateParameter = nothing
		Private _DataCad_pae_W As AggregateParameter = nothing
		Private _UsrAlt_pae_W As AggregateParameter = nothing
		Private _DataAlt_pae_W As AggregateParameter = nothing
		Private _Status_pae_W As AggregateParameter = nothing

		''' <summary>
		''' Clears the cache before flushing Query's aggregate list. A cached object that was not
		''' cleared would come back without being registered again, and its aggregate would be left
		''' out.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_pae_W = Nothing
		_Empresa_pae_W = Nothing
		_Obra_pae_W = Nothing
		_NumProc_pae_W = Nothing
		_ChaveNFe_pae_W = Nothing
		_ChaveNfeFrete_pae_W = Nothing
		_CodigoBarra_pae_W = Nothing
		_CodigoBarraFrete_pae_W = Nothing
		_UsrCad_pae_W = Nothing
		_DataCad_pae_W = Nothing
		_UsrAlt_pae_W = Nothing
		_DataAlt_pae_W = Nothing
		_Status_pae_W = Nothing
				' Flushes every aggregate on Query, including any added through TearOff.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    ''' <summary>
    ''' Lazily creates the single AggregateClause for this entity and keeps it for later reads.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
    
        Get
            If(_aggregateClause Is Nothing) Then
                _aggregateClause = new AggregateClause(Me)	
            End If
            
            Return _aggregateClause
        End Get
    End Property
		
	Private _aggregateClause As AggregateClause = nothing	
#End Region	

	''' <summary>
	''' Builds a parameterized INSERT of every column except Num_pae, followed by a SELECT that puts
	''' SCOPE_IDENTITY() into the Num_pae output parameter. The placeholders are positional ?, so
	''' their order has to match the parameter order set by CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim sesCols As StringBuilder = New StringBuilder
        Dim sesParam As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters appends the twelve data columns first and Num_pae last. That makes
        ' Num_pae's value line up with the final ? in the SELECT.
        CreateParameters(cmd)

        ' For each parameter other than Num_pae, one column name and one ? are added in collection
        ' order. With twelve data parameters, that gives twelve columns and twelve placeholders.
        For Each p As Parameter In cmd.Parameters
            ' Num_pae is left out of the column list because it is the identity column. The
            ' database assigns its value, and the SELECT afterward reads it.
            If p.Name <> Parameters.Num_pae.Name Then
                sesCols.Append("[")
                ' The column name comes from the parameter name with its @ removed, so
                ' "@Empresa_pae" becomes [Empresa_pae]. A parameter name that does not match its
                ' column would produce an invalid INSERT.
                sesCols.Append(p.Name.Replace("@", ""))
                sesCols.Append("],")
                ' Each marker gets a trailing comma. The last comma of each builder is removed by
                ' ToString(0, Length - 1) when the text is formatted.
                sesParam.Append("?,")
            End If
        Next

        Dim p2 As Parameter = New ParameterClass()
        p2 = cmd.Parameters(Parameters.Num_pae.Name)
        ' Marking Num_pae as output lets the value assigned by SELECT ? = SCOPE_IDENTITY() come
        ' back in the parameter after the command runs.
        p2.Direction = ParameterDirectionEnum.adParamOutput
		' For example, the text becomes INSERT INTO [PreAcompEntrega]
		' ([Empresa_pae],…,[Status_pae]) VALUES (?,…,?) SELECT ? = SCOPE_IDENTITY(). The last {3}
		' argument is the literal "?" bound to Num_pae.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
										" SELECT {3} = SCOPE_IDENTITY() " & _
										" ", _
                   New Object() {Me.QuerySource, _
                   sesCols.ToString(0, sesCols.Length - 1), _
                   sesParam.ToString(0, sesParam.Length - 1), _
                   "?"})
		
        Return cmd
    End Function 

    ''' <summary>
    ''' Uses the same parameter set as the insert, Num_pae last, and leaves the text to
    ''' GetSQLUpdate. Any change to the order in CreateParameters affects both commands.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by primary key only. The command carries just the Num_pae parameter, and its text is
    ''' the declaration prefix followed by the DELETE with the base class's key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSQL As StringBuilder = New StringBuilder
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Num_pae is the only parameter, because GetPrimaryKeyFields names only that column for
        ' the WHERE built by GetWherePrimaryKey.
        cmd.Parameters.Append(Parameters.Num_pae)
        ' CriaDeclaracaoParametros is given the command, so it must run after the parameter is
        ' appended. The DELETE text is concatenated onto what it returns.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by the insert and update commands: the twelve data columns
    ''' in table order, then Num_pae. GetInsertCommand relies on Num_pae being last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        	
		cmd.Parameters.Append(Parameters.Empresa_pae)
		
		cmd.Parameters.Append(Parameters.Obra_pae)
		
		cmd.Parameters.Append(Parameters.NumProc_pae)
		
		cmd.Parameters.Append(Parameters.ChaveNFe_pae)
		
		cmd.Parameters.Append(Parameters.ChaveNfeFrete_pae)
		
		cmd.Parameters.Append(Parameters.CodigoBarra_pae)
		
		cmd.Parameters.Append(Parameters.CodigoBarraFrete_pae)
		
		cmd.Parameters.Append(Parameters.UsrCad_pae)
		
		cmd.Parameters.Append(Parameters.DataCad_pae)
		
		cmd.Parameters.Append(Parameters.UsrAlt_pae)
		
		cmd.Parameters.Append(Parameters.DataAlt_pae)
		
		cmd.Parameters.Append(Parameters.Status_pae)
		
		' Num_pae must remain the final append, because the insert's last positional ? is its
		' output value.
		cmd.Parameters.Append(Parameters.Num_pae)
      
    End Sub

    ''' <summary>
    ''' A one-element array: the key is the single column Num_pae. The base class builds its key
    ''' conditions from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim ar(0) As String
        ar(0) = "Num_pae"
        Return ar
    End Function

    ''' <summary>
    ''' Names Num_pae as the identity column, the same column the insert leaves out and reads back
    ''' with SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_pae"
    End Function


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. A negative
    ''' or zero Index lands on the first row, and an Index past the end lands on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        Dim i As Integer

        ' An Index at or past RowCount steps RowCount - 1 times from the start, which leaves the
        ' cursor on the last row. With RowCount 3 and Index 5, two MoveNext calls are made.
        If Index >= Me.RowCount Then
            Me.Rewind()

            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Exit Sub
        End If

        ' Covers 0 and negative values. With no rows loaded, the earlier branch already handled
        ' Index 0, because 0 >= RowCount.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        ' For 0 < Index < RowCount, the loop runs Index times. Index 2 makes two MoveNext calls
        ' and leaves the cursor on the third row.
        Me.Rewind()

        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

	#Region "Class JoinsProxy and Class JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from Query's join list and adds typed join conditions on
	''' PreAcompEntrega columns. JoinsProxy creates a new JoinClause on every lookup, so the
	''' per-column caches here last only as long as one clause object.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinClause

#Region "TearOff's"
		''' <summary>
		''' Reads or adds join conditions directly in the wrapped JoinParameter's JoinConditions. A
		''' condition already stored under the column name is returned instead of adding a second
		''' one.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				_clause = clause
			End Sub
	
			''' <summary>
			''' If JoinConditions has an entry keyed "Num_pae", that entry is returned unchanged.
			''' Otherwise a new Equal condition is created and added through AddJoinCondition.
			''' </summary>
			Public ReadOnly Property Num_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					' The existing-entry check keeps repeated reads through fresh JoinClause
					' objects from stacking duplicate conditions, as long as the entry is stored
					' under the bare column name.
					if _clause.JoinConditions.ContainsKey("Num_pae") then
						where = _clause.JoinConditions("Num_pae")
					else
											' The condition names "PreAcompEntrega" as its table
											' and always uses Equal.
											where = New JoinCondition(PreAcompEntrega.ColumnNames.Num_pae, Parameters.Num_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-or-add pattern for Empresa_pae, using its SmallInt parameter definition.
			''' </summary>
			Public ReadOnly Property Empresa_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("Empresa_pae") then
						where = _clause.JoinConditions("Empresa_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.Empresa_pae, Parameters.Empresa_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("Obra_pae") then
						where = _clause.JoinConditions("Obra_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.Obra_pae, Parameters.Obra_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("NumProc_pae") then
						where = _clause.JoinConditions("NumProc_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.NumProc_pae, Parameters.NumProc_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveNFe_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("ChaveNFe_pae") then
						where = _clause.JoinConditions("ChaveNFe_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.ChaveNFe_pae, Parameters.ChaveNFe_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveNfeFrete_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("ChaveNfeFrete_pae") then
						where = _clause.JoinConditions("ChaveNfeFrete_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.ChaveNfeFrete_pae, Parameters.ChaveNfeFrete_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoBarra_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("CodigoBarra_pae") then
						where = _clause.JoinConditions("CodigoBarra_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.CodigoBarra_pae, Parameters.CodigoBarra_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoBarraFrete_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("CodigoBarraFrete_pae") then
						where = _clause.JoinConditions("CodigoBarraFrete_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.CodigoBarraFrete_pae, Parameters.CodigoBarraFrete_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("UsrCad_pae") then
						where = _clause.JoinConditions("UsrCad_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.UsrCad_pae, Parameters.UsrCad_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-or-add pattern for DataCad_pae, using the DateTime parameter definition.
			''' </summary>
			Public ReadOnly Property DataCad_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("DataCad_pae") then
						where = _clause.JoinConditions("DataCad_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.DataCad_pae, Parameters.DataCad_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("UsrAlt_pae") then
						where = _clause.JoinConditions("UsrAlt_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.UsrAlt_pae, Parameters.UsrAlt_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("DataAlt_pae") then
						where = _clause.JoinConditions("DataAlt_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.DataAlt_pae, Parameters.DataAlt_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_pae() As JoinCondition
				Get
					Dim where As JoinCondition
					if _clause.JoinConditions.ContainsKey("Status_pae") then
						where = _clause.JoinConditions("Status_pae")
					else
											where = New JoinCondition(PreAcompEntrega.ColumnNames.Status_pae, Parameters.Status_pae,
														"", WhereParameter.Operand.Equal, False, Nothing, "PreAcompEntrega")	
						_clause.AddJoinCondition(where)
					end if							
					Return where
				End Get
			End Property


 			Private _clause as JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Built on the JoinParameter given to the constructor and created only once per JoinClause
		''' instance.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the condition returned by TearOff on first read. Since TearOff itself reuses
		''' conditions found in JoinConditions, this cache only saves the lookup.
		''' </summary>
		Public ReadOnly Property Num_pae() As JoinCondition 
			Get
				If _Num_pae_J Is Nothing Then
					_Num_pae_J = TearOff.Num_pae
				End If
				Return _Num_pae_J
			End Get
		End Property

		Public ReadOnly Property Empresa_pae() As JoinCondition 
			Get
				If _Empresa_pae_J Is Nothing Then
					_Empresa_pae_J = TearOff.Empresa_pae
				End If
				Return _Empresa_pae_J
			End Get
		End Property

		Public ReadOnly Property Obra_pae() As JoinCondition 
			Get
				If _Obra_pae_J Is Nothing Then
					_Obra_pae_J = TearOff.Obra_pae
				End If
				Return _Obra_pae_J
			End Get
		End Property

		Public ReadOnly Property NumProc_pae() As JoinCondition 
			Get
				If _NumProc_pae_J Is Nothing Then
					_NumProc_pae_J = TearOff.NumProc_pae
				End If
				Return _NumProc_pae_J
			End Get
		End Property

		Public ReadOnly Property ChaveNFe_pae() As JoinCondition 
			Get
				If _ChaveNFe_pae_J Is Nothing Then
					_ChaveNFe_pae_J = TearOff.ChaveNFe_pae
				End If
				Return _ChaveNFe_pae_J
			End Get
		End Property

		Public ReadOnly Property ChaveNfeFrete_pae() As JoinCondition 
			Get
				If _ChaveNfeFrete_pae_J Is Nothing Then
					_ChaveNfeFrete_pae_J = TearOff.ChaveNfeFrete_pae
				End If
				Return _ChaveNfeFrete_pae_J
			End Get
		End Property

		Public ReadOnly Property CodigoBarra_pae() As JoinCondition 
			Get
				If _CodigoBarra_pae_J Is Nothing Then
					_CodigoBarra_pae_J = TearOff.CodigoBarra_pae
				End If
				Return _CodigoBarra_pae_J
			End Get
		End Property

		Public ReadOnly Property CodigoBarraFrete_pae() As JoinCondition 
			Get
				If _CodigoBarraFrete_pae_J Is Nothing Then
					_CodigoBarraFrete_pae_J = TearOff.CodigoBarraFrete_pae
				End If
				Return _CodigoBarraFrete_pae_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_pae() As JoinCondition 
			Get
				If _UsrCad_pae_J Is Nothing Then
					_UsrCad_pae_J = TearOff.UsrCad_pae
				End If
				Return _UsrCad_pae_J
			End Get
		End Property

		Public ReadOnly Property DataCad_pae() As JoinCondition 
			Get
				If _DataCad_pae_J Is Nothing Then
					_DataCad_pae_J = TearOff.DataCad_pae
				End If
				Return _DataCad_pae_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pae() As JoinCondition 
			Get
				If _UsrAlt_pae_J Is Nothing Then
					_UsrAlt_pae_J = TearOff.UsrAlt_pae
				End If
				Return _UsrAlt_pae_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_pae() As JoinCondition 
			Get
				If _DataAlt_pae_J Is Nothing Then
					_DataAlt_pae_J = TearOff.DataAlt_pae
				End If
				Return _DataAlt_pae_J
			End Get
		End Property

		Public ReadOnly Property Status_pae() As JoinCondition 
			Get
				If _Status_pae_J Is Nothing Then
					_Status_pae_J = TearOff.Status_pae
				End If
				Return _Status_pae_J
			End Get
		End Property

		''' <summary>
		''' Per-column join condition caches. ClearJoinConditions sets them back to Nothing together
		''' with the underlying dictionary.
		''' </summary>
		Private _Num_pae_J As JoinCondition = nothing
		Private _Empresa_pae_J As JoinCondition = nothing
		Private _Obra_pae_J As JoinCondition = nothing
		Private _NumProc_pae_J As JoinCondition = nothing
		Private _ChaveNFe_pae_J As JoinCondition = nothing
		Private _ChaveNfeFrete_pae_J As JoinCondition = nothing
		Private _CodigoBarra_pae_J As JoinCondition = nothing
		Private _CodigoBarraFrete_pae_J As JoinCondition = nothing
		Private _UsrCad_pae_J As JoinCondition = nothing
		Private _DataCad_pae_J As JoinCondition = nothing
		Private _UsrAlt_pae_J As JoinCondition = nothing
		Private _DataAlt_pae_J As JoinCondition = nothing
		Private _Status_pae_J As JoinCondition = nothing

		''' <summary>
		''' The joined-table entry from Query's join list. All conditions and result columns are
		''' written into it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Adds a column of the joined table to the result set by passing the name straight to the
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's conditions and every cached field in one step. Clearing only
		''' one side would leave cached conditions that the join no longer contains, or stored
		''' conditions that reads would not see.
		''' </summary>
		Protected Sub ClearJoinConditions()

			_joinparameter.JoinConditions.Clear()
			_Num_pae_J = Nothing
			_Empresa_pae_J = Nothing
			_Obra_pae_J = Nothing
			_NumProc_pae_J = Nothing
			_ChaveNFe_pae_J = Nothing
			_ChaveNfeFrete_pae_J = Nothing
			_CodigoBarra_pae_J = Nothing
			_CodigoBarraFrete_pae_J = Nothing
			_UsrCad_pae_J = Nothing
			_DataCad_pae_J = Nothing
			_UsrAlt_pae_J = Nothing
			_DataAlt_pae_J = Nothing
			_Status_pae_J = Nothing
		End Sub
		
		''' <summary>
		''' Adiciona condição de Join com a tabela <typeparamref name="FromJoinClause"/>
		''' </summary>
		''' <param name="FromJoinClause">Base para comparaçăo de Join. Se informado o valor <c>null</c>, a comparaçăo será feita na tabela base da Query.</param>
		''' <param name="ColumnParameter">Parâmetro representando a coluna a ser comparada com a coluna <paramref name="ColumnParameter"/> da tabela <typeparamref name="FromJoinClause"/></param>
		''' <param name="Operand">Operador de comparaçăo. O padrăo é 'Equal'</param>
		''' <returns>Retorna o objeto da classe <c>JoinCondition</c> representando a condiçăo de join</returns>
		''' <remarks></remarks>
		''' <seealso cref="JoinCondition" />
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' qname is both the column reference written into the condition and the dictionary key
			' used to find an existing condition.
			Dim qname As String
			Dim jcond As JoinCondition

			' With no source clause, the bare column name is used: "@Obra_pae" becomes Obra_pae,
			' compared against the query's base table.
			If FromJoinClause Is Nothing Then
				qname = DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")
			Else
				' With a source clause, the name is qualified by that clause's alias. A clause
				' aliased T1 and the parameter "@Obra_pae" give [T1].[Obra_pae].
				qname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & DirectCast(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") & "]"
			End If

			' If a condition already exists under the same qname, it is returned as is, and the
			' Operand passed in this call has no effect on it.
			If _joinparameter.JoinConditions.ContainsKey(qname) Then
				jcond = _joinparameter.JoinConditions(qname)
			Else
				' A new condition is created only here, with the given Operand and no table name.
				' The qualified qname is what ties it to the source table.
				jcond = New JoinCondition(qname, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jcond)				
			End If

			Return jcond
		End Function
		
	End Class
	
    ''' <summary>
    ''' Query's join list with an alias indexer that returns JoinClause wrappers. Joins registers
    ''' this instance with Query once.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
			MyBase.New
		End Sub

	
        ''' <summary>
        ''' Returns Nothing when the alias is unknown. Callers must check before using the result.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        
            Get
				If MyBase.Contains(JoinedAlias) then
                	' Each call wraps the stored JoinParameter in a new JoinClause, so two lookups
                	' of the same alias return different wrappers over the same data.
                	Return new JoinClause(MyBase.Item(JoinedAlias))
                Else	
                	Return nothing
                End If	
            End Get
        End Property
     
    End Class	
    
	Private _joins As JoinsProxy = nothing	

    ''' <summary>
    ''' Creates the JoinsProxy on first use and hands it to Query.SetJoins only then. Later reads
    ''' return the same list that Query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
    
        Get
            If(_joins Is Nothing) Then
                _joins = new JoinsProxy()	
                Me.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get
    End Property
	
	
	#End Region	
	
	
	''' <summary>
	''' The single validation entry used by AddNew, Insert and Alter. It delegates to
	''' ValidaDadosNotNull, and the catch rethrows with Throw so the original stack trace is kept.
	''' </summary>
	Private Sub ValidaDados(ByVal objPreAcompEntregaInfo As PreAcompEntregaInfo)

	    Try

            ValidaDadosNotNull(objPreAcompEntregaInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub
	
    Private Sub ValidaDELETE(ByVal Num_pae As Integer)

    

    End Sub


    ''' <summary>
    ''' Collects the name of every required column whose value is Nothing, then throws once with the
    ''' whole list. For example, a null Obra_pae and UsrCad_pae produce "Obra_pae,UsrCad_pae,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPreAcompEntregaInfo As PreAcompEntregaInfo)

            ' Each missing name is appended with a trailing comma, and the finished string is
            ' passed to the exception unchanged.
            Dim cadeiaColunasNaoInformadas As String = ""

        Try

             ' Only Nothing is rejected. An empty string passes this check.
             If objPreAcompEntregaInfo.Obra_pae Is Nothing Then
                cadeiaColunasNaoInformadas += "Obra_pae,"
             End If

             If objPreAcompEntregaInfo.ChaveNFe_pae Is Nothing Then
                cadeiaColunasNaoInformadas += "ChaveNFe_pae,"
             End If

             If objPreAcompEntregaInfo.ChaveNfeFrete_pae Is Nothing Then
                cadeiaColunasNaoInformadas += "ChaveNfeFrete_pae,"
             End If

             If objPreAcompEntregaInfo.CodigoBarra_pae Is Nothing Then
                cadeiaColunasNaoInformadas += "CodigoBarra_pae,"
             End If

             If objPreAcompEntregaInfo.CodigoBarraFrete_pae Is Nothing Then
                cadeiaColunasNaoInformadas += "CodigoBarraFrete_pae,"
             End If

             If objPreAcompEntregaInfo.UsrCad_pae Is Nothing Then
                cadeiaColunasNaoInformadas += "UsrCad_pae,"
             End If

             If objPreAcompEntregaInfo.DataCad_pae = "#12:00:00 AM#" Then
                cadeiaColunasNaoInformadas += "DataCad_pae,"
             End If


            ' An empty accumulator means every checked column was supplied, and the method returns
            ' without throwing.
            If cadeiaColunasNaoInformadas <> "" then
                    ' ExceptionValoresInvalidos receives an empty first argument and the
                    ' comma-separated column list. The surrounding catch rethrows it to the
                    ' caller.
                    Throw New ExceptionValoresInvalidos( "", cadeiaColunasNaoInformadas )
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub


	''' <summary>
	''' Validates, then either positions on the loaded row with the same key or appends a new row,
	''' and copies every column except Num_pae into it. If the key is already loaded, that row is
	''' overwritten in place.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPreAcompEntregaInfo As PreAcompEntregaInfo)

		Try

            ' Validation runs before any row is added or changed, so a rejected info object leaves
            ' the loaded rows untouched.
            ValidaDados(objPreAcompEntregaInfo)

            ' FindByPrimaryKey is only tried when rows are loaded. With an empty set, a new row is
            ' added straight away.
            If Me.RowCount <> 0 Then

               Me.FindByPrimaryKey(objPreAcompEntregaInfo)

               ' EOF after the search means no loaded row has this key, so a new row is added.
               ' Otherwise the cursor stays on the found row and the assignments below overwrite
               ' it.
               If Me.DefaultView.EOF Then
                    MyBase.AddNew()
               End If

            Else
                MyBase.AddNew()
            End If

						        ' Num_pae is not copied, because it is the identity column that
						        ' the insert command leaves to the database.
						        Empresa_pae  = objPreAcompEntregaInfo.Empresa_pae
			
					        Obra_pae  = objPreAcompEntregaInfo.Obra_pae
			
					        NumProc_pae  = objPreAcompEntregaInfo.NumProc_pae
			
					        ChaveNFe_pae  = objPreAcompEntregaInfo.ChaveNFe_pae
			
					        ChaveNfeFrete_pae  = objPreAcompEntregaInfo.ChaveNfeFrete_pae
			
					        CodigoBarra_pae  = objPreAcompEntregaInfo.CodigoBarra_pae
			
					        CodigoBarraFrete_pae  = objPreAcompEntregaInfo.CodigoBarraFrete_pae
			
					        UsrCad_pae  = objPreAcompEntregaInfo.UsrCad_pae
			
					        DataCad_pae  = objPreAcompEntregaInfo.DataCad_pae
			
					        ' The null state of UsrAlt_pae is carried over. A null in the info
					        ' object nulls the row's column instead of assigning a typed default.
					        If objPreAcompEntregaInfo.IsColumnNull(objPreAcompEntregaInfo.ColumnNames().UsrAlt_pae) then
				            SetColumnNull(objPreAcompEntregaInfo.ColumnNames().UsrAlt_pae)
			        Else

						UsrAlt_pae  = objPreAcompEntregaInfo.UsrAlt_pae
			
					        End If

						        ' DataAlt_pae is handled the same way, so a null in the info
						        ' object leaves a null column, not a default date.
						        If objPreAcompEntregaInfo.IsColumnNull(objPreAcompEntregaInfo.ColumnNames().DataAlt_pae) then
				            SetColumnNull(objPreAcompEntregaInfo.ColumnNames().DataAlt_pae)
			        Else

						DataAlt_pae  = objPreAcompEntregaInfo.DataAlt_pae
			
					        End If

						        Status_pae  = objPreAcompEntregaInfo.Status_pae
			
	
		Catch ex As Exception

			Throw

        End Try
	End Sub
	
    ''' <summary>
    ''' Validates, inserts through the base class, then returns the info object's Num_pae.
    ''' </summary>
    Public Function Insert(ByVal objPreAcompEntregaInfo As PreAcompEntregaInfo) As Int32

		Try

            ValidaDados(objPreAcompEntregaInfo)

		    MyBase.Insert(objPreAcompEntregaInfo)


			' Num_pae is read from the info object after MyBase.Insert returns, so the caller gets
			' whatever key the base insert left there. The insert command itself selects
			' SCOPE_IDENTITY() into its Num_pae output parameter.
			Return objPreAcompEntregaInfo.Num_pae
			
	
		Catch ex As Exception

			Throw

        End Try
    End Function


    ''' <summary>
    ''' Runs the same validation as Insert before the base update, so required columns must be set
    ''' even when they are unchanged.
    ''' </summary>
    Public Sub Alter(ByVal objPreAcompEntregaInfo As PreAcompEntregaInfo)

		Try

            ValidaDados(objPreAcompEntregaInfo)

		    MyBase.Alter(objPreAcompEntregaInfo)

	
		Catch ex As Exception

			Throw

        End Try
    End Sub

	''' <summary>
	''' Convenience overload: wraps the key in an otherwise empty info object and delegates to the
	''' info overload, which uses only Num_pae.
	''' </summary>
	Public Sub Delete(ByVal Num_pae As Int32)

		Try

            ValidaDelete(Num_pae)
            ' Only Num_pae is set. The other overload reads nothing else from the object.
            Dim objPreAcompEntregaInfo As New PreAcompEntregaInfo
            objPreAcompEntregaInfo.Num_pae = Num_pae
            Delete(objPreAcompEntregaInfo)
	
		Catch ex As Exception

			Throw

        End Try
    End Sub

	''' <summary>
	''' Deletes the row in the database through the base class, then removes the same key from the
	''' loaded rows, keeping the caller's cursor position and filter.
	''' </summary>
	Public Sub Delete(ByVal objPreAcompEntregaInfo As PreAcompEntregaInfo)

		Dim objPreAcompEntrega As New PreAcompEntrega

		Try


            ValidaDelete(objPreAcompEntregaInfo.Num_pae)

		    ' The database delete runs first. If it throws, the loaded rows are left as they were.
		    MyBase.Delete(objPreAcompEntregaInfo)

		    ' The local cleanup is skipped when nothing is loaded. Position and filter are saved
		    ' and restored only inside this branch.
		    If Me.RowCount <> 0 Then
  			    ' Saves the cursor position and filter because FindByPrimaryKey moves the cursor.
  			    ' RestaurarPosicaoFiltro below puts them back.
  			    Me.ArmazenarPosicaoEFiltro()

                Dim lObjInfo As New PreAcompEntregaInfo
                lObjInfo.Num_pae = objPreAcompEntregaInfo.Num_pae

                ' A fresh info object carrying only the key is used for the search.
                Me.FindByPrimaryKey(lObjInfo)

		        If Not Me.DefaultView.EOF Then
		            ' Removes the found row from the local recordset, then accepts that change so
		            ' the removal is not left pending for a later update.
		            Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent) 
    		    End If

	    	    ' Called whether or not a matching row was found, so the cursor and filter always
	    	    ' go back to where they were saved.
	    	    Me.RestaurarPosicaoFiltro()
		    End If

		Catch ex As Exception

			Throw

        End Try

	End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. If there is no current row (BOF or EOF), the
    ''' object comes back with its default values. A null UsrAlt_pae or DataAlt_pae leaves the
    ''' matching info field unset.
    ''' </summary>
    Public Function GetInfoData() As PreAcompEntregaInfo

        Dim objPreAcompEntregaInfo As New PreAcompEntregaInfo

        If Not (DefaultView.EOF OrElse DefaultView.BOF) Then
            
			
        	 ' Num_pae is copied unconditionally here, unlike the two audit columns below, which
        	 ' are copied only when not null.
        	 objPreAcompEntregaInfo.Num_pae = Me.Num_pae
			
        	 objPreAcompEntregaInfo.Empresa_pae = Me.Empresa_pae
			
        	 objPreAcompEntregaInfo.Obra_pae = Me.Obra_pae
			
        	 objPreAcompEntregaInfo.NumProc_pae = Me.NumProc_pae
			
        	 objPreAcompEntregaInfo.ChaveNFe_pae = Me.ChaveNFe_pae
			
        	 objPreAcompEntregaInfo.ChaveNfeFrete_pae = Me.ChaveNfeFrete_pae
			
        	 objPreAcompEntregaInfo.CodigoBarra_pae = Me.CodigoBarra_pae
			
        	 objPreAcompEntregaInfo.CodigoBarraFrete_pae = Me.CodigoBarraFrete_pae
			
        	 objPreAcompEntregaInfo.UsrCad_pae = Me.UsrCad_pae
			
        	 objPreAcompEntregaInfo.DataCad_pae = Me.DataCad_pae
			
            If Not Me.IsColumnNull("UsrAlt_pae") Then
	
        	 objPreAcompEntregaInfo.UsrAlt_pae = Me.UsrAlt_pae
			
            End If
	
            If Not Me.IsColumnNull("DataAlt_pae") Then
	
        	 objPreAcompEntregaInfo.DataAlt_pae = Me.DataAlt_pae
			
            End If
	
        	 objPreAcompEntregaInfo.Status_pae = Me.Status_pae
			
            End If

        Return objPreAcompEntregaInfo

    End Function

#Region "Parameters"
	''' <summary>
	''' Shared factories for the typed ADO parameters, one per column. Each returns the result of
	''' CriaADODBAParameter with an @ name, an SQL type and a size.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_pae As UAUADODB.Parameter
			Get
				' Size 0 is passed for fixed-size types such as Int, SmallInt, TinyInt and
				' DateTime. Only the VarChar columns get a nonzero length.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_pae", System.Data.SqlDbType.Int, 0)
		    End Get
		End Property

		Public Shared ReadOnly Property Empresa_pae As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pae", System.Data.SqlDbType.SmallInt, 0)
		    End Get
		End Property

		Public Shared ReadOnly Property Obra_pae As UAUADODB.Parameter
			Get
				' The name after @ must match the column exactly, because GetInsertCommand builds
				' column names by stripping @ from these names.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_pae", System.Data.SqlDbType.VarChar, 5)
		    End Get
		End Property

		Public Shared ReadOnly Property NumProc_pae As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_pae", System.Data.SqlDbType.Int, 0)
		    End Get
		End Property

		Public Shared ReadOnly Property ChaveNFe_pae As UAUADODB.Parameter
			Get
				' Declared as VarChar with a length of 44 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@ChaveNFe_pae", System.Data.SqlDbType.VarChar, 44)
		    End Get
		End Property

		Public Shared ReadOnly Property ChaveNfeFrete_pae As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ChaveNfeFrete_pae", System.Data.SqlDbType.VarChar, 44)
		    End Get
		End Property

		Public Shared ReadOnly Property CodigoBarra_pae As UAUADODB.Parameter
			Get
				' VarChar(54). The length set here is the length the parameter carries into every
				' command and condition that uses it.
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoBarra_pae", System.Data.SqlDbType.VarChar, 54)
		    End Get
		End Property

		Public Shared ReadOnly Property CodigoBarraFrete_pae As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoBarraFrete_pae", System.Data.SqlDbType.VarChar, 54)
		    End Get
		End Property

		Public Shared ReadOnly Property UsrCad_pae As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pae", System.Data.SqlDbType.VarChar, 8)
		    End Get
		End Property

		Public Shared ReadOnly Property DataCad_pae As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pae", System.Data.SqlDbType.DateTime, 0)
		    End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_pae As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_pae", System.Data.SqlDbType.VarChar, 8)
		    End Get
		End Property

		Public Shared ReadOnly Property DataAlt_pae As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_pae", System.Data.SqlDbType.DateTime, 0)
		    End Get
		End Property

		Public Shared ReadOnly Property Status_pae As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_pae", System.Data.SqlDbType.TinyInt, 0)
		    End Get
		End Property


	End Class
#End Region	

	#Region "ColumnNames"
    ''' <summary>
    ''' Column-name constants used by the where, aggregate and join conditions. They must match the
    ''' literals given to GetField and the parameter names without @.
    ''' </summary>
    <ComVisible(False)> Public class ColumnNames
		
		Public Const Num_pae As String = "Num_pae"
		Public Const Empresa_pae As String = "Empresa_pae"
		Public Const Obra_pae As String = "Obra_pae"
		Public Const NumProc_pae As String = "NumProc_pae"
		Public Const ChaveNFe_pae As String = "ChaveNFe_pae"
		Public Const ChaveNfeFrete_pae As String = "ChaveNfeFrete_pae"
		Public Const CodigoBarra_pae As String = "CodigoBarra_pae"
		Public Const CodigoBarraFrete_pae As String = "CodigoBarraFrete_pae"
		Public Const UsrCad_pae As String = "UsrCad_pae"
		Public Const DataCad_pae As String = "DataCad_pae"
		Public Const UsrAlt_pae As String = "UsrAlt_pae"
		Public Const DataAlt_pae As String = "DataAlt_pae"
		Public Const Status_pae As String = "Status_pae"

	End Class
	#End Region	
	
	#Region "PreAcompEntregaColumnNames"
    ''' <summary>
    ''' ComClass exposes these read-only names to COM callers. Each property returns the matching
    ''' ColumnNames constant, and ColumnNamesCOM hands out one shared instance.
    ''' </summary>
    <ComClass()> _
    Public Class PreAcompEntregaColumnNames

		
        Public ReadOnly Property Num_pae As String
            Get
                Return ColumnNames.Num_pae
            End Get
        End Property


		
        Public ReadOnly Property Empresa_pae As String
            Get
                Return ColumnNames.Empresa_pae
            End Get
        End Property


		
        Public ReadOnly Property Obra_pae As String
            Get
                Return ColumnNames.Obra_pae
            End Get
        End Property


		
        Public ReadOnly Property NumProc_pae As String
            Get
                Return ColumnNames.NumProc_pae
            End Get
        End Property


		
        Public ReadOnly Property ChaveNFe_pae As String
            Get
                Return ColumnNames.ChaveNFe_pae
            End Get
        End Property


		
        Public ReadOnly Property ChaveNfeFrete_pae As String
            Get
                Return ColumnNames.ChaveNfeFrete_pae
            End Get
        End Property


		
        Public ReadOnly Property CodigoBarra_pae As String
            Get
                Return ColumnNames.CodigoBarra_pae
            End Get
        End Property


		
        Public ReadOnly Property CodigoBarraFrete_pae As String
            Get
                Return ColumnNames.CodigoBarraFrete_pae
            End Get
        End Property


		
        Public ReadOnly Property UsrCad_pae As String
            Get
                Return ColumnNames.UsrCad_pae
            End Get
        End Property


		
        Public ReadOnly Property DataCad_pae As String
            Get
                Return ColumnNames.DataCad_pae
            End Get
        End Property


		
        Public ReadOnly Property UsrAlt_pae As String
            Get
                Return ColumnNames.UsrAlt_pae
            End Get
        End Property


		
        Public ReadOnly Property DataAlt_pae As String
            Get
                Return ColumnNames.DataAlt_pae
            End Get
        End Property


		
        Public ReadOnly Property Status_pae As String
            Get
                Return ColumnNames.Status_pae
            End Get
        End Property


    End Class
#End Region	

#Region "MyFields"
	''' <summary>
	''' Private holder with one Field property per column. It is passed to GetField by every typed
	''' accessor and is not reachable from outside the entity.
	''' </summary>
	Private Class MyFields
		Public Property Num_pae As UAUADODB.Field
		Public Property Empresa_pae As UAUADODB.Field
		Public Property Obra_pae As UAUADODB.Field
		Public Property NumProc_pae As UAUADODB.Field
		Public Property ChaveNFe_pae As UAUADODB.Field
		Public Property ChaveNfeFrete_pae As UAUADODB.Field
		Public Property CodigoBarra_pae As UAUADODB.Field
		Public Property CodigoBarraFrete_pae As UAUADODB.Field
		Public Property UsrCad_pae As UAUADODB.Field
		Public Property DataCad_pae As UAUADODB.Field
		Public Property UsrAlt_pae As UAUADODB.Field
		Public Property DataAlt_pae As UAUADODB.Field
		Public Property Status_pae As UAUADODB.Field
	End Class
#End Region

End Class
