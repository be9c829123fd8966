' Maps rows of the ItensContrato table onto a typed entity built over SqlClientEntity. Each column
' gets a typed property and a string property that maps the empty string to null. The class also
' builds the ADO commands the base runs to load, insert, update and delete rows. Loads go through
' LoadAll or LoadByPrimaryKey into LoadFromSql, and writes use GetInsertCommand, GetUpdateCommand
' and GetDeleteCommand, which all take their parameters from the Parameters class. The nested
' WhereClause, AggregateClause and JoinClause register conditions on the base Query and cache one
' per column until reset. The Info-based members at the end copy values between an
' ItensContratoInfo and the current row, and keep the loaded rows in step after a delete.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Holds per-instance caches for the column-name object, the where and aggregate clauses, the join
''' list and the MyFields slots, each created on first use. One instance therefore keeps its filter,
''' aggregate and join state across calls until the matching reset runs.
''' </summary>
Public MustInherit Class _ItensContrato
Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name spliced into every statement built here and the source
		' name under which where parameters are registered. Changing it redirects loads, writes
		' and filters together.
		Me.QuerySource = "ItensContrato"
	End Sub

	Public Overrides Sub AddNew()
		' Defers entirely to the base. The Info overload further down adds validation, a key
		' lookup over the loaded rows and the copying of every column on top of this.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' Runs an unfiltered SELECT over the whole of QuerySource with no parameter dictionary.
		' The Boolean returned is whatever LoadFromSql reports for that load.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Builds a parameter declaration block from the three key values, appends the SELECT and the
	''' key predicate from GetWherePrimaryKey, and loads the result through LoadFromSql with the
	''' same dictionary.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Contrato_itens As Integer, Empresa_itens As Int16, Item_itens As Int16) As Boolean

		' ListDictionary enumerates in insertion order, so anything walking it, such as
		' CriaDeclaracaoParametros, sees Empresa, Contrato, Item in that order. It also pairs each
		' Parameter with the value to bind.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' Each key is a Parameter object read from the Parameters class and each value is the
		' caller's argument of the matching width: Int16 for Empresa and Item, Integer for
		' Contrato.
		parametros.Add(_ItensContrato.Parameters.Empresa_itens, Empresa_itens)
		parametros.Add(_ItensContrato.Parameters.Contrato_itens, Contrato_itens)
		parametros.Add(_ItensContrato.Parameters.Item_itens, Item_itens)

		' The declaration block comes first, and the SELECT and predicate are appended after it,
		' so the text sent to LoadFromSql always starts with the declarations.
		Dim sqlDeclaracaoParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' wherePrimaryKey is still empty here, so this text ends with "WHERE " followed by
		' nothing. The real predicate is only joined on by the concatenation in the return.
		sqlDeclaracaoParam += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		' The base supplies the key predicate text. It must follow the SELECT, and the
		' concatenation in the return places it there.
		wherePrimaryKey += MyBase.GetWherePrimaryKey()

		' With keys Contrato 10, Empresa 1, Item 2, the dictionary holds those three values. The
		' SQL reads as the declaration block, then SELECT * FROM [ItensContrato] WHERE, then the
		' base's predicate text. The Boolean comes from LoadFromSql.
		Return MyBase.LoadFromSql(sqlDeclaracaoParam + wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
#Region "ItensContratoColumnNames"
	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused for the life of this entity.
	''' </summary>
	Private colunasCOM As ItensContratoColumnNames

	''' <summary>
	''' Exposes the column names through an instance of the COM-visible ItensContratoColumnNames,
	''' whose properties return the same strings as the ColumnNames constants.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensContratoColumnNames

		If colunasCOM Is Nothing Then
			colunasCOM = New ItensContratoColumnNames()
		End If

		Return colunasCOM

	End Function

#End Region

#Region "Properties"

	''' <summary>
	''' Each typed accessor hands both its MyFields slot and its column name to GetField. It then
	''' reads or writes whatever that returns through the typed helper, GetShort and SetShort here,
	''' so reads and writes work on the current row.
	''' </summary>
	Public Overridable Property Empresa_itens As System.Int16

		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_itens, ColumnNames.Empresa_itens))
		End Get

		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_itens, ColumnNames.Empresa_itens), Value)
		End Set

	End Property

	''' <summary>
	''' Contrato_itens is the only Int32 key column. Empresa_itens and Item_itens are Int16,
	''' matching the Int and SmallInt types used for their Parameters entries.
	''' </summary>
	Public Overridable Property Contrato_itens As System.Int32

		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_itens, ColumnNames.Contrato_itens))
		End Get

		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_itens, ColumnNames.Contrato_itens), Value)
		End Set

	End Property

	''' <summary>
	''' Third key column, Int16 like Empresa_itens. Together with the other two it is what
	''' FindByPrimaryKey, GetDeleteCommand and LoadByPrimaryKey work from.
	''' </summary>
	Public Overridable Property Item_itens As System.Int16

		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Item_itens, ColumnNames.Item_itens))
		End Get

		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Item_itens, ColumnNames.Item_itens), Value)
		End Set

	End Property

	''' <summary>
	''' String columns use GetString and SetString directly. Their nullability is only visible
	''' through the s_ property or IsColumnNull.
	''' </summary>
	Public Overridable Property Serv_itens As System.String

		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_itens, ColumnNames.Serv_itens))
		End Get

		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Serv_itens, ColumnNames.Serv_itens), Value)
		End Set

	End Property

	Public Overridable Property Descr_itens As System.String

		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_itens, ColumnNames.Descr_itens))
		End Get

		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Descr_itens, ColumnNames.Descr_itens), Value)
		End Set

	End Property

	Public Overridable Property Unid_itens As System.String

		Get
			Return MyBase.GetString(MyBase.GetField(fields.Unid_itens, ColumnNames.Unid_itens))
		End Get

		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Unid_itens, ColumnNames.Unid_itens), Value)
		End Set

	End Property

	''' <summary>
	''' Double columns pair with Parameters entries built from DataTypeEnum.adDouble rather than a
	''' SqlDbType value.
	''' </summary>
	Public Overridable Property Qtde_itens As System.Double

		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_itens, ColumnNames.Qtde_itens))
		End Get

		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_itens, ColumnNames.Qtde_itens), Value)
		End Set

	End Property

	Public Overridable Property Preco_itens As System.Double

		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_itens, ColumnNames.Preco_itens))
		End Get

		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_itens, ColumnNames.Preco_itens), Value)
		End Set

	End Property

	''' <summary>
	''' Byte here lines up with the TinyInt type of the Origem_itens parameter.
	''' </summary>
	Public Overridable Property Origem_itens As System.Byte

		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Origem_itens, ColumnNames.Origem_itens))
		End Get

		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Origem_itens, ColumnNames.Origem_itens), Value)
		End Set

	End Property

	''' <summary>
	''' Int16, like the two short key columns, and converted by the same Short helpers in its s_
	''' property.
	''' </summary>
	Public Overridable Property Reaj_itens As System.Int16

		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Reaj_itens, ColumnNames.Reaj_itens))
		End Get

		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Reaj_itens, ColumnNames.Reaj_itens), Value)
		End Set

	End Property

	Public Overridable Property Cap_itens As System.String

		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_itens, ColumnNames.Cap_itens))
		End Get

		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Cap_itens, ColumnNames.Cap_itens), Value)
		End Set

	End Property

	Public Overridable Property Categ_itens As System.String

		Get
			Return MyBase.GetString(MyBase.GetField(fields.Categ_itens, ColumnNames.Categ_itens))
		End Get

		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Categ_itens, ColumnNames.Categ_itens), Value)
		End Set

	End Property

	''' <summary>
	''' Boolean lines up with the Bit type of the TipoServMat_Itens parameter.
	''' </summary>
	Public Overridable Property TipoServMat_Itens As System.Boolean

		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TipoServMat_Itens, ColumnNames.TipoServMat_Itens))
		End Get

		Set(ByVal Value As System.Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TipoServMat_Itens, ColumnNames.TipoServMat_Itens), Value)
		End Set

	End Property

	''' <summary>
	''' SaldoMedicao_Itens and TipoServMat_Itens are the only non-key columns that AddNew and
	''' GetInfoData copy without a null check.
	''' </summary>
	Public Overridable Property SaldoMedicao_Itens As System.Double

		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.SaldoMedicao_Itens, ColumnNames.SaldoMedicao_Itens))
		End Get

		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.SaldoMedicao_Itens, ColumnNames.SaldoMedicao_Itens), Value)
		End Set

	End Property


	''' <summary>
	''' String views treat the empty string as database null in both directions. The getter returns
	''' String.Empty for a null column. The setter stores null for String.Empty, and otherwise
	''' parses the text with SetShortAsString and assigns the result through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_itens As System.String

		Get
			Return If (MyBase.IsColumnNull(ColumnNames.Empresa_itens), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_itens, ColumnNames.Empresa_itens)))
		End Get

		Set(ByVal Value As System.String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also stores null and never reaches the conversion call.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_itens)
			Else
				' Goes through the typed property, so the GetField lookup and the Int16 write are
				' the same as for a direct assignment to Empresa_itens.
				Me.Empresa_itens = MyBase.SetShortAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Contrato_itens As System.String

		Get
			' Same null-as-empty rule as the other s_ properties, using the Integer conversion
			' pair because this column is Int32.
			Return If (MyBase.IsColumnNull(ColumnNames.Contrato_itens), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_itens, ColumnNames.Contrato_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_itens)
			Else
				' A non-empty text such as "125" is converted by SetIntegerAsString and then
				' stored as the Int32 value 125.
				Me.Contrato_itens = MyBase.SetIntegerAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Item_itens As System.String

		Get
			Return If (MyBase.IsColumnNull(ColumnNames.Item_itens), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.Item_itens, ColumnNames.Item_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Item_itens)
			Else
				Me.Item_itens = MyBase.SetShortAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Serv_itens As System.String

		Get
			' For string columns both conversion helpers are the StringAsString pair, so only the
			' null mapping differs from the typed property. An empty string cannot be stored as a
			' value through this property, only as null.
			Return If (MyBase.IsColumnNull(ColumnNames.Serv_itens), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Serv_itens, ColumnNames.Serv_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Serv_itens)
			Else
				Me.Serv_itens = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Descr_itens As System.String

		Get
			Return If (MyBase.IsColumnNull(ColumnNames.Descr_itens), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Descr_itens, ColumnNames.Descr_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descr_itens)
			Else
				Me.Descr_itens = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Unid_itens As System.String

		Get
			Return If (MyBase.IsColumnNull(ColumnNames.Unid_itens), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Unid_itens, ColumnNames.Unid_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Unid_itens)
			Else
				Me.Unid_itens = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Qtde_itens As System.String

		Get
			' The Double pair converts in both directions. A null column reads as String.Empty
			' rather than a zero value, which tells null and 0 apart.
			Return If (MyBase.IsColumnNull(ColumnNames.Qtde_itens), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_itens, ColumnNames.Qtde_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Qtde_itens)
			Else
				Me.Qtde_itens = MyBase.SetDoubleAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Preco_itens As System.String

		Get
			Return If (MyBase.IsColumnNull(ColumnNames.Preco_itens), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_itens, ColumnNames.Preco_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Preco_itens)
			Else
				Me.Preco_itens = MyBase.SetDoubleAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Origem_itens As System.String

		Get
			' Byte conversion pair. Text outside what SetByteAsString accepts is handled by that
			' helper before the typed setter runs.
			Return If (MyBase.IsColumnNull(ColumnNames.Origem_itens), String.Empty, MyBase.GetByteAsString(MyBase.GetField(fields.Origem_itens, ColumnNames.Origem_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Origem_itens)
			Else
				Me.Origem_itens = MyBase.SetByteAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Reaj_itens As System.String

		Get
			Return If (MyBase.IsColumnNull(ColumnNames.Reaj_itens), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.Reaj_itens, ColumnNames.Reaj_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Reaj_itens)
			Else
				Me.Reaj_itens = MyBase.SetShortAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Cap_itens As System.String

		Get
			Return If (MyBase.IsColumnNull(ColumnNames.Cap_itens), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Cap_itens, ColumnNames.Cap_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Cap_itens)
			Else
				Me.Cap_itens = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_Categ_itens As System.String

		Get
			Return If (MyBase.IsColumnNull(ColumnNames.Categ_itens), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Categ_itens, ColumnNames.Categ_itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Categ_itens)
			Else
				Me.Categ_itens = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_TipoServMat_Itens As System.String

		Get
			' The Boolean pair converts text in both directions. An empty string still means null,
			' never False.
			Return If (MyBase.IsColumnNull(ColumnNames.TipoServMat_Itens), String.Empty, MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoServMat_Itens, ColumnNames.TipoServMat_Itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoServMat_Itens)
			Else
				Me.TipoServMat_Itens = MyBase.SetBooleanAsString(Value)
			End If
		End Set

	End Property

	Public Overridable Property s_SaldoMedicao_Itens As System.String

		Get
			Return If (MyBase.IsColumnNull(ColumnNames.SaldoMedicao_Itens), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.SaldoMedicao_Itens, ColumnNames.SaldoMedicao_Itens)))
		End Get

		Set(ByVal Value As System.String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.SaldoMedicao_Itens)
			Else
				Me.SaldoMedicao_Itens = MyBase.SetDoubleAsString(Value)
			End If
		End Set

	End Property


#End Region	

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the owning entity's Query. Each cached column property hands out
	''' one WhereParameter registered under QuerySource, and WhereClauseReset drops all of them.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so every parameter lands in that entity's Query and uses its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use, and all tear-off registrations for this clause go through that
		''' single instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		 		
		''' <summary>
		''' Unlike the cached properties of WhereClause, each read here builds and registers a new
		''' WhereParameter. Reading Qtde_itens twice therefore adds two conditions on that column,
		''' for example a lower and an upper bound.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_itens() As WhereParameter
				Get
					' Every condition starts with the Equal operand and the column's Parameters
					' entry, and is registered under QuerySource before it is returned. A caller
					' that discards the result still leaves the condition in the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_itens, Parameters.Empresa_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_itens() As WhereParameter
				Get
					' Same build-register-return sequence as every other tear-off property, with
					' the Int32 Contrato_itens parameter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_itens, Parameters.Contrato_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_itens, Parameters.Item_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_itens, Parameters.Serv_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_itens, Parameters.Descr_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Unid_itens, Parameters.Unid_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_itens, Parameters.Qtde_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_itens, Parameters.Preco_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_itens, Parameters.Origem_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reaj_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Reaj_itens, Parameters.Reaj_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_itens, Parameters.Cap_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Categ_itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Categ_itens, Parameters.Categ_itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoServMat_Itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoServMat_Itens, Parameters.TipoServMat_Itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SaldoMedicao_Itens() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SaldoMedicao_Itens, Parameters.SaldoMedicao_Itens, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the entity, and through it the Query and the
			''' QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read goes through TearOff and so registers the condition. Later reads return
		''' the cached object without registering again, so repeated use of Where.Empresa_itens
		''' keeps a single condition in the query.
		''' </summary>
		Public ReadOnly Property Empresa_itens() As WhereParameter 
			Get
				If _Empresa_itens_W Is Nothing Then
					_Empresa_itens_W = TearOff.Empresa_itens
				End If
				Return _Empresa_itens_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as the other cached properties: one registration per column between
		''' resets.
		''' </summary>
		Public ReadOnly Property Contrato_itens() As WhereParameter 
			Get
				If _Contrato_itens_W Is Nothing Then
					_Contrato_itens_W = TearOff.Contrato_itens
				End If
				Return _Contrato_itens_W
			End Get
		End Property

		Public ReadOnly Property Item_itens() As WhereParameter 
			Get
				If _Item_itens_W Is Nothing Then
					_Item_itens_W = TearOff.Item_itens
				End If
				Return _Item_itens_W
			End Get
		End Property

		Public ReadOnly Property Serv_itens() As WhereParameter 
			Get
				If _Serv_itens_W Is Nothing Then
					_Serv_itens_W = TearOff.Serv_itens
				End If
				Return _Serv_itens_W
			End Get
		End Property

		Public ReadOnly Property Descr_itens() As WhereParameter 
			Get
				If _Descr_itens_W Is Nothing Then
					_Descr_itens_W = TearOff.Descr_itens
				End If
				Return _Descr_itens_W
			End Get
		End Property

		Public ReadOnly Property Unid_itens() As WhereParameter 
			Get
				If _Unid_itens_W Is Nothing Then
					_Unid_itens_W = TearOff.Unid_itens
				End If
				Return _Unid_itens_W
			End Get
		End Property

		Public ReadOnly Property Qtde_itens() As WhereParameter 
			Get
				If _Qtde_itens_W Is Nothing Then
					_Qtde_itens_W = TearOff.Qtde_itens
				End If
				Return _Qtde_itens_W
			End Get
		End Property

		Public ReadOnly Property Preco_itens() As WhereParameter 
			Get
				If _Preco_itens_W Is Nothing Then
					_Preco_itens_W = TearOff.Preco_itens
				End If
				Return _Preco_itens_W
			End Get
		End Property

		Public ReadOnly Property Origem_itens() As WhereParameter 
			Get
				If _Origem_itens_W Is Nothing Then
					_Origem_itens_W = TearOff.Origem_itens
				End If
				Return _Origem_itens_W
			End Get
		End Property

		Public ReadOnly Property Reaj_itens() As WhereParameter 
			Get
				If _Reaj_itens_W Is Nothing Then
					_Reaj_itens_W = TearOff.Reaj_itens
				End If
				Return _Reaj_itens_W
			End Get
		End Property

		Public ReadOnly Property Cap_itens() As WhereParameter 
			Get
				If _Cap_itens_W Is Nothing Then
					_Cap_itens_W = TearOff.Cap_itens
				End If
				Return _Cap_itens_W
			End Get
		End Property

		Public ReadOnly Property Categ_itens() As WhereParameter 
			Get
				If _Categ_itens_W Is Nothing Then
					_Categ_itens_W = TearOff.Categ_itens
				End If
				Return _Categ_itens_W
			End Get
		End Property

		Public ReadOnly Property TipoServMat_Itens() As WhereParameter 
			Get
				If _TipoServMat_Itens_W Is Nothing Then
					_TipoServMat_Itens_W = TearOff.TipoServMat_Itens
				End If
				Return _TipoServMat_Itens_W
			End Get
		End Property

		Public ReadOnly Property SaldoMedicao_Itens() As WhereParameter 
			Get
				If _SaldoMedicao_Itens_W Is Nothing Then
					_SaldoMedicao_Itens_W = TearOff.SaldoMedicao_Itens
				End If
				Return _SaldoMedicao_Itens_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means no condition for that column has been
		''' registered through the cached properties since the last reset.
		''' </summary>
		Private _Empresa_itens_W As WhereParameter = Nothing
		Private _Contrato_itens_W As WhereParameter = Nothing
		Private _Item_itens_W As WhereParameter = Nothing
		Private _Serv_itens_W As WhereParameter = Nothing
		Private _Descr_itens_W As WhereParameter = Nothing
		Private _Unid_itens_W As WhereParameter = Nothing
		Private _Qtde_itens_W As WhereParameter = Nothing
		Private _Preco_itens_W As WhereParameter = Nothing
		Private _Origem_itens_W As WhereParameter = Nothing
		Private _Reaj_itens_W As WhereParameter = Nothing
		Private _Cap_itens_W As WhereParameter = Nothing
		Private _Categ_itens_W As WhereParameter = Nothing
		Private _TipoServMat_Itens_W As WhereParameter = Nothing
		Private _SaldoMedicao_Itens_W As WhereParameter = Nothing

		Public Sub WhereClauseReset()

		' Both the slots and the query are cleared. Clearing only the slots would leave old
		' conditions in the query. Flushing only the query would leave slots pointing at
		' conditions that are no longer registered, which later reads would hand back without
		' registering them again.
		_Empresa_itens_W = Nothing
		_Contrato_itens_W = Nothing
		_Item_itens_W = Nothing
		_Serv_itens_W = Nothing
		_Descr_itens_W = Nothing
		_Unid_itens_W = Nothing
		_Qtde_itens_W = Nothing
		_Preco_itens_W = Nothing
		_Origem_itens_W = Nothing
		_Reaj_itens_W = Nothing
		_Cap_itens_W = Nothing
		_Categ_itens_W = Nothing
		_TipoServMat_Itens_W = Nothing
		_SaldoMedicao_Itens_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Assigned only in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
    End Class


	''' <summary>
	''' One WhereClause per entity, created on first read, so its column caches persist across calls
	''' until WhereClauseReset runs.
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
	''' Mirrors WhereClause for aggregates. Parameters are registered with AddAggregateParameter,
	''' which takes no source name, and no operand is set on them.
	''' </summary>
	<ComVisible(False)>
	Public class AggregateClause

		''' <summary>
		''' Keeps the owning entity so aggregates are registered on its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and reused for every tear-off read of this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Backing field for TearOff; Nothing until the first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
		
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Back reference to the clause, through which the tear-off reaches the entity's Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_itens() As AggregateParameter
			Get
				' Each tear-off read builds and registers a new AggregateParameter, so the same
				' column can be aggregated more than once. The local is named where but holds an
				' aggregate parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_itens, Parameters.Empresa_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_itens, Parameters.Contrato_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_itens, Parameters.Item_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_itens, Parameters.Serv_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_itens, Parameters.Descr_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_itens, Parameters.Unid_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_itens, Parameters.Qtde_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_itens, Parameters.Preco_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_itens, Parameters.Origem_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Reaj_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Reaj_itens, Parameters.Reaj_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_itens, Parameters.Cap_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Categ_itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Categ_itens, Parameters.Categ_itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoServMat_Itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoServMat_Itens, Parameters.TipoServMat_Itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SaldoMedicao_Itens() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SaldoMedicao_Itens, Parameters.SaldoMedicao_Itens)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Set once in the constructor.
		''' </summary>
		Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Cached like the where properties: registered on the first read and returned unchanged
		''' afterwards until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_itens() As AggregateParameter 
			Get
				If _Empresa_itens_W Is Nothing Then
					_Empresa_itens_W = TearOff.Empresa_itens
				End If
				Return _Empresa_itens_W
			End Get
		End Property

		Public ReadOnly Property Contrato_itens() As AggregateParameter 
			Get
				If _Contrato_itens_W Is Nothing Then
					_Contrato_itens_W = TearOff.Contrato_itens
				End If
				Return _Contrato_itens_W
			End Get
		End Property

		Public ReadOnly Property Item_itens() As AggregateParameter 
			Get
				If _Item_itens_W Is Nothing Then
					_Item_itens_W = TearOff.Item_itens
				End If
				Return _Item_itens_W
			End Get
		End Property

		Public ReadOnly Property Serv_itens() As AggregateParameter 
			Get
				If _Serv_itens_W Is Nothing Then
					_Serv_itens_W = TearOff.Serv_itens
				End If
				Return _Serv_itens_W
			End Get
		End Property

		Public ReadOnly Property Descr_itens() As AggregateParameter 
			Get
				If _Descr_itens_W Is Nothing Then
					_Descr_itens_W = TearOff.Descr_itens
				End If
				Return _Descr_itens_W
			End Get
		End Property

		Public ReadOnly Property Unid_itens() As AggregateParameter 
			Get
				If _Unid_itens_W Is Nothing Then
					_Unid_itens_W = TearOff.Unid_itens
				End If
				Return _Unid_itens_W
			End Get
		End Property

		Public ReadOnly Property Qtde_itens() As AggregateParameter 
			Get
				If _Qtde_itens_W Is Nothing Then
					_Qtde_itens_W = TearOff.Qtde_itens
				End If
				Return _Qtde_itens_W
			End Get
		End Property

		Public ReadOnly Property Preco_itens() As AggregateParameter 
			Get
				If _Preco_itens_W Is Nothing Then
					_Preco_itens_W = TearOff.Preco_itens
				End If
				Return _Preco_itens_W
			End Get
		End Property

		Public ReadOnly Property Origem_itens() As AggregateParameter 
			Get
				If _Origem_itens_W Is Nothing Then
					_Origem_itens_W = TearOff.Origem_itens
				End If
				Return _Origem_itens_W
			End Get
		End Property

		Public ReadOnly Property Reaj_itens() As AggregateParameter 
			Get
				If _Reaj_itens_W Is Nothing Then
					_Reaj_itens_W = TearOff.Reaj_itens
				End If
				Return _Reaj_itens_W
			End Get
		End Property

		Public ReadOnly Property Cap_itens() As AggregateParameter 
			Get
				If _Cap_itens_W Is Nothing Then
					_Cap_itens_W = TearOff.Cap_itens
				End If
				Return _Cap_itens_W
			End Get
		End Property

		Public ReadOnly Property Categ_itens() As AggregateParameter 
			Get
				If _Categ_itens_W Is Nothing Then
					_Categ_itens_W = TearOff.Categ_itens
				End If
				Return _Categ_itens_W
			End Get
		End Property

		Public ReadOnly Property TipoServMat_Itens() As AggregateParameter 
			Get
				If _TipoServMat_Itens_W Is Nothing Then
					_TipoServMat_Itens_W = TearOff.TipoServMat_Itens
				End If
				Return _TipoServMat_Itens_W
			End Get
		End Property

		Public ReadOnly Property SaldoMedicao_Itens() As AggregateParameter 
			Get
				If _SaldoMedicao_Itens_W Is Nothing Then
					_SaldoMedicao_Itens_W = TearOff.SaldoMedicao_Itens
				End If
				Return _SaldoMedicao_Itens_W
			End Get
		End Property

		''' <summary>
		''' One slot per column. Nothing means no aggregate for that column has been registered
		''' through the cached properties since the last reset.
		''' </summary>
		Private _Empresa_itens_W As AggregateParameter = Nothing
		Private _Contrato_itens_W As AggregateParameter = Nothing
		Private _Item_itens_W As AggregateParameter = Nothing
		Private _Serv_itens_W As AggregateParameter = Nothing
		Private _Descr_itens_W As AggregateParameter = Nothing
		Private _Unid_itens_W As AggregateParameter = Nothing
		Private _Qtde_itens_W As AggregateParameter = Nothing
		Private _Preco_itens_W As AggregateParameter = Nothing
		Private _Origem_itens_W As AggregateParameter = Nothing
		Private _Reaj_itens_W As AggregateParameter = Nothing
		Private _Cap_itens_W As AggregateParameter = Nothing
		Private _Categ_itens_W As AggregateParameter = Nothing
		Private _TipoServMat_Itens_W As AggregateParameter = Nothing
		Private _SaldoMedicao_Itens_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		' Same two-part reset as WhereClauseReset: clear the slots, then flush the Query's
		' aggregate list, so the cache and the query stay consistent.
		_Empresa_itens_W = Nothing
		_Contrato_itens_W = Nothing
		_Item_itens_W = Nothing
		_Serv_itens_W = Nothing
		_Descr_itens_W = Nothing
		_Unid_itens_W = Nothing
		_Qtde_itens_W = Nothing
		_Preco_itens_W = Nothing
		_Origem_itens_W = Nothing
		_Reaj_itens_W = Nothing
		_Cap_itens_W = Nothing
		_Categ_itens_W = Nothing
		_TipoServMat_Itens_W = Nothing
		_SaldoMedicao_Itens_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Assigned only in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
	End Class	


	''' <summary>
	''' Created once per entity on first read and kept until the entity is discarded.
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
	''' The column list and the markers come from the same loop over the command's parameters, so
	''' the nth bracketed column always pairs with the nth ? marker and the nth parameter, matching
	''' ADO's positional binding of ? markers.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As Command = New Command()

		Dim names As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters always appends the fourteen column parameters, so neither builder is
		' empty when its last character is trimmed below.
		Me.CreateParameters(cmd)

		for each p As UAUADODB.Parameter In cmd.Parameters
			names.Append("[")
			' Parameter names carry an @ prefix. Removing it gives the column name, so
			' @Preco_itens becomes [Preco_itens].
			names.Append(p.Name.Replace("@", ""))
			names.Append("],")

			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With two parameters, names holds
		' "[Empresa_itens],[Contrato_itens]," and becomes "[Empresa_itens],[Contrato_itens]", and
		' values goes from "?,?," to "?,?".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Appends the same fourteen parameters as the insert and lets GetSQLUpdate build the statement
	''' text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command = New Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Appends only the three key parameters, declares them, and ends with the base's key
	''' predicate, so the delete targets the row matching the key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim declaracaoParam As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_itens)
		cmd.Parameters.Append(Parameters.Contrato_itens)
		cmd.Parameters.Append(Parameters.Item_itens)

		' CommandText first receives the declaration block and the DELETE is then appended, so the
		' declarations precede the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The order of these appends is the order of columns and ? markers in the INSERT. A column
	''' added to the entity needs an append here before insert and update will write it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
			cmd.Parameters.Append(Parameters.Empresa_itens)
			cmd.Parameters.Append(Parameters.Contrato_itens)
			cmd.Parameters.Append(Parameters.Item_itens)
			cmd.Parameters.Append(Parameters.Serv_itens)
			cmd.Parameters.Append(Parameters.Descr_itens)
			cmd.Parameters.Append(Parameters.Unid_itens)
			cmd.Parameters.Append(Parameters.Qtde_itens)
			cmd.Parameters.Append(Parameters.Preco_itens)
			cmd.Parameters.Append(Parameters.Origem_itens)
			cmd.Parameters.Append(Parameters.Reaj_itens)
			cmd.Parameters.Append(Parameters.Cap_itens)
			cmd.Parameters.Append(Parameters.Categ_itens)
			cmd.Parameters.Append(Parameters.TipoServMat_Itens)
			cmd.Parameters.Append(Parameters.SaldoMedicao_Itens)
	End Sub

	''' <summary>
	''' Lists the key columns as Contrato, Empresa, Item. LoadByPrimaryKey and GetDeleteCommand add
	''' their parameters in the order Empresa, Contrato, Item.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Contrato_itens, ColumnNames.Empresa_itens, ColumnNames.Item_itens}
	End Function

		
		''' <summary>
		''' Moves the cursor by rewinding and then stepping forward. Index &lt;= 0 lands on the
		''' first row. Index &gt;= RowCount steps RowCount - 1 times, which leaves the cursor on
		''' the last row. Example with 5 rows: Item(3) rewinds and moves 3 times to the fourth
		''' row, Item(9) moves 4 times and ends on the last row, and Item(-1) stays on the first
		''' row. Each call costs up to RowCount moves.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
		
				' With no rows, any Index of zero or more takes this branch. Rewind runs and the
				' loop bound is -2, so no move is made.
				If Index >= MyBase.RowCount Then
					Me.Rewind()
					For i As Integer = 0 To MyBase.RowCount-2
						MyBase.MoveNext()
					Next

				ElseIf Index <= 0 Then

					Me.Rewind()

				Else

					Me.Rewind()


					' Moving Index times from the first row leaves the cursor on the row at that
					' zero-based position. Index is between 1 and RowCount - 1 on this path.
					For i As Integer = 0 To Index-1
						MyBase.MoveNext()
					Next

				End If

		End Sub
		
	''' <summary>
	''' Wraps one JoinParameter from the Joins list and exposes its conditions per column of this
	''' table. Each instance keeps its own cache, and JoinsProxy builds a new instance on every
	''' indexer read.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' The JoinParameter comes from the list handed to Query.SetJoins, so conditions added
		''' through this clause change that join.
		''' </summary>
		Public Sub New (ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The tear-off receives the JoinParameter itself, not this clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Backing field for TearOff; Nothing until the first read.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' Stores the JoinParameter whose JoinConditions dictionary every property of the
			''' tear-off reads and extends.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' Conditions are keyed by column name, so a second read for the same column
				' returns the existing condition instead of adding a duplicate. New ones start
				' with Equal, the column's Parameters entry and the ItensContrato source.
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Empresa_itens)
				Else
					where = new JoinCondition(ColumnNames.Empresa_itens, UAU.Repositorio._ItensContrato.Parameters.Empresa_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' Same find-or-create rule: the key is the bare column name, which
				' AddJoinCondition also produces when FromJoinClause is Nothing.
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Contrato_itens)
				Else
					where = new JoinCondition(ColumnNames.Contrato_itens, UAU.Repositorio._ItensContrato.Parameters.Contrato_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Item_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Item_itens)
				Else
					where = new JoinCondition(ColumnNames.Item_itens, UAU.Repositorio._ItensContrato.Parameters.Item_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Serv_itens)
				Else
					where = new JoinCondition(ColumnNames.Serv_itens, UAU.Repositorio._ItensContrato.Parameters.Serv_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Descr_itens)
				Else
					where = new JoinCondition(ColumnNames.Descr_itens, UAU.Repositorio._ItensContrato.Parameters.Descr_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Unid_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Unid_itens)
				Else
					where = new JoinCondition(ColumnNames.Unid_itens, UAU.Repositorio._ItensContrato.Parameters.Unid_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Qtde_itens)
				Else
					where = new JoinCondition(ColumnNames.Qtde_itens, UAU.Repositorio._ItensContrato.Parameters.Qtde_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Preco_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Preco_itens)
				Else
					where = new JoinCondition(ColumnNames.Preco_itens, UAU.Repositorio._ItensContrato.Parameters.Preco_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Origem_itens)
				Else
					where = new JoinCondition(ColumnNames.Origem_itens, UAU.Repositorio._ItensContrato.Parameters.Origem_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Reaj_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Reaj_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Reaj_itens)
				Else
					where = new JoinCondition(ColumnNames.Reaj_itens, UAU.Repositorio._ItensContrato.Parameters.Reaj_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Cap_itens)
				Else
					where = new JoinCondition(ColumnNames.Cap_itens, UAU.Repositorio._ItensContrato.Parameters.Cap_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Categ_itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Categ_itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.Categ_itens)
				Else
					where = new JoinCondition(ColumnNames.Categ_itens, UAU.Repositorio._ItensContrato.Parameters.Categ_itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property TipoServMat_Itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoServMat_Itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.TipoServMat_Itens)
				Else
					where = new JoinCondition(ColumnNames.TipoServMat_Itens, UAU.Repositorio._ItensContrato.Parameters.TipoServMat_Itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property SaldoMedicao_Itens() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.SaldoMedicao_Itens)) Then
					where = Me._clause.JoinConditions(ColumnNames.SaldoMedicao_Itens)
				Else
					where = new JoinCondition(ColumnNames.SaldoMedicao_Itens, UAU.Repositorio._ItensContrato.Parameters.SaldoMedicao_Itens, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContrato")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
	
		''' <summary>
		''' Passes the name straight to the JoinParameter's result-column list for the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As string)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Empties that same result-column list; join conditions are left as they are.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Clears the JoinParameter's conditions and sets the _J fields of this JoinClause back
		''' to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' After the clear, a read of any column property finds its slot empty and goes through
			' TearOff. That lookup then misses the key, so a fresh condition is created.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_itens_J = Nothing
			Me._Contrato_itens_J = Nothing
			Me._Item_itens_J = Nothing
			Me._Serv_itens_J = Nothing
			Me._Descr_itens_J = Nothing
			Me._Unid_itens_J = Nothing
			Me._Qtde_itens_J = Nothing
			Me._Preco_itens_J = Nothing
			Me._Origem_itens_J = Nothing
			Me._Reaj_itens_J = Nothing
			Me._Cap_itens_J = Nothing
			Me._Categ_itens_J = Nothing
			Me._TipoServMat_Itens_J = Nothing
			Me._SaldoMedicao_Itens_J = Nothing
		End Sub

		''' <summary>
		''' Finds or adds a condition keyed by a column name derived from ColumnParameter. The key
		''' is qualified with the other join's alias when FromJoinClause is given.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim columName As String
		If FromJoinClause Is Nothing Then
			' Without a source clause the key is the bare column name, so @Contrato_itens gives
			' Contrato_itens, the same key the tear-off properties use.
			columName = ColumnParameter.Name.Replace("@", "")
		Else
			' With a source clause the key is alias-qualified: alias C and @Contrato_itens give
			' [C].[Contrato_itens], which never equals a bare-name key.
			columName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
		End If

		Dim join As JoinCondition
		' When the key exists, the stored condition is returned as is and the Operand argument has
		' no effect.
		If Me._joinparameter.JoinConditions.ContainsKey(columName) Then
			join = Me._joinparameter.JoinConditions(columName)
		Else
			' Unlike the tear-off conditions, the last argument here is Nothing rather than
			' "ItensContrato".
			join = New JoinCondition(columName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(join)
		End If

		Return join

	End Function

	''' <summary>
	''' Cached on first read. ContainsKey in the tear-off already prevents duplicates, so the cache
	''' only saves that lookup within this JoinClause instance.
	''' </summary>
	Public ReadOnly Property Empresa_itens() As JoinCondition
		Get
				If _Empresa_itens_J Is Nothing Then
					_Empresa_itens_J = TearOff.Empresa_itens
				End If
				Return _Empresa_itens_J
		End Get
	End Property

	Public ReadOnly Property Contrato_itens() As JoinCondition
		Get
				If _Contrato_itens_J Is Nothing Then
					_Contrato_itens_J = TearOff.Contrato_itens
				End If
				Return _Contrato_itens_J
		End Get
	End Property

	Public ReadOnly Property Item_itens() As JoinCondition
		Get
				If _Item_itens_J Is Nothing Then
					_Item_itens_J = TearOff.Item_itens
				End If
				Return _Item_itens_J
		End Get
	End Property

	Public ReadOnly Property Serv_itens() As JoinCondition
		Get
				If _Serv_itens_J Is Nothing Then
					_Serv_itens_J = TearOff.Serv_itens
				End If
				Return _Serv_itens_J
		End Get
	End Property

	Public ReadOnly Property Descr_itens() As JoinCondition
		Get
				If _Descr_itens_J Is Nothing Then
					_Descr_itens_J = TearOff.Descr_itens
				End If
				Return _Descr_itens_J
		End Get
	End Property

	Public ReadOnly Property Unid_itens() As JoinCondition
		Get
				If _Unid_itens_J Is Nothing Then
					_Unid_itens_J = TearOff.Unid_itens
				End If
				Return _Unid_itens_J
		End Get
	End Property

	Public ReadOnly Property Qtde_itens() As JoinCondition
		Get
				If _Qtde_itens_J Is Nothing Then
					_Qtde_itens_J = TearOff.Qtde_itens
				End If
				Return _Qtde_itens_J
		End Get
	End Property

	Public ReadOnly Property Preco_itens() As JoinCondition
		Get
				If _Preco_itens_J Is Nothing Then
					_Preco_itens_J = TearOff.Preco_itens
				End If
				Return _Preco_itens_J
		End Get
	End Property

	Public ReadOnly Property Origem_itens() As JoinCondition
		Get
				If _Origem_itens_J Is Nothing Then
					_Origem_itens_J = TearOff.Origem_itens
				End If
				Return _Origem_itens_J
		End Get
	End Property

	Public ReadOnly Property Reaj_itens() As JoinCondition
		Get
				If _Reaj_itens_J Is Nothing Then
					_Reaj_itens_J = TearOff.Reaj_itens
				End If
				Return _Reaj_itens_J
		End Get
	End Property

	Public ReadOnly Property Cap_itens() As JoinCondition
		Get
				If _Cap_itens_J Is Nothing Then
					_Cap_itens_J = TearOff.Cap_itens
				End If
				Return _Cap_itens_J
		End Get
	End Property

	Public ReadOnly Property Categ_itens() As JoinCondition
		Get
				If _Categ_itens_J Is Nothing Then
					_Categ_itens_J = TearOff.Categ_itens
				End If
				Return _Categ_itens_J
		End Get
	End Property

	Public ReadOnly Property TipoServMat_Itens() As JoinCondition
		Get
				If _TipoServMat_Itens_J Is Nothing Then
					_TipoServMat_Itens_J = TearOff.TipoServMat_Itens
				End If
				Return _TipoServMat_Itens_J
		End Get
	End Property

	Public ReadOnly Property SaldoMedicao_Itens() As JoinCondition
		Get
				If _SaldoMedicao_Itens_J Is Nothing Then
					_SaldoMedicao_Itens_J = TearOff.SaldoMedicao_Itens
				End If
				Return _SaldoMedicao_Itens_J
		End Get
	End Property


			''' <summary>
			''' Per-instance caches, set back to Nothing by ClearJoinConditions.
			''' </summary>
			Private _Empresa_itens_J As JoinCondition = Nothing
			Private _Contrato_itens_J As JoinCondition = Nothing
			Private _Item_itens_J As JoinCondition = Nothing
			Private _Serv_itens_J As JoinCondition = Nothing
			Private _Descr_itens_J As JoinCondition = Nothing
			Private _Unid_itens_J As JoinCondition = Nothing
			Private _Qtde_itens_J As JoinCondition = Nothing
			Private _Preco_itens_J As JoinCondition = Nothing
			Private _Origem_itens_J As JoinCondition = Nothing
			Private _Reaj_itens_J As JoinCondition = Nothing
			Private _Cap_itens_J As JoinCondition = Nothing
			Private _Categ_itens_J As JoinCondition = Nothing
			Private _TipoServMat_Itens_J As JoinCondition = Nothing
			Private _SaldoMedicao_Itens_J As JoinCondition = Nothing
			''' <summary>
			''' Set once in the constructor, and every condition added by this clause goes into it.
			''' </summary>
			Private _joinparameter As JoinParameter
	End Class

#Region "Parameters"
	''' <summary>
	''' Factory for each column's ADO parameter. Every property read calls CriaADODBAParameter
	''' again, and nothing is cached in this class.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_itens As UAUADODB.Parameter 
			Get
				' Names keep the @ prefix. GetInsertCommand and AddJoinCondition strip it to
				' recover the column name, so the part after @ must equal the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_itens", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_itens", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_itens", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_itens As UAUADODB.Parameter 
			Get
				' String parameters pass SqlDbType.VarChar with a per-column number, and the typed
				' and s_ properties for these columns are String.
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_itens", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_itens", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Unid_itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_itens", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_itens As UAUADODB.Parameter 
			Get
				' The three double columns use the DataTypeEnum.adDouble overload with two numeric
				' arguments instead of a SqlDbType with one.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_itens", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_itens", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Origem_itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_itens", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Reaj_itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Reaj_itens", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cap_itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_itens", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Categ_itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Categ_itens", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property TipoServMat_Itens As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoServMat_Itens", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SaldoMedicao_Itens As UAUADODB.Parameter 
			Get
				' SaldoMedicao_Itens passes different numeric arguments from Qtde_itens and
				' Preco_itens.
				Return UAUADODBUtil.CriaADODBAParameter("@SaldoMedicao_Itens", UAUADODB.DataTypeEnum.adDouble, 30, 23)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' COM-exposed twin of ColumnNames: instance properties returning the same strings, reached
	''' through ColumnNamesCOM, while the constants class is ComVisible(False).
	''' </summary>
	<ComClass()>
	Public class ItensContratoColumnNames
		
		Public ReadOnly Property Empresa_itens As String 
			Get
				Return "Empresa_itens"
			End Get
		End Property

		Public ReadOnly Property Contrato_itens As String 
			Get
				Return "Contrato_itens"
			End Get
		End Property

		Public ReadOnly Property Item_itens As String 
			Get
				Return "Item_itens"
			End Get
		End Property

		Public ReadOnly Property Serv_itens As String 
			Get
				Return "Serv_itens"
			End Get
		End Property

		Public ReadOnly Property Descr_itens As String 
			Get
				Return "Descr_itens"
			End Get
		End Property

		Public ReadOnly Property Unid_itens As String 
			Get
				Return "Unid_itens"
			End Get
		End Property

		Public ReadOnly Property Qtde_itens As String 
			Get
				Return "Qtde_itens"
			End Get
		End Property

		Public ReadOnly Property Preco_itens As String 
			Get
				Return "Preco_itens"
			End Get
		End Property

		Public ReadOnly Property Origem_itens As String 
			Get
				Return "Origem_itens"
			End Get
		End Property

		Public ReadOnly Property Reaj_itens As String 
			Get
				Return "Reaj_itens"
			End Get
		End Property

		Public ReadOnly Property Cap_itens As String 
			Get
				Return "Cap_itens"
			End Get
		End Property

		Public ReadOnly Property Categ_itens As String 
			Get
				Return "Categ_itens"
			End Get
		End Property

		Public ReadOnly Property TipoServMat_Itens As String 
			Get
				Return "TipoServMat_Itens"
			End Get
		End Property

		Public ReadOnly Property SaldoMedicao_Itens As String 
			Get
				Return "SaldoMedicao_Itens"
			End Get
		End Property

	End Class
	''' <summary>
	''' Compile-time constants used by GetField, IsColumnNull, SetColumnNull and the clause classes.
	''' A value here must match the table's column and the Parameters name after the @.
	''' </summary>
	<ComVisible(False)>
	Public class ColumnNames
		
		Public Const Empresa_itens As String = "Empresa_itens"
		Public Const Contrato_itens As String = "Contrato_itens"
		Public Const Item_itens As String = "Item_itens"
		Public Const Serv_itens As String = "Serv_itens"
		Public Const Descr_itens As String = "Descr_itens"
		Public Const Unid_itens As String = "Unid_itens"
		Public Const Qtde_itens As String = "Qtde_itens"
		Public Const Preco_itens As String = "Preco_itens"
		Public Const Origem_itens As String = "Origem_itens"
		Public Const Reaj_itens As String = "Reaj_itens"
		Public Const Cap_itens As String = "Cap_itens"
		Public Const Categ_itens As String = "Categ_itens"
		Public Const TipoServMat_Itens As String = "TipoServMat_Itens"
		Public Const SaldoMedicao_Itens As String = "SaldoMedicao_Itens"

	End Class
#End Region	

#Region "Properties Metadata"
	''' <summary>
	''' One Field slot per column, handed to GetField by the typed properties. The class only stores
	''' what is assigned to it.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_itens() As UAUADODB.Field
			Get
				Return me._Empresa_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Empresa_itens = value
			End Set
		End Property
		Private _Empresa_itens As UAUADODB.Field

		Public Property Contrato_itens() As UAUADODB.Field
			Get
				Return me._Contrato_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Contrato_itens = value
			End Set
		End Property
		Private _Contrato_itens As UAUADODB.Field

		Public Property Item_itens() As UAUADODB.Field
			Get
				Return me._Item_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Item_itens = value
			End Set
		End Property
		Private _Item_itens As UAUADODB.Field

		Public Property Serv_itens() As UAUADODB.Field
			Get
				Return me._Serv_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Serv_itens = value
			End Set
		End Property
		Private _Serv_itens As UAUADODB.Field

		Public Property Descr_itens() As UAUADODB.Field
			Get
				Return me._Descr_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Descr_itens = value
			End Set
		End Property
		Private _Descr_itens As UAUADODB.Field

		Public Property Unid_itens() As UAUADODB.Field
			Get
				Return me._Unid_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Unid_itens = value
			End Set
		End Property
		Private _Unid_itens As UAUADODB.Field

		Public Property Qtde_itens() As UAUADODB.Field
			Get
				Return me._Qtde_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Qtde_itens = value
			End Set
		End Property
		Private _Qtde_itens As UAUADODB.Field

		Public Property Preco_itens() As UAUADODB.Field
			Get
				Return me._Preco_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Preco_itens = value
			End Set
		End Property
		Private _Preco_itens As UAUADODB.Field

		Public Property Origem_itens() As UAUADODB.Field
			Get
				Return me._Origem_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Origem_itens = value
			End Set
		End Property
		Private _Origem_itens As UAUADODB.Field

		Public Property Reaj_itens() As UAUADODB.Field
			Get
				Return me._Reaj_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Reaj_itens = value
			End Set
		End Property
		Private _Reaj_itens As UAUADODB.Field

		Public Property Cap_itens() As UAUADODB.Field
			Get
				Return me._Cap_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Cap_itens = value
			End Set
		End Property
		Private _Cap_itens As UAUADODB.Field

		Public Property Categ_itens() As UAUADODB.Field
			Get
				Return me._Categ_itens
			End Get
			Set(value As UAUADODB.Field)
				me._Categ_itens = value
			End Set
		End Property
		Private _Categ_itens As UAUADODB.Field

		Public Property TipoServMat_Itens() As UAUADODB.Field
			Get
				Return me._TipoServMat_Itens
			End Get
			Set(value As UAUADODB.Field)
				me._TipoServMat_Itens = value
			End Set
		End Property
		Private _TipoServMat_Itens As UAUADODB.Field

		Public Property SaldoMedicao_Itens() As UAUADODB.Field
			Get
				Return me._SaldoMedicao_Itens
			End Get
			Set(value As UAUADODB.Field)
				me._SaldoMedicao_Itens = value
			End Set
		End Property
		Private _SaldoMedicao_Itens As UAUADODB.Field

	End Class


	''' <summary>
	''' One MyFields per entity instance, so slots are never shared between entities.
	''' </summary>
	Private fields As New MyFields()
	
#End Region	

#Region "Class Properties"
		''' <summary>
		''' Created on the first read and handed to Query.SetJoins only at that moment, so from then
		''' on the Query and this property refer to the same list.
		''' </summary>
		Public ReadOnly Property Joins As JoinsProxy 
			Get
				If me._joins Is Nothing Then
					me._joins = New JoinsProxy()
					MyBase.Query.SetJoins(me._joins)
				End If
				
				Return me._joins
			End Get
		End Property

		Private _joins As JoinsProxy = Nothing


	''' <summary>
	''' Adds a by-alias indexer over ListJoinsParameter.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property This(JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing rather than raising. A known one gets a fresh
				' JoinClause over the stored JoinParameter on every read, so one read's _J caches
				' are not seen by the next, while the conditions themselves stay in the
				' JoinParameter.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
	
				Return Nothing
			End Get
		End Property
	End Class


#End Region	


#Region "Validação"
	''' <summary>
	''' Single entry for checks before AddNew, Insert and Alter. The Catch rethrows with a bare
	''' Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(objItensContratoInfo As ItensContratoInfo)

		Try
			
			Me.ValidaDadosNotNull(objItensContratoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Called by both Delete overloads with the three key values before the base delete runs.
	''' </summary>
	Private Sub ValidaDELETE(Contrato_itens As Integer, Empresa_itens As Int16, Item_itens As Int16)

	End Sub

	Private Sub ValidaDadosNotNull(objItensContratoInfo As ItensContratoInfo)

		' Any text in erro when it is checked makes the method throw ExceptionValoresInvalidos,
		' with an empty first argument and erro as the second.
		Dim erro As String = ""

		Try

			If erro <> "" Then
				Throw New ExceptionValoresInvalidos("", erro)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Upserts into the loaded rows. When the key is already present its row is overwritten in
	''' place, otherwise a new row is added. In both cases every column is then copied from the info
	''' object.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensContratoInfo As ItensContratoInfo)

		Try

			Me.ValidaDados(objItensContratoInfo)

			' An empty rowset has nothing to search, so a row is added directly. Otherwise EOF
			' after FindByPrimaryKey is taken as no match. Example: rows for items 1 and 2 and an
			' info for item 2 leave the current row on item 2, which is then updated rather than
			' duplicated.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItensContratoInfo)

				If Me.DefaultView.EOF Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If

			' Key columns and the last two columns are copied without a null check. The other
			' columns follow the info object's ISCOLUMNNULL, so a null there becomes a null column
			' here rather than a default value.
			Me.Empresa_itens = objItensContratoInfo.Empresa_itens
			Me.Contrato_itens = objItensContratoInfo.Contrato_itens
			Me.Item_itens = objItensContratoInfo.Item_itens
			
			' Column names come from the info object's ColumnNames(), and SetColumnNull applies
			' that name to this entity's current row.
			If objItensContratoInfo.ISCOLUMNNULL(objItensContratoInfo.ColumnNames().Serv_itens) Then
				MyBase.SetColumnNull(objItensContratoInfo.ColumnNames().Serv_itens)
			Else
				Me.Serv_itens = objItensContratoInfo.Serv_itens
			End If
			
			If objItensContratoInfo.ISCOLUMNNULL(objItensContratoInfo.ColumnNames().Descr_itens) Then
				MyBase.SetColumnNull(objItensContratoInfo.ColumnNames().Descr_itens)
			Else
				Me.Descr_itens = objItensContratoInfo.Descr_itens
			End If
			
			If objItensContratoInfo.ISCOLUMNNULL(objItensContratoInfo.ColumnNames().Unid_itens) Then
				MyBase.SetColumnNull(objItensContratoInfo.ColumnNames().Unid_itens)
			Else
				Me.Unid_itens = objItensContratoInfo.Unid_itens
			End If
			
			If objItensContratoInfo.ISCOLUMNNULL(objItensContratoInfo.ColumnNames().Qtde_itens) Then
				MyBase.SetColumnNull(objItensContratoInfo.ColumnNames().Qtde_itens)
			Else
				Me.Qtde_itens = objItensContratoInfo.Qtde_itens
			End If
			
			If objItensContratoInfo.ISCOLUMNNULL(objItensContratoInfo.ColumnNames().Preco_itens) Then
				MyBase.SetColumnNull(objItensContratoInfo.ColumnNames().Preco_itens)
			Else
				Me.Preco_itens = objItensContratoInfo.Preco_itens
			End If
			
			If objItensContratoInfo.ISCOLUMNNULL(objItensContratoInfo.ColumnNames().Origem_itens) Then
				MyBase.SetColumnNull(objItensContratoInfo.ColumnNames().Origem_itens)
			Else
				Me.Origem_itens = objItensContratoInfo.Origem_itens
			End If
			
			If objItensContratoInfo.ISCOLUMNNULL(objItensContratoInfo.ColumnNames().Reaj_itens) Then
				MyBase.SetColumnNull(objItensContratoInfo.ColumnNames().Reaj_itens)
			Else
				Me.Reaj_itens = objItensContratoInfo.Reaj_itens
			End If
			
			If objItensContratoInfo.ISCOLUMNNULL(objItensContratoInfo.ColumnNames().Cap_itens) Then
				MyBase.SetColumnNull(objItensContratoInfo.ColumnNames().Cap_itens)
			Else
				Me.Cap_itens = objItensContratoInfo.Cap_itens
			End If
			
			If objItensContratoInfo.ISCOLUMNNULL(objItensContratoInfo.ColumnNames().Categ_itens) Then
				MyBase.SetColumnNull(objItensContratoInfo.ColumnNames().Categ_itens)
			Else
				Me.Categ_itens = objItensContratoInfo.Categ_itens
			End If
			
			' Copied unconditionally, so a null in the info object cannot reach these two columns
			' through this method.
			Me.TipoServMat_Itens = objItensContratoInfo.TipoServMat_Itens
			Me.SaldoMedicao_Itens = objItensContratoInfo.SaldoMedicao_Itens
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates, then leaves the write to the base Insert with the same info object.
	''' </summary>
	Public Sub Insert(ByVal objItensContratoInfo As ItensContratoInfo)

		Try
			
			Me.ValidaDados(objItensContratoInfo)
			
			MyBase.Insert(objItensContratoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Same pattern as Insert, ending in the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objItensContratoInfo As ItensContratoInfo)

		Try
			
			Me.ValidaDados(objItensContratoInfo)
			
			MyBase.Alter(objItensContratoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info object holding only the three keys and delegates to the Info overload, so
	''' both paths share validation and the in-memory cleanup.
	''' </summary>
	Public Sub Delete(ByVal Contrato_itens As Integer, ByVal Empresa_itens As Int16, ByVal Item_itens As Int16)

		Try
			
			Me.ValidaDELETE(Contrato_itens, Empresa_itens, Item_itens)

			Dim oInfo As New ItensContratoInfo

			oInfo.Empresa_itens = Empresa_itens
			oInfo.Contrato_itens = Contrato_itens
			oInfo.Item_itens = Item_itens

			Me.Delete(oInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Deletes through the base, then removes the matching row from the loaded rows, so the rowset
	''' does not keep the row after the base delete.
	''' </summary>
	Public Sub Delete(ByVal objItensContratoInfo As ItensContratoInfo)
		Dim oItensContrato As ItensContrato = New ItensContrato()

		Try
		Me.ValidaDELETE(objItensContratoInfo.Contrato_itens, objItensContratoInfo.Empresa_itens, objItensContratoInfo.Item_itens)
		
		MyBase.Delete(objItensContratoInfo)
		
		' Skipped when nothing is loaded, since there is no local row to remove.
		If Me.RowCount <> 0 Then

			Dim oObjInfo As ItensContratoInfo

			' Position and filter are saved before FindByPrimaryKey moves the cursor and restored
			' afterwards, so the caller's filter and position come back.
			Me.ArmazenarPosicaoEFiltro()

			' A fresh info holding just the keys is used for the search, whatever other values the
			' caller's info carried.
			oObjInfo = New ItensContratoInfo

			oObjInfo.Empresa_itens = objItensContratoInfo.Empresa_itens
			oObjInfo.Contrato_itens = objItensContratoInfo.Contrato_itens
			oObjInfo.Item_itens = objItensContratoInfo.Item_itens


			Me.FindByPrimaryKey(oObjInfo)

			' EOF means the key is not among the loaded rows, and then nothing is removed locally.
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent) 
				' After the view delete, changes are accepted for the current record only, leaving
				' pending changes on other rows as they were.
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If

			Me.RestaurarPosicaoFiltro()
			
		End If

		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Copies the current row into a new ItensContratoInfo, or returns an untouched one when there
	''' is no current row.
	''' </summary>
	Public Function GetInfoData() As ItensContratoInfo

		Dim retornoInfo As New ItensContratoInfo()

		' The copy is skipped when there is no current row, that is, when EOF or BOF is set, as
		' on an empty view. In that case the result is an info object with every field at its
		' default.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

			' Key columns, TipoServMat_Itens and SaldoMedicao_Itens are read without a null check.
			' The other columns are copied only when not null, so a null column leaves the info
			' field at its default.
			retornoInfo.Empresa_itens = Me.Empresa_itens
			retornoInfo.Contrato_itens = Me.Contrato_itens
			retornoInfo.Item_itens = Me.Item_itens
			
			If Not me.IsColumnNull("Serv_itens") Then
				retornoInfo.Serv_itens = Me.Serv_itens
			End If
			
			If Not me.IsColumnNull("Descr_itens") Then
				retornoInfo.Descr_itens = Me.Descr_itens
			End If
			
			If Not me.IsColumnNull("Unid_itens") Then
				retornoInfo.Unid_itens = Me.Unid_itens
			End If
			
			If Not me.IsColumnNull("Qtde_itens") Then
				retornoInfo.Qtde_itens = Me.Qtde_itens
			End If
			
			If Not me.IsColumnNull("Preco_itens") Then
				retornoInfo.Preco_itens = Me.Preco_itens
			End If
			
			If Not me.IsColumnNull("Origem_itens") Then
				retornoInfo.Origem_itens = Me.Origem_itens
			End If
			
			If Not me.IsColumnNull("Reaj_itens") Then
				retornoInfo.Reaj_itens = Me.Reaj_itens
			End If
			
			If Not me.IsColumnNull("Cap_itens") Then
				retornoInfo.Cap_itens = Me.Cap_itens
			End If
			
			If Not me.IsColumnNull("Categ_itens") Then
				retornoInfo.Categ_itens = Me.Categ_itens
			End If
			
			retornoInfo.TipoServMat_Itens = Me.TipoServMat_Itens
			retornoInfo.SaldoMedicao_Itens = Me.SaldoMedicao_Itens
		End If

		Return retornoInfo

	End Function
#End Region	

End Class
