' Maps the Dados_Proc table to an entity over SqlClientEntity: typed and text accessors read and
' write the current row, Parameters builds the typed command parameters, and the load and command
' methods assemble SQL text around them. Where, Aggregate and Joins register conditions on the
' entity's Query, and each caches one object per column until its reset. AddNew, Insert and Alter
' run ValidaDados first, while Delete hands the row to the base class and then drops it from the
' loaded rows. GetPrimaryKeyFields, LoadByPrimaryKey, GetDeleteCommand and CreateParameters all
' use the key order Empresa_proc, Num_Proc, Obra_Proc.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is used through a subclass. Dados_Proc, which the delete and info
''' code create and reference, is such a subclass.
''' </summary>
Public MustInherit Class _Dados_Proc
	Inherits SqlClientEntity

		''' <summary>
		''' One MyFields per entity, so each entity has its own slots.
		''' </summary>
		Private fields As MyFields = New MyFields()
		''' <summary>
		''' Backing field for ColumnNamesCOM. It stays Nothing until the first call, then holds the
		''' one instance reused for the life of this entity.
		''' </summary>
		Private _columnNamesCOM As Dados_ProcColumnNames

		''' <summary>
		''' QuerySource is also the table name each where tear-off passes to AddWhereParemeter, read
		''' at the moment of the call. A subclass that changes it after construction therefore
		''' changes both the SQL text and where registration.
		''' </summary>
		Public Sub New() 
			' Used as the table name in every statement this class builds.
			Me.QuerySource = "Dados_Proc"
		End Sub

		''' <summary>
		''' Only forwards to the base. The info-based AddNew overload calls MyBase.AddNew, which
		''' skips this override, so code placed here would not run on that path.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
				End Sub

		''' <summary>
		''' The Boolean comes straight from LoadFromSql. The statement has no WHERE, so every row of
		''' QuerySource is selected.
		''' </summary>
		Public Function LoadAll() As Boolean

			Dim parameters As ListDictionary = Nothing

    		' No parameters are passed because the statement has no placeholders.
    		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

		End Function

		''' <summary>
		''' Overridable, so a subclass can change how a key load works. Each of the three arguments
		''' is bound as a parameter rather than pasted into the text, with Obra_Proc declared
		''' VarChar of size 5 through Parameters.Obra_Proc.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Empresa_proc As Short, ByVal Num_Proc As Integer, ByVal Obra_Proc As String) As Boolean

			' A new dictionary per call, so no parameter from an earlier load reaches this
			' statement. Its keys are Parameter objects from Parameters and its values are the
			' three arguments.
			Dim parameters As ListDictionary = New ListDictionary()
			Dim wp As String = ""

			' ListDictionary keeps insertion order, so the parameters reach the declaration in the
			' order added. Keep that order the same as GetPrimaryKeyFields.
			parameters.Add(_Dados_Proc.Parameters.Empresa_proc, Empresa_proc)
			parameters.Add(_Dados_Proc.Parameters.Num_Proc, Num_Proc)
			parameters.Add(_Dados_Proc.Parameters.Obra_Proc, Obra_Proc)

			' The parameter declaration text built from the dictionary goes ahead of the SELECT.
			' The final statement therefore starts with that prefix, not with SELECT.
			Dim sqlParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

			' The WHERE keyword is appended here while wp is still empty. The key condition is
			' filled in two lines down and joined on only at the LoadFromSql call. Moving the
			' assignment of wp above this line would put the condition into the text twice.
			sqlParameters &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wp

			' The condition text comes from the base class and covers the key columns from
			' GetPrimaryKeyFields. Its placeholders must line up with the three parameters added
			' above, in the order Empresa_proc, Num_Proc, Obra_Proc.
			wp = MyBase.GetWherePrimaryKey()

    		' Text and dictionary go in together. The declaration prefix at the head of
    		' sqlParameters and the placeholders in wp both refer to the three entries in
    		' parameters.
    		Return MyBase.LoadFromSql(sqlParameters & wp, parameters)

		End Function

	''' <summary>
	''' Built on first call and reused after that.
	''' </summary>
	Public Function ColumnNamesCOM() As Dados_ProcColumnNames
		' The instance holds only fixed strings. If two callers each built one here, both would
		' still read the same names.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New Dados_ProcColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	''' <summary>
	''' Each typed accessor passes its MyFields slot together with the column name to GetField, and
	''' the two must name the same column. Short here matches SqlDbType.SmallInt in Parameters.
	''' </summary>
	Public Overridable Property Empresa_proc As Short
		Get
			' Every typed property below has this shape: GetField resolves the slot and name to a
			' Field, and a helper of the matching type converts it. To tell a NULL column apart,
			' call IsColumnNull first, as s_Empresa_proc and GetInfoData do.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_proc, "Empresa_proc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_proc, "Empresa_proc"), Value)
		End Set
	End Property

	''' <summary>
	''' Integer matches SqlDbType.Int in Parameters, as for every Integer column here.
	''' </summary>
	Public Overridable Property Num_Proc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_Proc, "Num_Proc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_Proc, "Num_Proc"), Value)
		End Set
	End Property

	''' <summary>
	''' Part of the key. The parameter is VarChar of size 5.
	''' </summary>
	Public Overridable Property Obra_Proc As String
		Get
			' Key column. ValidaDadosNotNull rejects an info object whose Obra_Proc is Nothing
			' before AddNew, Insert or Alter, but this setter itself accepts any string.
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Proc, "Obra_Proc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_Proc, "Obra_Proc"), Value)
		End Set
	End Property

	''' <summary>
	''' Goes out as VarChar of size 8 through Parameters.User_Proc.
	''' </summary>
	Public Overridable Property User_Proc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.User_Proc, "User_Proc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.User_Proc, "User_Proc"), Value)
		End Set
	End Property

	''' <summary>
	''' Bound as Int through Parameters, like each of the nine Integer columns of this class.
	''' </summary>
	Public Overridable Property CodForn_Proc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_Proc, "CodForn_Proc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_Proc, "CodForn_Proc"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime matches SqlDbType.DateTime in Parameters.
	''' </summary>
	Public Overridable Property Data_Proc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Proc, "Data_Proc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_Proc, "Data_Proc"), Value)
		End Set
	End Property

	Public Overridable Property NumCot_Proc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_Proc, "NumCot_Proc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCot_Proc, "NumCot_Proc"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches SqlDbType.TinyInt, range 0 to 255.
	''' </summary>
	Public Overridable Property TipoDoc_Proc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoDoc_Proc, "TipoDoc_Proc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoDoc_Proc, "TipoDoc_Proc"), Value)
		End Set
	End Property

	''' <summary>
	''' Declared VarChar of size 1 in Parameters, one character per value.
	''' </summary>
	Public Overridable Property IntExt_Proc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IntExt_Proc, "IntExt_Proc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.IntExt_Proc, "IntExt_Proc"), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar of size 5, the same size as Obra_Proc and CategProc_proc.
	''' </summary>
	Public Overridable Property ObrFiscal_Proc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObrFiscal_Proc, "ObrFiscal_Proc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObrFiscal_Proc, "ObrFiscal_Proc"), Value)
		End Set
	End Property

	''' <summary>
	''' VarChar of size 20, the widest text parameter in this class.
	''' </summary>
	Public Overridable Property Contato_Proc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Contato_Proc, "Contato_Proc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Contato_Proc, "Contato_Proc"), Value)
		End Set
	End Property

	Public Overridable Property CodMed_Proc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodMed_Proc, "CodMed_Proc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodMed_Proc, "CodMed_Proc"), Value)
		End Set
	End Property

	Public Overridable Property EmpPaga_Proc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.EmpPaga_Proc, "EmpPaga_Proc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.EmpPaga_Proc, "EmpPaga_Proc"), Value)
		End Set
	End Property

	Public Overridable Property EmpFatura_Proc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.EmpFatura_Proc, "EmpFatura_Proc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.EmpFatura_Proc, "EmpFatura_Proc"), Value)
		End Set
	End Property

	Public Overridable Property Contrato_Proc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_Proc, "Contrato_Proc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_Proc, "Contrato_Proc"), Value)
		End Set
	End Property

	Public Overridable Property OrdemCompra_Proc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.OrdemCompra_Proc, "OrdemCompra_Proc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.OrdemCompra_Proc, "OrdemCompra_Proc"), Value)
		End Set
	End Property

	''' <summary>
	''' Like Empresa_proc and Anexos_proc, this name ends in a lower-case _proc. The literal here,
	''' the ColumnNames constant, the Parameters name and the join lookup literal must stay spelled
	''' alike, since the join code matches columns by string key.
	''' </summary>
	Public Overridable Property CategProc_proc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CategProc_proc, "CategProc_proc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CategProc_proc, "CategProc_proc"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches SqlDbType.TinyInt, range 0 to 255.
	''' </summary>
	Public Overridable Property Anexos_proc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_proc, "Anexos_proc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_proc, "Anexos_proc"), Value)
		End Set
	End Property

	Public Overridable Property NumEnt_Proc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEnt_Proc, "NumEnt_Proc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumEnt_Proc, "NumEnt_Proc"), Value)
		End Set
	End Property


	''' <summary>
	''' The text form maps NULL to an empty string and back. The getter checks IsColumnNull before
	''' converting, so a NULL column never reaches GetShortAsString.
	''' </summary>
	Public Overridable Property s_Empresa_proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_proc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_proc, "Empresa_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string stores NULL. Any other text is converted by SetShortAsString and
			' goes through the typed property.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_proc)
			Else
				' Assigning through Me.Empresa_proc instead of calling SetShort directly sends
				' text writes through the Overridable typed property. A subclass override
				' therefore sees both write paths.
				Me.Empresa_proc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Num_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_Proc) Then
				Return String.Empty
			Else
				' Every Integer column converts with GetIntegerAsString and SetIntegerAsString, so
				' text for any of them follows one format rule.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Proc, "Num_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_Proc)
			Else
				Me.Num_Proc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Obra_Proc is a key column, yet it can be set to NULL here like any other column.
	''' ValidaDadosNotNull applies only to info objects, not to these setters.
	''' </summary>
	Public Overridable Property s_Obra_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Proc, "Obra_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			' For text columns as well, "" stores NULL, so an empty value cannot be written
			' through the s_ properties.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_Proc)
			Else
				Me.Obra_Proc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_User_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.User_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.User_Proc, "User_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.User_Proc)
			Else
				Me.User_Proc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodForn_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodForn_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_Proc, "CodForn_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodForn_Proc)
			Else
				Me.CodForn_Proc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Both directions of the Data_Proc text form depend on GetDateTimeAsString and
	''' SetDateTimeAsString agreeing on the format.
	''' </summary>
	Public Overridable Property s_Data_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Data_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_Proc, "Data_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Data_Proc)
			Else
				Me.Data_Proc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumCot_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCot_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_Proc, "NumCot_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumCot_Proc)
			Else
				Me.NumCot_Proc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_TipoDoc_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoDoc_Proc) Then
				Return String.Empty
			Else
				' GetByteAsString renders the TinyInt value. On the way in, SetByteAsString yields
				' the Byte that goes to TipoDoc_Proc.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoDoc_Proc, "TipoDoc_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoDoc_Proc)
			Else
				Me.TipoDoc_Proc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_IntExt_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IntExt_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IntExt_Proc, "IntExt_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.IntExt_Proc)
			Else
				Me.IntExt_Proc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_ObrFiscal_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ObrFiscal_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObrFiscal_Proc, "ObrFiscal_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ObrFiscal_Proc)
			Else
				Me.ObrFiscal_Proc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Contato_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contato_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Contato_Proc, "Contato_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Contato_Proc)
			Else
				Me.Contato_Proc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodMed_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodMed_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodMed_Proc, "CodMed_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodMed_Proc)
			Else
				Me.CodMed_Proc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_EmpPaga_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpPaga_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.EmpPaga_Proc, "EmpPaga_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.EmpPaga_Proc)
			Else
				Me.EmpPaga_Proc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_EmpFatura_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpFatura_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.EmpFatura_Proc, "EmpFatura_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.EmpFatura_Proc)
			Else
				Me.EmpFatura_Proc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Contrato_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_Proc, "Contrato_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_Proc)
			Else
				Me.Contrato_Proc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_OrdemCompra_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.OrdemCompra_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.OrdemCompra_Proc, "OrdemCompra_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.OrdemCompra_Proc)
			Else
				Me.OrdemCompra_Proc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_CategProc_proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CategProc_proc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CategProc_proc, "CategProc_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CategProc_proc)
			Else
				Me.CategProc_proc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Anexos_proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_proc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_proc, "Anexos_proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_proc)
			Else
				Me.Anexos_proc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumEnt_Proc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumEnt_Proc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEnt_Proc, "NumEnt_Proc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumEnt_Proc)
			Else
				Me.NumEnt_Proc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


#Region "Where Clause Dados_Proc"

  ''' <summary>
  ''' Created once per entity and shared by later reads, so its cached parameters last as long as
  ''' the entity does.
  ''' </summary>
  Public ReadOnly Property Where() As WhereClause
    Get
      If (_whereClause Is Nothing) Then
        _whereClause = New WhereClause(Me)
      End If

      Return _whereClause
    End Get
  End Property

  ''' <summary>
  ''' Nothing until Where is first read. There is one WhereClause per entity, so its _W caches and
  ''' the query's where list stay in step.
  ''' </summary>
  Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause Dados_Proc"

  ''' <summary>
  ''' Created once per entity, like Where.
  ''' </summary>
  Public ReadOnly Property Aggregate() As AggregateClause
    Get
      If (_aggregateClause Is Nothing) Then
        _aggregateClause = New AggregateClause(Me)
      End If

      Return _aggregateClause
    End Get
  End Property

  ''' <summary>
  ''' Nothing until Aggregate is first read; after that it holds the single AggregateClause of this
  ''' entity.
  ''' </summary>
  Private _aggregateClause As AggregateClause = Nothing

#End Region

	''' <summary>
	''' Builds only the shape of the command: names, types and sizes come from Parameters. No value
	''' is assigned to any parameter in this method.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

    Dim cmd As Command = New Command()
    ' Collects the bracketed column list, while the parameters builder on the next line collects
    ' the matching markers.
    Dim sql As StringBuilder = New StringBuilder()
    Dim parameters As StringBuilder = New StringBuilder()

    ' adCmdText tells ADO that CommandText is SQL text rather than a table or procedure name.
    cmd.CommandType = CommandTypeEnum.adCmdText

    ' The order in which CreateParameters appends defines both the INSERT column order and the
    ' order values bind to the markers.
    Me.CreateParameters(cmd)

    ' The "?" markers are positional. The column list and the marker list are built in the same
    ' loop, so the nth column always meets the nth parameter.
    For Each p As Parameter In cmd.Parameters
      sql.Append("[" & p.Name.Replace("@", "") & "],")
      parameters.Append("?,")
    Next

    ' Column names come from the parameter names with "@" removed, so "@Num_Proc" becomes
    ' [Num_Proc]. With the 19 parameters from CreateParameters this gives 19 bracketed columns and
    ' 19 "?" markers. ToString(0, Length - 1) drops the trailing comma from each list. The lists
    ' are never empty because CreateParameters always appends 19 entries, so Length - 1 is never
    ' -1.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) " & _
                        "VALUES ({2})  ", _
                        Me.QuerySource, sql.ToString(0, sql.Length - 1), _
                                  parameters.ToString(0, parameters.Length - 1))

    Return cmd

  End Function


	''' <summary>
	''' Parameter order here matches GetInsertCommand because both call CreateParameters, and
	''' GetSQLUpdate receives the collection in that order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

    Dim cmd As Command = New Command()

    cmd.CommandType = CommandTypeEnum.adCmdText
    ' create the set clause and the parameters
    Me.CreateParameters(cmd)
    ' The update receives all 19 parameters, the three key columns included. GetSQLUpdate builds
    ' the statement text from that whole collection.
    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

    Return cmd

  End Function

	''' <summary>
	''' Appends only the three key parameters. The declaration prefix and the condition from
	''' GetWherePrimaryKey therefore both cover Empresa_proc, Num_Proc and Obra_Proc and nothing
	''' else.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

    Dim whereParameters As StringBuilder = New StringBuilder()
    Dim cmd As Command = New Command()

    cmd.CommandType = CommandTypeEnum.adCmdText
    ' create the where clause
    cmd.Parameters.Append(Parameters.Empresa_proc)
    cmd.Parameters.Append(Parameters.Num_Proc)
    cmd.Parameters.Append(Parameters.Obra_Proc)
    ' CommandText starts as the declaration prefix, and the DELETE is appended after it with &=. A
    ' plain assignment on the next line would drop the prefix.
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    
    ' The full text is the declaration prefix, then DELETE FROM [Dados_Proc] WHERE, then the key
    ' condition. No non-key column takes part in the match.
    cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

    Return cmd

  End Function

	''' <summary>
	''' Appends one parameter per column, keys first. This order is the INSERT column order and the
	''' positional order of its "?" markers. A new column has to be added here, in Parameters,
	''' ColumnNames, Dados_ProcColumnNames, MyFields and both property sets, all together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		' Positions 1 to 3 are the keys in GetPrimaryKeyFields order, and the non-key columns
		' follow from position 4.
		cmd.Parameters.Append(Parameters.Empresa_proc)
		cmd.Parameters.Append(Parameters.Num_Proc)
		cmd.Parameters.Append(Parameters.Obra_Proc)
		cmd.Parameters.Append(Parameters.User_Proc)
		cmd.Parameters.Append(Parameters.CodForn_Proc)
		' Position 6, the DateTime column. Positions 4 to 19 keep the order of the typed
		' properties above.
		cmd.Parameters.Append(Parameters.Data_Proc)
		cmd.Parameters.Append(Parameters.NumCot_Proc)
		cmd.Parameters.Append(Parameters.TipoDoc_Proc)
		cmd.Parameters.Append(Parameters.IntExt_Proc)
		cmd.Parameters.Append(Parameters.ObrFiscal_Proc)
		cmd.Parameters.Append(Parameters.Contato_Proc)
		cmd.Parameters.Append(Parameters.CodMed_Proc)
		cmd.Parameters.Append(Parameters.EmpPaga_Proc)
		cmd.Parameters.Append(Parameters.EmpFatura_Proc)
		cmd.Parameters.Append(Parameters.Contrato_Proc)
		cmd.Parameters.Append(Parameters.OrdemCompra_Proc)
		cmd.Parameters.Append(Parameters.CategProc_proc)
		cmd.Parameters.Append(Parameters.Anexos_proc)
		' Position 19, the last. The count of 19 in GetInsertCommand and the update holds only
		' while all of these lines stay.
		cmd.Parameters.Append(Parameters.NumEnt_Proc)
	End Sub


  ''' <summary>
  ''' Key order is Empresa_proc, Num_Proc, Obra_Proc. LoadByPrimaryKey and GetDeleteCommand add
  ''' their parameters in this same order, so all three must change together.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
      ' Builds a new array on each call, in the same order the callers add their parameters.
      Return New String() {_Dados_Proc.ColumnNames.Empresa_proc, _Dados_Proc.ColumnNames.Num_Proc, _Dados_Proc.ColumnNames.Obra_Proc}
  End Function


#Region "Where Clause Dados_Proc"

  ''' <summary>
  ''' ComVisible(False) keeps this nested class out of the COM surface; Dados_ProcColumnNames is the
  ''' class here marked ComClass.
  ''' </summary>
  <ComVisible(False)> _
  Public Class WhereClause

    ''' <summary>
    ''' Where parameters are registered on the given entity's query.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      ' Held so every tear-off can reach _entity.Query and _entity.QuerySource. Nothing is added
      ' to the query until a column property is read.
      Me._entity = entity
    End Sub

    ''' <summary>
    ''' One tear-off per clause, built on first read and kept. The tear-off itself caches nothing,
    ''' so its column properties register anew on every read.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
      Get
        If _tearOff Is Nothing Then
          _tearOff = New TearOffWhereParameter(Me)
        End If

        Return _tearOff
      End Get
    End Property

#Region "TearOff's"
    <ComVisible(False)> _
    Public Class TearOffWhereParameter


      ''' <summary>
      ''' Holds the owning clause. The column properties below reach the entity through
      ''' _clause._entity, a private field that a nested class is allowed to read.
      ''' </summary>
      Public Sub New(ByVal clause As WhereClause)
        Me._clause = clause
      End Sub

  
			''' <summary>
			''' Every read of this property creates a new WhereParameter and registers it with the
			''' query. Reading it twice adds two conditions on the same column. The properties of
			''' WhereClause read it once per column and keep the result.
			''' </summary>
			Public ReadOnly Property Empresa_proc() As WhereParameter
				Get
					' Each condition starts with Operand.Equal and a fresh Parameters.Empresa_proc
					' declared SmallInt, so the compared value is typed like the column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_proc, Parameters.Empresa_proc, WhereParameter.Operand.Equal)
					' Registered under QuerySource, so the condition is tied to the table name set
					' in the entity's constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_Proc() As WhereParameter
				Get
					' Num_Proc and every column below follow the same three steps: build with
					' Operand.Equal, register on the query, and return the condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Proc, Parameters.Num_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Proc, Parameters.Obra_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property User_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.User_Proc, Parameters.User_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_Proc, Parameters.CodForn_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Proc() As WhereParameter
				Get
					' Data_Proc conditions carry the DateTime parameter, so the compared value is
					' bound as a date and not as text.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Proc, Parameters.Data_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCot_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_Proc, Parameters.NumCot_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDoc_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDoc_Proc, Parameters.TipoDoc_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExt_Proc() As WhereParameter
				Get
					' The IntExt_Proc condition uses the VarChar parameter of size 1.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExt_Proc, Parameters.IntExt_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObrFiscal_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObrFiscal_Proc, Parameters.ObrFiscal_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contato_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contato_Proc, Parameters.Contato_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMed_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMed_Proc, Parameters.CodMed_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpPaga_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpPaga_Proc, Parameters.EmpPaga_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpFatura_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpFatura_Proc, Parameters.EmpFatura_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_Proc, Parameters.Contrato_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrdemCompra_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OrdemCompra_Proc, Parameters.OrdemCompra_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategProc_proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CategProc_proc, Parameters.CategProc_proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_proc, Parameters.Anexos_proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEnt_Proc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEnt_Proc, Parameters.NumEnt_Proc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


      ''' <summary>
      ''' Back reference set in the constructor; without it the properties could not reach the
      ''' entity's Query.
      ''' </summary>
      Private _clause as WhereClause
    End Class
#End Region	

		''' <summary>
		''' The first read registers one condition through TearOff. Later reads return the same
		''' object without registering again, until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Empresa_proc() As WhereParameter 
			Get
				If _Empresa_proc_W Is Nothing Then
					' Reading TearOff.Empresa_proc is what adds the condition to the query.
					' Storing its result here is what limits that to one registration.
					_Empresa_proc_W = TearOff.Empresa_proc
				End If
				Return _Empresa_proc_W
			End Get
		End Property

		''' <summary>
		''' Every column that follows uses the same cache-then-return pattern, each with its own _W
		''' field below.
		''' </summary>
		Public ReadOnly Property Num_Proc() As WhereParameter 
			Get
				If _Num_Proc_W Is Nothing Then
					_Num_Proc_W = TearOff.Num_Proc
				End If
				Return _Num_Proc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Proc() As WhereParameter 
			Get
				If _Obra_Proc_W Is Nothing Then
					_Obra_Proc_W = TearOff.Obra_Proc
				End If
				Return _Obra_Proc_W
			End Get
		End Property

		Public ReadOnly Property User_Proc() As WhereParameter 
			Get
				If _User_Proc_W Is Nothing Then
					_User_Proc_W = TearOff.User_Proc
				End If
				Return _User_Proc_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Proc() As WhereParameter 
			Get
				If _CodForn_Proc_W Is Nothing Then
					_CodForn_Proc_W = TearOff.CodForn_Proc
				End If
				Return _CodForn_Proc_W
			End Get
		End Property

		Public ReadOnly Property Data_Proc() As WhereParameter 
			Get
				If _Data_Proc_W Is Nothing Then
					_Data_Proc_W = TearOff.Data_Proc
				End If
				Return _Data_Proc_W
			End Get
		End Property

		Public ReadOnly Property NumCot_Proc() As WhereParameter 
			Get
				If _NumCot_Proc_W Is Nothing Then
					_NumCot_Proc_W = TearOff.NumCot_Proc
				End If
				Return _NumCot_Proc_W
			End Get
		End Property

		Public ReadOnly Property TipoDoc_Proc() As WhereParameter 
			Get
				If _TipoDoc_Proc_W Is Nothing Then
					_TipoDoc_Proc_W = TearOff.TipoDoc_Proc
				End If
				Return _TipoDoc_Proc_W
			End Get
		End Property

		Public ReadOnly Property IntExt_Proc() As WhereParameter 
			Get
				If _IntExt_Proc_W Is Nothing Then
					_IntExt_Proc_W = TearOff.IntExt_Proc
				End If
				Return _IntExt_Proc_W
			End Get
		End Property

		Public ReadOnly Property ObrFiscal_Proc() As WhereParameter 
			Get
				If _ObrFiscal_Proc_W Is Nothing Then
					_ObrFiscal_Proc_W = TearOff.ObrFiscal_Proc
				End If
				Return _ObrFiscal_Proc_W
			End Get
		End Property

		Public ReadOnly Property Contato_Proc() As WhereParameter 
			Get
				If _Contato_Proc_W Is Nothing Then
					_Contato_Proc_W = TearOff.Contato_Proc
				End If
				Return _Contato_Proc_W
			End Get
		End Property

		Public ReadOnly Property CodMed_Proc() As WhereParameter 
			Get
				If _CodMed_Proc_W Is Nothing Then
					_CodMed_Proc_W = TearOff.CodMed_Proc
				End If
				Return _CodMed_Proc_W
			End Get
		End Property

		Public ReadOnly Property EmpPaga_Proc() As WhereParameter 
			Get
				If _EmpPaga_Proc_W Is Nothing Then
					_EmpPaga_Proc_W = TearOff.EmpPaga_Proc
				End If
				Return _EmpPaga_Proc_W
			End Get
		End Property

		Public ReadOnly Property EmpFatura_Proc() As WhereParameter 
			Get
				If _EmpFatura_Proc_W Is Nothing Then
					_EmpFatura_Proc_W = TearOff.EmpFatura_Proc
				End If
				Return _EmpFatura_Proc_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Proc() As WhereParameter 
			Get
				If _Contrato_Proc_W Is Nothing Then
					_Contrato_Proc_W = TearOff.Contrato_Proc
				End If
				Return _Contrato_Proc_W
			End Get
		End Property

		Public ReadOnly Property OrdemCompra_Proc() As WhereParameter 
			Get
				If _OrdemCompra_Proc_W Is Nothing Then
					_OrdemCompra_Proc_W = TearOff.OrdemCompra_Proc
				End If
				Return _OrdemCompra_Proc_W
			End Get
		End Property

		Public ReadOnly Property CategProc_proc() As WhereParameter 
			Get
				If _CategProc_proc_W Is Nothing Then
					_CategProc_proc_W = TearOff.CategProc_proc
				End If
				Return _CategProc_proc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_proc() As WhereParameter 
			Get
				If _Anexos_proc_W Is Nothing Then
					_Anexos_proc_W = TearOff.Anexos_proc
				End If
				Return _Anexos_proc_W
			End Get
		End Property

		Public ReadOnly Property NumEnt_Proc() As WhereParameter 
			Get
				If _NumEnt_Proc_W Is Nothing Then
					_NumEnt_Proc_W = TearOff.NumEnt_Proc
				End If
				Return _NumEnt_Proc_W
			End Get
		End Property

		''' <summary>
		''' One cache per column. Nothing means this clause has not registered a condition for that
		''' column since construction or the last WhereClauseReset. Conditions added straight
		''' through TearOff are not tracked here.
		''' </summary>
		Private _Empresa_proc_W As WhereParameter = Nothing
		Private _Num_Proc_W As WhereParameter = Nothing
		Private _Obra_Proc_W As WhereParameter = Nothing
		Private _User_Proc_W As WhereParameter = Nothing
		Private _CodForn_Proc_W As WhereParameter = Nothing
		Private _Data_Proc_W As WhereParameter = Nothing
		Private _NumCot_Proc_W As WhereParameter = Nothing
		Private _TipoDoc_Proc_W As WhereParameter = Nothing
		Private _IntExt_Proc_W As WhereParameter = Nothing
		Private _ObrFiscal_Proc_W As WhereParameter = Nothing
		Private _Contato_Proc_W As WhereParameter = Nothing
		Private _CodMed_Proc_W As WhereParameter = Nothing
		Private _EmpPaga_Proc_W As WhereParameter = Nothing
		Private _EmpFatura_Proc_W As WhereParameter = Nothing
		Private _Contrato_Proc_W As WhereParameter = Nothing
		Private _OrdemCompra_Proc_W As WhereParameter = Nothing
		Private _CategProc_proc_W As WhereParameter = Nothing
		Private _Anexos_proc_W As WhereParameter = Nothing
		Private _NumEnt_Proc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached where parameters and flushes the query's list in one step. If only the
		''' query were flushed, the next read would return a cached parameter that is no longer in
		''' the query, and that condition would be lost.
		''' </summary>
		Public Sub WhereClauseReset()

			' A column added to the class needs its own line in this list. A field left out would
			' keep handing back a parameter that the flush has removed from the query.
			_Empresa_proc_W = Nothing
			_Num_Proc_W = Nothing
			_Obra_Proc_W = Nothing
			_User_Proc_W = Nothing
			_CodForn_Proc_W = Nothing
			_Data_Proc_W = Nothing
			_NumCot_Proc_W = Nothing
			_TipoDoc_Proc_W = Nothing
			_IntExt_Proc_W = Nothing
			_ObrFiscal_Proc_W = Nothing
			_Contato_Proc_W = Nothing
			_CodMed_Proc_W = Nothing
			_EmpPaga_Proc_W = Nothing
			_EmpFatura_Proc_W = Nothing
			_Contrato_Proc_W = Nothing
			_OrdemCompra_Proc_W = Nothing
			_CategProc_proc_W = Nothing
			_Anexos_proc_W = Nothing
			_NumEnt_Proc_W = Nothing
			' Removes every where parameter from the query, including ones added directly through
			' TearOff.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions and whose where list WhereClauseReset
		''' flushes.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Built on the first read of TearOff and kept for the life of the clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
  End Class	

#End Region	

#Region "Aggregate Clause Dados_Proc"

  <ComVisible(False)> _
  Public Class AggregateClause

    ''' <summary>
    ''' Aggregates are registered on the given entity's query.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      ' Aggregates go to _entity.Query through the tear-off, the same entity that the Where clause
      ' uses.
      Me._entity = entity
    End Sub
    
    ''' <summary>
    ''' Built on first read, one per clause, like the where tear-off.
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
    <ComVisible(False)> _
    Public class TearOffAggregateParameter

      Public Sub New(ByVal clause As AggregateClause)
        Me._clause = clause
      End Sub
		
			''' <summary>
			''' As with the where tear-off, each read creates and registers a new
			''' AggregateParameter.
			''' </summary>
			Public ReadOnly Property Empresa_proc() As AggregateParameter
				Get
					' Unlike a where parameter, an aggregate gets no operand and no table name,
					' only the column name and its typed parameter. The local is named where but
					' holds the aggregate.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_proc, Parameters.Empresa_proc)
					' AddAggregateParameter receives only the parameter; QuerySource is not
					' passed.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_Proc() As AggregateParameter
				Get
					' Num_Proc and every column below follow the same create-register-return
					' pattern.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Proc, Parameters.Num_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Proc, Parameters.Obra_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property User_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.User_Proc, Parameters.User_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_Proc, Parameters.CodForn_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Proc, Parameters.Data_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCot_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_Proc, Parameters.NumCot_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDoc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDoc_Proc, Parameters.TipoDoc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExt_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExt_Proc, Parameters.IntExt_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObrFiscal_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObrFiscal_Proc, Parameters.ObrFiscal_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contato_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contato_Proc, Parameters.Contato_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMed_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_Proc, Parameters.CodMed_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpPaga_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpPaga_Proc, Parameters.EmpPaga_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpFatura_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpFatura_Proc, Parameters.EmpFatura_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Proc, Parameters.Contrato_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrdemCompra_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrdemCompra_Proc, Parameters.OrdemCompra_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategProc_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategProc_proc, Parameters.CategProc_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_proc, Parameters.Anexos_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEnt_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEnt_Proc, Parameters.NumEnt_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


      Private _clause as AggregateClause
    End Class
#End Region	

		''' <summary>
		''' The first read registers one aggregate through TearOff. Later reads return the cached
		''' object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_proc() As AggregateParameter 
			Get
				If _Empresa_proc_W Is Nothing Then
					' Reading TearOff.Empresa_proc registers the aggregate, and caching its result
					' keeps that to one registration.
					_Empresa_proc_W = TearOff.Empresa_proc
				End If
				Return _Empresa_proc_W
			End Get
		End Property

		Public ReadOnly Property Num_Proc() As AggregateParameter 
			Get
				If _Num_Proc_W Is Nothing Then
					_Num_Proc_W = TearOff.Num_Proc
				End If
				Return _Num_Proc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Proc() As AggregateParameter 
			Get
				If _Obra_Proc_W Is Nothing Then
					_Obra_Proc_W = TearOff.Obra_Proc
				End If
				Return _Obra_Proc_W
			End Get
		End Property

		Public ReadOnly Property User_Proc() As AggregateParameter 
			Get
				If _User_Proc_W Is Nothing Then
					_User_Proc_W = TearOff.User_Proc
				End If
				Return _User_Proc_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Proc() As AggregateParameter 
			Get
				If _CodForn_Proc_W Is Nothing Then
					_CodForn_Proc_W = TearOff.CodForn_Proc
				End If
				Return _CodForn_Proc_W
			End Get
		End Property

		Public ReadOnly Property Data_Proc() As AggregateParameter 
			Get
				If _Data_Proc_W Is Nothing Then
					_Data_Proc_W = TearOff.Data_Proc
				End If
				Return _Data_Proc_W
			End Get
		End Property

		Public ReadOnly Property NumCot_Proc() As AggregateParameter 
			Get
				If _NumCot_Proc_W Is Nothing Then
					_NumCot_Proc_W = TearOff.NumCot_Proc
				End If
				Return _NumCot_Proc_W
			End Get
		End Property

		Public ReadOnly Property TipoDoc_Proc() As AggregateParameter 
			Get
				If _TipoDoc_Proc_W Is Nothing Then
					_TipoDoc_Proc_W = TearOff.TipoDoc_Proc
				End If
				Return _TipoDoc_Proc_W
			End Get
		End Property

		Public ReadOnly Property IntExt_Proc() As AggregateParameter 
			Get
				If _IntExt_Proc_W Is Nothing Then
					_IntExt_Proc_W = TearOff.IntExt_Proc
				End If
				Return _IntExt_Proc_W
			End Get
		End Property

		Public ReadOnly Property ObrFiscal_Proc() As AggregateParameter 
			Get
				If _ObrFiscal_Proc_W Is Nothing Then
					_ObrFiscal_Proc_W = TearOff.ObrFiscal_Proc
				End If
				Return _ObrFiscal_Proc_W
			End Get
		End Property

		Public ReadOnly Property Contato_Proc() As AggregateParameter 
			Get
				If _Contato_Proc_W Is Nothing Then
					_Contato_Proc_W = TearOff.Contato_Proc
				End If
				Return _Contato_Proc_W
			End Get
		End Property

		Public ReadOnly Property CodMed_Proc() As AggregateParameter 
			Get
				If _CodMed_Proc_W Is Nothing Then
					_CodMed_Proc_W = TearOff.CodMed_Proc
				End If
				Return _CodMed_Proc_W
			End Get
		End Property

		Public ReadOnly Property EmpPaga_Proc() As AggregateParameter 
			Get
				If _EmpPaga_Proc_W Is Nothing Then
					_EmpPaga_Proc_W = TearOff.EmpPaga_Proc
				End If
				Return _EmpPaga_Proc_W
			End Get
		End Property

		Public ReadOnly Property EmpFatura_Proc() As AggregateParameter 
			Get
				If _EmpFatura_Proc_W Is Nothing Then
					_EmpFatura_Proc_W = TearOff.EmpFatura_Proc
				End If
				Return _EmpFatura_Proc_W
			End Get
		End Property

		Public ReadOnly Property Contrato_Proc() As AggregateParameter 
			Get
				If _Contrato_Proc_W Is Nothing Then
					_Contrato_Proc_W = TearOff.Contrato_Proc
				End If
				Return _Contrato_Proc_W
			End Get
		End Property

		Public ReadOnly Property OrdemCompra_Proc() As AggregateParameter 
			Get
				If _OrdemCompra_Proc_W Is Nothing Then
					_OrdemCompra_Proc_W = TearOff.OrdemCompra_Proc
				End If
				Return _OrdemCompra_Proc_W
			End Get
		End Property

		Public ReadOnly Property CategProc_proc() As AggregateParameter 
			Get
				If _CategProc_proc_W Is Nothing Then
					_CategProc_proc_W = TearOff.CategProc_proc
				End If
				Return _CategProc_proc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_proc() As AggregateParameter 
			Get
				If _Anexos_proc_W Is Nothing Then
					_Anexos_proc_W = TearOff.Anexos_proc
				End If
				Return _Anexos_proc_W
			End Get
		End Property

		Public ReadOnly Property NumEnt_Proc() As AggregateParameter 
			Get
				If _NumEnt_Proc_W Is Nothing Then
					_NumEnt_Proc_W = TearOff.NumEnt_Proc
				End If
				Return _NumEnt_Proc_W
			End Get
		End Property

		''' <summary>
		''' These caches share names with the where caches but belong to AggregateClause, a separate
		''' class, so the two sets never overlap.
		''' </summary>
		Private _Empresa_proc_W As AggregateParameter = Nothing
		Private _Num_Proc_W As AggregateParameter = Nothing
		Private _Obra_Proc_W As AggregateParameter = Nothing
		Private _User_Proc_W As AggregateParameter = Nothing
		Private _CodForn_Proc_W As AggregateParameter = Nothing
		Private _Data_Proc_W As AggregateParameter = Nothing
		Private _NumCot_Proc_W As AggregateParameter = Nothing
		Private _TipoDoc_Proc_W As AggregateParameter = Nothing
		Private _IntExt_Proc_W As AggregateParameter = Nothing
		Private _ObrFiscal_Proc_W As AggregateParameter = Nothing
		Private _Contato_Proc_W As AggregateParameter = Nothing
		Private _CodMed_Proc_W As AggregateParameter = Nothing
		Private _EmpPaga_Proc_W As AggregateParameter = Nothing
		Private _EmpFatura_Proc_W As AggregateParameter = Nothing
		Private _Contrato_Proc_W As AggregateParameter = Nothing
		Private _OrdemCompra_Proc_W As AggregateParameter = Nothing
		Private _CategProc_proc_W As AggregateParameter = Nothing
		Private _Anexos_proc_W As AggregateParameter = Nothing
		Private _NumEnt_Proc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates together with the query's aggregate list, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every aggregate cache is cleared here, one line per column, and a new column needs its
		' line too.
		_Empresa_proc_W = Nothing
		_Num_Proc_W = Nothing
		_Obra_Proc_W = Nothing
		_User_Proc_W = Nothing
		_CodForn_Proc_W = Nothing
		_Data_Proc_W = Nothing
		_NumCot_Proc_W = Nothing
		_TipoDoc_Proc_W = Nothing
		_IntExt_Proc_W = Nothing
		_ObrFiscal_Proc_W = Nothing
		_Contato_Proc_W = Nothing
		_CodMed_Proc_W = Nothing
		_EmpPaga_Proc_W = Nothing
		_EmpFatura_Proc_W = Nothing
		_Contrato_Proc_W = Nothing
		_OrdemCompra_Proc_W = Nothing
		_CategProc_proc_W = Nothing
		_Anexos_proc_W = Nothing
		_NumEnt_Proc_W = Nothing
			' Only the aggregate list is flushed. Where conditions registered through Where stay
			' on the query until WhereClauseReset.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
  End Class

#End Region	

#Region "JoinClause FK_Dados_Proc"
    
  ''' <summary>
  ''' Wraps one JoinParameter and exposes a join condition per column. The conditions themselves
  ''' live in that parameter's JoinConditions.
  ''' </summary>
  <ComVisible(False)> _
  Public Class JoinClause

		''' <summary>
		''' The JoinParameter is held by reference, so conditions added through this wrapper stay on
		''' the stored join.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
      ' No copy is made. This wrapper and every other JoinClause built over the same JoinParameter
      ' edit one condition set.
      Me._joinparameter = JParameter
		End Sub

    Public ReadOnly Property TearOff As TearOffJoinParameter
      Get
        If _tearOff Is Nothing Then
          ' The tear-off is given the JoinParameter itself, not this wrapper, so it adds
          ' conditions straight to the join.
          _tearOff = New TearOffJoinParameter(Me._joinparameter)
        End If

        Return _tearOff
      End Get
    End Property

    <ComVisible(False)> _
    Public Class TearOffJoinParameter

      ''' <summary>
      ''' The argument is named clause but is the JoinParameter whose JoinConditions the properties
      ''' read and extend.
      ''' </summary>
      Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
      End Sub
	
		Public ReadOnly Property Empresa_proc() As JoinCondition
			Get
				Dim where As JoinCondition
				' The existing condition is looked up by column name first, so repeated reads,
				' even through a new JoinClause, return it instead of adding a second condition.
				' The literal here and the ColumnNames constant below are the same text.
				If Me._clause.JoinConditions.ContainsKey("Empresa_proc") Then
					' Returns the stored condition unchanged, with whatever operand or value it
					' was given before.
					where = Me._clause.JoinConditions("Empresa_proc")
				Else
					' The last argument ties the condition to the Dados_Proc table. Conditions
					' built by AddJoinCondition pass Nothing there.
					where = New JoinCondition(ColumnNames.Empresa_proc, Parameters.Empresa_proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				' Num_Proc and each column below repeat the lookup-or-create steps of
				' Empresa_proc, each with its own literal as the key.
				If Me._clause.JoinConditions.ContainsKey("Num_Proc") Then
					where = Me._clause.JoinConditions("Num_Proc")
				Else
					where = New JoinCondition(ColumnNames.Num_Proc, Parameters.Num_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Obra_Proc") Then
					where = Me._clause.JoinConditions("Obra_Proc")
				Else
					where = New JoinCondition(ColumnNames.Obra_Proc, Parameters.Obra_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property User_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("User_Proc") Then
					where = Me._clause.JoinConditions("User_Proc")
				Else
					where = New JoinCondition(ColumnNames.User_Proc, Parameters.User_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodForn_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodForn_Proc") Then
					where = Me._clause.JoinConditions("CodForn_Proc")
				Else
					where = New JoinCondition(ColumnNames.CodForn_Proc, Parameters.CodForn_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Data_Proc") Then
					where = Me._clause.JoinConditions("Data_Proc")
				Else
					where = New JoinCondition(ColumnNames.Data_Proc, Parameters.Data_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCot_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumCot_Proc") Then
					where = Me._clause.JoinConditions("NumCot_Proc")
				Else
					where = New JoinCondition(ColumnNames.NumCot_Proc, Parameters.NumCot_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoDoc_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TipoDoc_Proc") Then
					where = Me._clause.JoinConditions("TipoDoc_Proc")
				Else
					where = New JoinCondition(ColumnNames.TipoDoc_Proc, Parameters.TipoDoc_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExt_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("IntExt_Proc") Then
					where = Me._clause.JoinConditions("IntExt_Proc")
				Else
					where = New JoinCondition(ColumnNames.IntExt_Proc, Parameters.IntExt_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ObrFiscal_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("ObrFiscal_Proc") Then
					where = Me._clause.JoinConditions("ObrFiscal_Proc")
				Else
					where = New JoinCondition(ColumnNames.ObrFiscal_Proc, Parameters.ObrFiscal_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Contato_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Contato_Proc") Then
					where = Me._clause.JoinConditions("Contato_Proc")
				Else
					where = New JoinCondition(ColumnNames.Contato_Proc, Parameters.Contato_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodMed_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodMed_Proc") Then
					where = Me._clause.JoinConditions("CodMed_Proc")
				Else
					where = New JoinCondition(ColumnNames.CodMed_Proc, Parameters.CodMed_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpPaga_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("EmpPaga_Proc") Then
					where = Me._clause.JoinConditions("EmpPaga_Proc")
				Else
					where = New JoinCondition(ColumnNames.EmpPaga_Proc, Parameters.EmpPaga_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpFatura_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("EmpFatura_Proc") Then
					where = Me._clause.JoinConditions("EmpFatura_Proc")
				Else
					where = New JoinCondition(ColumnNames.EmpFatura_Proc, Parameters.EmpFatura_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Contrato_Proc") Then
					where = Me._clause.JoinConditions("Contrato_Proc")
				Else
					where = New JoinCondition(ColumnNames.Contrato_Proc, Parameters.Contrato_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property OrdemCompra_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("OrdemCompra_Proc") Then
					where = Me._clause.JoinConditions("OrdemCompra_Proc")
				Else
					where = New JoinCondition(ColumnNames.OrdemCompra_Proc, Parameters.OrdemCompra_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CategProc_proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CategProc_proc") Then
					where = Me._clause.JoinConditions("CategProc_proc")
				Else
					where = New JoinCondition(ColumnNames.CategProc_proc, Parameters.CategProc_proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Anexos_proc") Then
					where = Me._clause.JoinConditions("Anexos_proc")
				Else
					where = New JoinCondition(ColumnNames.Anexos_proc, Parameters.Anexos_proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEnt_Proc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumEnt_Proc") Then
					where = Me._clause.JoinConditions("NumEnt_Proc")
				Else
					where = New JoinCondition(ColumnNames.NumEnt_Proc, Parameters.NumEnt_Proc, "", WhereParameter.Operand.Equal, False, Nothing, "Dados_Proc")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


      ''' <summary>
      ''' The join being edited, shared with the JoinClause that built this tear-off.
      ''' </summary>
      Private _clause As JoinParameter
    End Class


		''' <summary>
		''' Columns of the joined table to include in the result are held on the JoinParameter, not
		''' on this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The column name is passed through as given; nothing here checks it against
			' ColumnNames.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears the joined-table result columns held on the JoinParameter. Join conditions
			' are kept.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition of this joined table, not only the ones reached through this
		''' class.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Conditions are cleared first, then the _J caches. A cached condition kept after the
			' Clear would be returned by the column properties while no longer being in
			' JoinConditions.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_proc_J = Nothing
			Me._Num_Proc_J = Nothing
			Me._Obra_Proc_J = Nothing
			Me._User_Proc_J = Nothing
			Me._CodForn_Proc_J = Nothing
			Me._Data_Proc_J = Nothing
			Me._NumCot_Proc_J = Nothing
			Me._TipoDoc_Proc_J = Nothing
			Me._IntExt_Proc_J = Nothing
			Me._ObrFiscal_Proc_J = Nothing
			Me._Contato_Proc_J = Nothing
			Me._CodMed_Proc_J = Nothing
			Me._EmpPaga_Proc_J = Nothing
			Me._EmpFatura_Proc_J = Nothing
			Me._Contrato_Proc_J = Nothing
			Me._OrdemCompra_Proc_J = Nothing
			Me._CategProc_proc_J = Nothing
			Me._Anexos_proc_J = Nothing
			Me._NumEnt_Proc_J = Nothing
		End Sub

		''' <summary>
		''' Adds or returns a condition whose column text comes from ColumnParameter's name. With
		''' FromJoinClause Nothing the key is the bare name; otherwise the name is qualified by that
		''' clause's alias. The new condition's table argument is Nothing, while the tear-off
		''' conditions pass Dados_Proc.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
																		Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim joincondition As JoinCondition
			
			Dim colParam As String
			
			If FromJoinClause Is Nothing Then
				' Bare name: @Num_Proc gives Num_Proc, the same key the Num_Proc tear-off looks
				' up, so whichever of the two came first is the one returned.
				colParam = ColumnParameter.Name.Replace("@","")
			Else
				' Qualified name: for a joined alias P and parameter @NumParc_Proc this gives
				' [P].[NumParc_Proc], a key that no tear-off literal matches.
				colParam = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			' Looking up the built key keeps a repeated call with the same column and alias from
			' adding a duplicate. The Operand argument is ignored when the condition already
			' exists.
			If (Me._joinparameter.JoinConditions.ContainsKey( colParam )) Then
				joincondition = Me._joinparameter.JoinConditions( colParam )
			Else
				joincondition = New JoinCondition( colParam , ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition( joincondition )
			End If
			
			Return joincondition
			
		End Function

		''' <summary>
		''' Cached only for this JoinClause instance. JoinsProxy builds a new instance on each
		''' lookup, so the cache lasts only while the caller keeps that instance. The dictionary
		''' lookup in TearOff still prevents duplicates.
		''' </summary>
		Public ReadOnly Property Empresa_proc() As JoinCondition
			Get
				If _Empresa_proc_J Is Nothing Then
					' Goes through TearOff, so the dictionary check there runs once per JoinClause
					' instance for this column.
					_Empresa_proc_J = TearOff.Empresa_proc
				End If
				Return _Empresa_proc_J
			End Get
		End Property

		''' <summary>
		''' Num_Proc and every column below use the same pattern, each with its own _J field.
		''' </summary>
		Public ReadOnly Property Num_Proc() As JoinCondition
			Get
				If _Num_Proc_J Is Nothing Then
					_Num_Proc_J = TearOff.Num_Proc
				End If
				Return _Num_Proc_J
			End Get
		End Property

		Public ReadOnly Property Obra_Proc() As JoinCondition
			Get
				If _Obra_Proc_J Is Nothing Then
					_Obra_Proc_J = TearOff.Obra_Proc
				End If
				Return _Obra_Proc_J
			End Get
		End Property

		Public ReadOnly Property User_Proc() As JoinCondition
			Get
				If _User_Proc_J Is Nothing Then
					_User_Proc_J = TearOff.User_Proc
				End If
				Return _User_Proc_J
			End Get
		End Property

		Public ReadOnly Property CodForn_Proc() As JoinCondition
			Get
				If _CodForn_Proc_J Is Nothing Then
					_CodForn_Proc_J = TearOff.CodForn_Proc
				End If
				Return _CodForn_Proc_J
			End Get
		End Property

		Public ReadOnly Property Data_Proc() As JoinCondition
			Get
				If _Data_Proc_J Is Nothing Then
					_Data_Proc_J = TearOff.Data_Proc
				End If
				Return _Data_Proc_J
			End Get
		End Property

		Public ReadOnly Property NumCot_Proc() As JoinCondition
			Get
				If _NumCot_Proc_J Is Nothing Then
					_NumCot_Proc_J = TearOff.NumCot_Proc
				End If
				Return _NumCot_Proc_J
			End Get
		End Property

		Public ReadOnly Property TipoDoc_Proc() As JoinCondition
			Get
				If _TipoDoc_Proc_J Is Nothing Then
					_TipoDoc_Proc_J = TearOff.TipoDoc_Proc
				End If
				Return _TipoDoc_Proc_J
			End Get
		End Property

		Public ReadOnly Property IntExt_Proc() As JoinCondition
			Get
				If _IntExt_Proc_J Is Nothing Then
					_IntExt_Proc_J = TearOff.IntExt_Proc
				End If
				Return _IntExt_Proc_J
			End Get
		End Property

		Public ReadOnly Property ObrFiscal_Proc() As JoinCondition
			Get
				If _ObrFiscal_Proc_J Is Nothing Then
					_ObrFiscal_Proc_J = TearOff.ObrFiscal_Proc
				End If
				Return _ObrFiscal_Proc_J
			End Get
		End Property

		Public ReadOnly Property Contato_Proc() As JoinCondition
			Get
				If _Contato_Proc_J Is Nothing Then
					_Contato_Proc_J = TearOff.Contato_Proc
				End If
				Return _Contato_Proc_J
			End Get
		End Property

		Public ReadOnly Property CodMed_Proc() As JoinCondition
			Get
				If _CodMed_Proc_J Is Nothing Then
					_CodMed_Proc_J = TearOff.CodMed_Proc
				End If
				Return _CodMed_Proc_J
			End Get
		End Property

		Public ReadOnly Property EmpPaga_Proc() As JoinCondition
			Get
				If _EmpPaga_Proc_J Is Nothing Then
					_EmpPaga_Proc_J = TearOff.EmpPaga_Proc
				End If
				Return _EmpPaga_Proc_J
			End Get
		End Property

		Public ReadOnly Property EmpFatura_Proc() As JoinCondition
			Get
				If _EmpFatura_Proc_J Is Nothing Then
					_EmpFatura_Proc_J = TearOff.EmpFatura_Proc
				End If
				Return _EmpFatura_Proc_J
			End Get
		End Property

		Public ReadOnly Property Contrato_Proc() As JoinCondition
			Get
				If _Contrato_Proc_J Is Nothing Then
					_Contrato_Proc_J = TearOff.Contrato_Proc
				End If
				Return _Contrato_Proc_J
			End Get
		End Property

		Public ReadOnly Property OrdemCompra_Proc() As JoinCondition
			Get
				If _OrdemCompra_Proc_J Is Nothing Then
					_OrdemCompra_Proc_J = TearOff.OrdemCompra_Proc
				End If
				Return _OrdemCompra_Proc_J
			End Get
		End Property

		Public ReadOnly Property CategProc_proc() As JoinCondition
			Get
				If _CategProc_proc_J Is Nothing Then
					_CategProc_proc_J = TearOff.CategProc_proc
				End If
				Return _CategProc_proc_J
			End Get
		End Property

		Public ReadOnly Property Anexos_proc() As JoinCondition
			Get
				If _Anexos_proc_J Is Nothing Then
					_Anexos_proc_J = TearOff.Anexos_proc
				End If
				Return _Anexos_proc_J
			End Get
		End Property

		Public ReadOnly Property NumEnt_Proc() As JoinCondition
			Get
				If _NumEnt_Proc_J Is Nothing Then
					_NumEnt_Proc_J = TearOff.NumEnt_Proc
				End If
				Return _NumEnt_Proc_J
			End Get
		End Property
  
		''' <summary>
		''' Per-instance caches. Each is Nothing until its property is read, and again after
		''' ClearJoinConditions.
		''' </summary>
		Private _Empresa_proc_J As JoinCondition = Nothing
		Private _Num_Proc_J As JoinCondition = Nothing
		Private _Obra_Proc_J As JoinCondition = Nothing
		Private _User_Proc_J As JoinCondition = Nothing
		Private _CodForn_Proc_J As JoinCondition = Nothing
		Private _Data_Proc_J As JoinCondition = Nothing
		Private _NumCot_Proc_J As JoinCondition = Nothing
		Private _TipoDoc_Proc_J As JoinCondition = Nothing
		Private _IntExt_Proc_J As JoinCondition = Nothing
		Private _ObrFiscal_Proc_J As JoinCondition = Nothing
		Private _Contato_Proc_J As JoinCondition = Nothing
		Private _CodMed_Proc_J As JoinCondition = Nothing
		Private _EmpPaga_Proc_J As JoinCondition = Nothing
		Private _EmpFatura_Proc_J As JoinCondition = Nothing
		Private _Contrato_Proc_J As JoinCondition = Nothing
		Private _OrdemCompra_Proc_J As JoinCondition = Nothing
		Private _CategProc_proc_J As JoinCondition = Nothing
		Private _Anexos_proc_J As JoinCondition = Nothing
		Private _NumEnt_Proc_J As JoinCondition = Nothing

    ''' <summary>
    ''' The shared join this wrapper edits, set once in the constructor.
    ''' </summary>
    Private _joinparameter As JoinParameter
    Private _tearOff As TearOffJoinParameter

	End Class

	''' <summary>
	''' The first read creates the proxy and registers it once with Query.SetJoins. Later reads
	''' return the same proxy, so registration is not repeated.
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

	''' <summary>
	''' Nothing until Joins is read; after that it holds the one proxy registered with Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

  ''' <summary>
  ''' Adds only an alias indexer on top of DynamicQuery.ListJoinsParameter.
  ''' </summary>
  <ComVisible(False)> _
  Public Class JoinsProxy
    Inherits DynamicQuery.ListJoinsParameter
    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns a new JoinClause around the stored join for a known alias, and Nothing for an
    ''' unknown one. Callers must check for Nothing before use.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
      Get
        ' An unknown alias gives Nothing and never reaches MyBase.Item.
        If MyBase.Contains(JoinedAlias) Then
          ' Builds a new JoinClause each time, so its _J caches start empty, but the conditions it
          ' reaches are still those stored on the JoinParameter.
          Return new JoinClause(MyBase.Item(JoinedAlias))
        Else
          Return Nothing
        End If
      End Get
    End Property

  End Class

#End Region	

  ''' <summary>
  ''' Moves the current row to a zero-based position counted from the first row.
  ''' </summary>
  Public Sub Item(Index As Integer)
		' Loop counter shared by the two move loops.
		Dim i As Integer
		' An index at or past RowCount rewinds and then moves RowCount - 1 times, to the last
		' row. With 5 rows, an index of 9 makes 4 moves.
		If (Index >= MyBase.RowCount) Then
			MyBase.Rewind()	
	      ' Runs from 0 to RowCount - 2. With no rows, RowCount is 0, so any index of 0 or more
	      ' lands here, the loop body never runs, and the method only rewinds.
	      For i = 0 To (MyBase.RowCount - 2)
    	      MyBase.MoveNext()
		  Next i
		  Exit Sub
		End If

		' Zero or a negative index leaves the first row current.
		If (Index <= 0) Then
			MyBase.Rewind()	
	        Exit Sub
		End If

		' From here Index lies between 1 and RowCount - 1, so the moves never pass the last row.
		MyBase.Rewind()	
	    ' Index 3 makes three moves from the first row and lands on the fourth.
	    For i = 0 To (Index - 1)
    	      MyBase.MoveNext()
		Next i

  End Sub

    ''' <summary>
    ''' The single check run before AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDados_ProcInfo As Dados_ProcInfo)
		Try	
			' Every validation rule lives in ValidaDadosNotNull, and this wrapper passes the
			' object on unchanged, so a new rule belongs there.
			ValidaDadosNotNull(objDados_ProcInfo )
		Catch ex As Exception
			' Throw with no argument rethrows the same exception with its original stack trace.
			Throw
		End Try
    End Sub

	Private Sub ValidaDELETE(ByVal Empresa_proc As Short, ByVal Num_Proc As Integer, ByVal Obra_Proc As String)
	End Sub

    ''' <summary>
    ''' Only Obra_Proc is checked for Nothing. Failing names are gathered as a comma-terminated
    ''' list.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDados_ProcInfo As Dados_ProcInfo)
        ' Stays empty while every check passes; any non-empty value means at least one column
        ' failed.
        Dim strErrorCode As String = ""
        Try
            ' Reference check only: an Obra_Proc of "" is not Nothing and passes. A Nothing info
            ' object raises NullReferenceException on this line, and the catch passes it on.
            If objDados_ProcInfo.Obra_Proc Is Nothing Then strErrorCode &= "Obra_Proc,"

            If strErrorCode <> "" Then
                ' The second argument names the failing columns, for example "Obra_Proc,".
                Throw New ExceptionValoresInvalidos("", strErrorCode)
            End If
        Catch ex As Exception
            ' Rethrows ExceptionValoresInvalidos and any other failure unchanged.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Inserir novo registro utilizando o Data Access Layer
    ''' </summary>   
    Public Overloads Sub AddNew(ByVal objDados_ProcInfo As Dados_ProcInfo)
      Try
		  ' Runs before any row is added or moved, so a failed check leaves the loaded rows and
		  ' the current position as they were.
		  ValidaDados(objDados_ProcInfo)
          ' RowCount is an Integer used as a condition, so any nonzero count counts as True. A
          ' lookup is only needed when rows are already loaded.
          If MyBase.RowCount Then
              ' Leaves the current row on the match, or at Eof if there is none; the check below
              ' reads that state.
              MyBase.FindByPrimaryKey(objDados_ProcInfo)
              ' Eof after the lookup means the key is not among the loaded rows, so a new row is
              ' added. Otherwise the found row stays current and the assignments below overwrite
              ' it, so no second row with the same key appears.
              If DefaultView.Eof Then
                  ' The assignments below write to whatever row is current after this call.
                  MyBase.AddNew()
              End If
          Else
              ' With no loaded rows there is nothing to match against, so a row is always added.
              MyBase.AddNew()
          End If
          ' Key columns are always copied. Every other column is set to NULL when it is NULL in
          ' the source, so a null source value never passes through the typed property.
          Empresa_proc = objDados_ProcInfo.Empresa_proc
          Num_Proc = objDados_ProcInfo.Num_Proc
          ' Key columns are copied without a null check, because ValidaDados has already rejected
          ' an Obra_Proc of Nothing.
          Obra_Proc = objDados_ProcInfo.Obra_Proc
		  ' Nullness is read from the info object using its own ColumnNames() names, and the same
		  ' string then names the column on this entity.
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().User_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().User_Proc)
		  Else
			  ' Goes through the typed property, so an override of User_Proc also runs here.
			  User_Proc = objDados_ProcInfo.User_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().CodForn_Proc) Then
				' Setting NULL here, and not just skipping the column, matters when a found row is
				' overwritten: a value the row held before does not survive when the source is
				' NULL.
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().CodForn_Proc)
		  Else
			  CodForn_Proc = objDados_ProcInfo.CodForn_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().Data_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().Data_Proc)
		  Else
			  Data_Proc = objDados_ProcInfo.Data_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().NumCot_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().NumCot_Proc)
		  Else
			  NumCot_Proc = objDados_ProcInfo.NumCot_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().TipoDoc_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().TipoDoc_Proc)
		  Else
			  TipoDoc_Proc = objDados_ProcInfo.TipoDoc_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().IntExt_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().IntExt_Proc)
		  Else
			  IntExt_Proc = objDados_ProcInfo.IntExt_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().ObrFiscal_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().ObrFiscal_Proc)
		  Else
			  ObrFiscal_Proc = objDados_ProcInfo.ObrFiscal_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().Contato_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().Contato_Proc)
		  Else
			  Contato_Proc = objDados_ProcInfo.Contato_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().CodMed_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().CodMed_Proc)
		  Else
			  CodMed_Proc = objDados_ProcInfo.CodMed_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().EmpPaga_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().EmpPaga_Proc)
		  Else
			  EmpPaga_Proc = objDados_ProcInfo.EmpPaga_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().EmpFatura_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().EmpFatura_Proc)
		  Else
			  EmpFatura_Proc = objDados_ProcInfo.EmpFatura_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().Contrato_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().Contrato_Proc)
		  Else
			  Contrato_Proc = objDados_ProcInfo.Contrato_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().OrdemCompra_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().OrdemCompra_Proc)
		  Else
			  OrdemCompra_Proc = objDados_ProcInfo.OrdemCompra_Proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().CategProc_proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().CategProc_proc)
		  Else
			  CategProc_proc = objDados_ProcInfo.CategProc_proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().Anexos_proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().Anexos_proc)
		  Else
			  Anexos_proc = objDados_ProcInfo.Anexos_proc
		  End If
		  If objDados_ProcInfo.IsColumnNull(objDados_ProcInfo.ColumnNames().NumEnt_Proc) Then
				MyBase.SetColumnNull(objDados_ProcInfo.ColumnNames().NumEnt_Proc)
		  Else
			  NumEnt_Proc = objDados_ProcInfo.NumEnt_Proc
		  End If
      Catch ex As Exception
          Throw
      End Try
    End Sub

    ''' <summary>
    ''' Inserir novo registro utilizando o Data Access Layer
    ''' </summary>   
    Public Overloads Sub Insert(ByVal objDados_ProcInfo As Dados_ProcInfo)
      Try
          ' Same check as AddNew; on failure nothing reaches MyBase.Insert.
          ValidaDados(objDados_ProcInfo)
          ' Unlike AddNew, this method does not find, add or fill a loaded row. The info object
          ' goes to the base class as it is.
          MyBase.Insert(objDados_ProcInfo)
      Catch ex As Exception
          Throw
      End Try
    End Sub

    ''' <summary>
    ''' Alterar registro utilizando o Data Access Layer
    ''' </summary>   
    Public Overloads Sub Alter(ByVal objDados_ProcInfo As Dados_ProcInfo)
        Try
            ' Same check as AddNew and Insert, run before MyBase.Alter.
            ValidaDados(objDados_ProcInfo)
            ' The key values in the info object are passed unchanged, and this method does not
            ' look up or move the current row.
            MyBase.Alter(objDados_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletar registro utilizando o Data Access Layer. Se o registro ja estiver deletado nada é realizado
    ''' </summary>   
    Public Overloads Sub Delete(ByVal Empresa_proc As Short, ByVal Num_Proc As Integer, ByVal Obra_Proc As String)
        Try
			ValidaDELETE(Empresa_proc, Num_Proc, Obra_Proc)
			' A fresh info object that carries only the three keys; no other field is set.
			Dim objDados_ProcInfo As Dados_ProcInfo = new Dados_ProcInfo()
			objDados_ProcInfo.Empresa_proc = Empresa_proc
			objDados_ProcInfo.Num_Proc = Num_Proc
			objDados_ProcInfo.Obra_Proc = Obra_Proc
			' Me.Delete resolves to the info overload, so both entry points share the base delete
			' and the in-memory removal.
			Me.Delete(objDados_ProcInfo)
		Catch ex As Exception
			Throw
		End Try
    End Sub

    ''' <summary>
    ''' Deletar registro utilizando o Data Access Layer. Se o registro ja estiver deletado nada é realizado
    ''' </summary>   
    Public Overloads Sub Delete(ByVal objDados_ProcInfo As Dados_ProcInfo)
        Dim cDados_Proc As New Dados_Proc
        Try
			ValidaDELETE(objDados_ProcInfo.Empresa_proc, objDados_ProcInfo.Num_Proc, objDados_ProcInfo.Obra_Proc)
			' Runs first. If it throws, the catch rethrows and the loaded rows are left untouched,
			' because the in-memory removal below is never reached.
			MyBase.Delete(objDados_ProcInfo)
            ' Once the base delete has run, the same row is also removed from any rows held in
            ' memory, so the loaded set no longer shows it. With no rows loaded there is nothing
            ' to remove.
            If MyBase.RowCount Then
                ' The lookup below moves the current row. The position and filter are stored here
                ' and put back by RestaurarPosicaoFiltro, so the caller keeps the row and filter
                ' it had.
                MyBase.ArmazenarPosicaoEFiltro()
				' The lookup uses a fresh info object that carries only the three key values.
				Dim cDados_Proc_1 As Dados_ProcInfo = new Dados_ProcInfo()
				cDados_Proc_1.Empresa_proc = objDados_ProcInfo.Empresa_proc
				cDados_Proc_1.Num_Proc = objDados_ProcInfo.Num_Proc
				cDados_Proc_1.Obra_Proc = objDados_ProcInfo.Obra_Proc
				' Moves the current row to the match, or leaves Eof when the key is not among the
				' loaded rows.
				MyBase.FindByPrimaryKey(cDados_Proc_1)
                ' Eof means the key is not in the loaded rows, so nothing is removed locally.
                If Not DefaultView.Eof Then
                    ' Both calls are limited to the current record by adAffectCurrent, so other
                    ' rows in the loaded set are left as they are.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
				    AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Reached whether or not a row was found, so a normal return always restores the
                ' caller's position and filter.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

  ''' <summary>
  ''' Copies the current row into a new info object. With no current row the object comes back empty.
  ''' </summary>
  Public Function GetInfoData() As Dados_ProcInfo
    ' A new object per call. The values are copied into it, so changing the object does not change
    ' this entity's row.
    Dim objDados_ProcInfo As New Dados_ProcInfo
    ' Eof or Bof is true when there is no current row. In that case the info object is
    ' returned with no field set.
    If Not (DefaultView.Eof Or DefaultView.Bof) Then
      ' Key fields are copied directly. The other columns are copied only when they are not NULL,
      ' so a NULL column leaves that field of the returned object unassigned.
      objDados_ProcInfo.Empresa_proc = Empresa_proc
		  objDados_ProcInfo.Num_Proc = Num_Proc
		  objDados_ProcInfo.Obra_Proc = Obra_Proc
	' Only non-key columns are guarded; the key columns above are copied exactly as the typed
	' getters return them.
	If Not IsColumnNull(Dados_Proc.ColumnNames.User_Proc) Then
		objDados_ProcInfo.User_Proc = User_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.CodForn_Proc) Then
		objDados_ProcInfo.CodForn_Proc = CodForn_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.Data_Proc) Then
		objDados_ProcInfo.Data_Proc = Data_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.NumCot_Proc) Then
		objDados_ProcInfo.NumCot_Proc = NumCot_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.TipoDoc_Proc) Then
		objDados_ProcInfo.TipoDoc_Proc = TipoDoc_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.IntExt_Proc) Then
		objDados_ProcInfo.IntExt_Proc = IntExt_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.ObrFiscal_Proc) Then
		objDados_ProcInfo.ObrFiscal_Proc = ObrFiscal_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.Contato_Proc) Then
		objDados_ProcInfo.Contato_Proc = Contato_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.CodMed_Proc) Then
		objDados_ProcInfo.CodMed_Proc = CodMed_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.EmpPaga_Proc) Then
		objDados_ProcInfo.EmpPaga_Proc = EmpPaga_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.EmpFatura_Proc) Then
		objDados_ProcInfo.EmpFatura_Proc = EmpFatura_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.Contrato_Proc) Then
		objDados_ProcInfo.Contrato_Proc = Contrato_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.OrdemCompra_Proc) Then
		objDados_ProcInfo.OrdemCompra_Proc = OrdemCompra_Proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.CategProc_proc) Then
		objDados_ProcInfo.CategProc_proc = CategProc_proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.Anexos_proc) Then
		objDados_ProcInfo.Anexos_proc = Anexos_proc
	End If
	If Not IsColumnNull(Dados_Proc.ColumnNames.NumEnt_Proc) Then
		objDados_ProcInfo.NumEnt_Proc = NumEnt_Proc
	End If
    End If
    ' Fields are copied only from non-NULL columns, so callers check the info object's own
    ' IsColumnNull for the rest.
    Return objDados_ProcInfo
  End Function

	''' <summary>
	''' Hidden from COM like the clause classes. Every member is a Shared factory.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Every read calls the factory again, and nothing is cached here. The part after "@" must
		''' equal the column name, because GetInsertCommand strips "@" to get the column list.
		''' </summary>
		Public Shared ReadOnly Property Empresa_proc() As Parameter
			Get
				' This is the Empresa_proc parameter used as a dictionary key in LoadByPrimaryKey,
				' appended in CreateParameters and GetDeleteCommand, and carried by the where,
				' aggregate and join objects.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_proc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_Proc() As Parameter
			Get
				' Num_Proc is bound as Int, matching the Integer property.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_Proc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_Proc() As Parameter
			Get
				' Text parameters carry their size: 5 here, 8 for User_Proc, 1 for IntExt_Proc, 5
				' for ObrFiscal_Proc and CategProc_proc, and 20 for Contato_Proc. Fixed-width
				' types pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Proc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property User_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@User_Proc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_Proc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Data_Proc() As Parameter
			Get
				' DateTime here matches the Data_Proc property type.
				Return UAUADODBUtil.CriaADODBAParameter("@Data_Proc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCot_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCot_Proc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoDoc_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoDoc_Proc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntExt_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExt_Proc", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property ObrFiscal_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObrFiscal_Proc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Contato_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contato_Proc", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property CodMed_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodMed_Proc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpPaga_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpPaga_Proc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpFatura_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpFatura_Proc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_Proc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property OrdemCompra_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OrdemCompra_Proc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CategProc_proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CategProc_proc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_proc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumEnt_Proc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEnt_Proc", SqlDbType.Int, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' An instance-property copy of ColumnNames exposed through ComClass, since ColumnNames is
	''' marked ComVisible(False). The strings must stay identical to the constants.
	''' </summary>
	<ComClass()> _
	Public Class Dados_ProcColumnNames

		''' <summary>
		''' COM needs a public constructor with no parameters to create a ComClass object.
		''' </summary>
		Public Sub New()
		End Sub

		Public ReadOnly Property Empresa_proc() As String
			Get
				' Same text as ColumnNames.Empresa_proc, and each property below mirrors its
				' constant in the same way.
				Return "Empresa_proc"
			End Get
		End Property

		Public ReadOnly Property Num_Proc() As String
			Get
				Return "Num_Proc"
			End Get
		End Property

		Public ReadOnly Property Obra_Proc() As String
			Get
				Return "Obra_Proc"
			End Get
		End Property

		Public ReadOnly Property User_Proc() As String
			Get
				Return "User_Proc"
			End Get
		End Property

		Public ReadOnly Property CodForn_Proc() As String
			Get
				Return "CodForn_Proc"
			End Get
		End Property

		Public ReadOnly Property Data_Proc() As String
			Get
				Return "Data_Proc"
			End Get
		End Property

		Public ReadOnly Property NumCot_Proc() As String
			Get
				Return "NumCot_Proc"
			End Get
		End Property

		Public ReadOnly Property TipoDoc_Proc() As String
			Get
				Return "TipoDoc_Proc"
			End Get
		End Property

		Public ReadOnly Property IntExt_Proc() As String
			Get
				Return "IntExt_Proc"
			End Get
		End Property

		Public ReadOnly Property ObrFiscal_Proc() As String
			Get
				Return "ObrFiscal_Proc"
			End Get
		End Property

		Public ReadOnly Property Contato_Proc() As String
			Get
				Return "Contato_Proc"
			End Get
		End Property

		Public ReadOnly Property CodMed_Proc() As String
			Get
				Return "CodMed_Proc"
			End Get
		End Property

		Public ReadOnly Property EmpPaga_Proc() As String
			Get
				Return "EmpPaga_Proc"
			End Get
		End Property

		Public ReadOnly Property EmpFatura_Proc() As String
			Get
				Return "EmpFatura_Proc"
			End Get
		End Property

		Public ReadOnly Property Contrato_Proc() As String
			Get
				Return "Contrato_Proc"
			End Get
		End Property

		Public ReadOnly Property OrdemCompra_Proc() As String
			Get
				Return "OrdemCompra_Proc"
			End Get
		End Property

		Public ReadOnly Property CategProc_proc() As String
			Get
				Return "CategProc_proc"
			End Get
		End Property

		Public ReadOnly Property Anexos_proc() As String
			Get
				Return "Anexos_proc"
			End Get
		End Property

		Public ReadOnly Property NumEnt_Proc() As String
			Get
				Return "NumEnt_Proc"
			End Get
		End Property

	End Class

	''' <summary>
	''' Column name constants used by the null checks, where, aggregate and join code. Each value
	''' must match the real column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Another part of _Dados_Proc completes this class with NumParc_Proc, StatusParc_proc,
		''' DtVencParc_Proc, DtPagParc_Proc and VendaTransFinac. GetColumnName qualifies the first
		''' four with Parc_Proc and every name here with Dados_Proc, so GetColumnName(Num_Proc)
		''' gives [Dados_Proc].[Num_Proc].
		''' </summary>
		Public Const Empresa_proc As String = "Empresa_proc"
		Public Const Num_Proc As String = "Num_Proc"
		Public Const Obra_Proc As String = "Obra_Proc"
		Public Const User_Proc As String = "User_Proc"
		Public Const CodForn_Proc As String = "CodForn_Proc"
		Public Const Data_Proc As String = "Data_Proc"
		Public Const NumCot_Proc As String = "NumCot_Proc"
		Public Const TipoDoc_Proc As String = "TipoDoc_Proc"
		Public Const IntExt_Proc As String = "IntExt_Proc"
		Public Const ObrFiscal_Proc As String = "ObrFiscal_Proc"
		Public Const Contato_Proc As String = "Contato_Proc"
		Public Const CodMed_Proc As String = "CodMed_Proc"
		Public Const EmpPaga_Proc As String = "EmpPaga_Proc"
		Public Const EmpFatura_Proc As String = "EmpFatura_Proc"
		Public Const Contrato_Proc As String = "Contrato_Proc"
		Public Const OrdemCompra_Proc As String = "OrdemCompra_Proc"
		Public Const CategProc_proc As String = "CategProc_proc"
		Public Const Anexos_proc As String = "Anexos_proc"
		Public Const NumEnt_Proc As String = "NumEnt_Proc"
	End Class

	''' <summary>
	''' Holds one Field slot per column. The typed accessors pass these to GetField.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' The slot starts as Nothing, and within this class only the matching property setter
		''' assigns it.
		''' </summary>
		Private _Empresa_proc As Field
		Private _Num_Proc As Field
		Private _Obra_Proc As Field
		Private _User_Proc As Field
		Private _CodForn_Proc As Field
		Private _Data_Proc As Field
		Private _NumCot_Proc As Field
		Private _TipoDoc_Proc As Field
		Private _IntExt_Proc As Field
		Private _ObrFiscal_Proc As Field
		Private _Contato_Proc As Field
		Private _CodMed_Proc As Field
		Private _EmpPaga_Proc As Field
		Private _EmpFatura_Proc As Field
		Private _Contrato_Proc As Field
		Private _OrdemCompra_Proc As Field
		Private _CategProc_proc As Field
		Private _Anexos_proc As Field
		Private _NumEnt_Proc As Field

		''' <summary>
		''' A plain get and set over the slot, and the other 18 properties below follow the same
		''' form.
		''' </summary>
		Public Property Empresa_proc() As Field
			Get
				Return _Empresa_proc
			End Get
			Set(ByVal Value As Field)
				_Empresa_proc = Value
			End Set
		End Property

		Public Property Num_Proc() As Field
			Get
				Return _Num_Proc
			End Get
			Set(ByVal Value As Field)
				_Num_Proc = Value
			End Set
		End Property

		Public Property Obra_Proc() As Field
			Get
				Return _Obra_Proc
			End Get
			Set(ByVal Value As Field)
				_Obra_Proc = Value
			End Set
		End Property

		Public Property User_Proc() As Field
			Get
				Return _User_Proc
			End Get
			Set(ByVal Value As Field)
				_User_Proc = Value
			End Set
		End Property

		Public Property CodForn_Proc() As Field
			Get
				Return _CodForn_Proc
			End Get
			Set(ByVal Value As Field)
				_CodForn_Proc = Value
			End Set
		End Property

		Public Property Data_Proc() As Field
			Get
				Return _Data_Proc
			End Get
			Set(ByVal Value As Field)
				_Data_Proc = Value
			End Set
		End Property

		Public Property NumCot_Proc() As Field
			Get
				Return _NumCot_Proc
			End Get
			Set(ByVal Value As Field)
				_NumCot_Proc = Value
			End Set
		End Property

		Public Property TipoDoc_Proc() As Field
			Get
				Return _TipoDoc_Proc
			End Get
			Set(ByVal Value As Field)
				_TipoDoc_Proc = Value
			End Set
		End Property

		Public Property IntExt_Proc() As Field
			Get
				Return _IntExt_Proc
			End Get
			Set(ByVal Value As Field)
				_IntExt_Proc = Value
			End Set
		End Property

		Public Property ObrFiscal_Proc() As Field
			Get
				Return _ObrFiscal_Proc
			End Get
			Set(ByVal Value As Field)
				_ObrFiscal_Proc = Value
			End Set
		End Property

		Public Property Contato_Proc() As Field
			Get
				Return _Contato_Proc
			End Get
			Set(ByVal Value As Field)
				_Contato_Proc = Value
			End Set
		End Property

		Public Property CodMed_Proc() As Field
			Get
				Return _CodMed_Proc
			End Get
			Set(ByVal Value As Field)
				_CodMed_Proc = Value
			End Set
		End Property

		Public Property EmpPaga_Proc() As Field
			Get
				Return _EmpPaga_Proc
			End Get
			Set(ByVal Value As Field)
				_EmpPaga_Proc = Value
			End Set
		End Property

		Public Property EmpFatura_Proc() As Field
			Get
				Return _EmpFatura_Proc
			End Get
			Set(ByVal Value As Field)
				_EmpFatura_Proc = Value
			End Set
		End Property

		Public Property Contrato_Proc() As Field
			Get
				Return _Contrato_Proc
			End Get
			Set(ByVal Value As Field)
				_Contrato_Proc = Value
			End Set
		End Property

		Public Property OrdemCompra_Proc() As Field
			Get
				Return _OrdemCompra_Proc
			End Get
			Set(ByVal Value As Field)
				_OrdemCompra_Proc = Value
			End Set
		End Property

		Public Property CategProc_proc() As Field
			Get
				Return _CategProc_proc
			End Get
			Set(ByVal Value As Field)
				_CategProc_proc = Value
			End Set
		End Property

		Public Property Anexos_proc() As Field
			Get
				Return _Anexos_proc
			End Get
			Set(ByVal Value As Field)
				_Anexos_proc = Value
			End Set
		End Property

		Public Property NumEnt_Proc() As Field
			Get
				Return _NumEnt_Proc
			End Get
			Set(ByVal Value As Field)
				_NumEnt_Proc = Value
			End Set
		End Property
	End Class

End Class
