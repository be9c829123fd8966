' Maps rows of the ItensOrdemCompra table onto an SqlClientEntity. Typed properties read and write
' the current recordset row through the base accessors, and the s_ properties wrap them with text
' conversion and an empty-string-means-NULL rule. Rows load through LoadAll or LoadByPrimaryKey,
' and the base class saves them through the insert, update and delete command builders, which take
' their parameters from the nested Parameters class. ItensOrdemCompraInfo objects carry rows in
' and out: AddNew, Insert and Alter validate one and then copy or forward it, GetInfoData copies
' the current row back out, and Delete removes a row in the database and in the loaded recordset.
' The nested Where, Aggregate and Joins helpers register conditions on the base Query object and
' cache one per column until reset.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL


''' <summary>
''' Base entity for table ItensOrdemCompra, keyed by Empresa_Ioc, Obra_Ioc, NumeroOC_Ioc, Item_Ioc
''' and CodInsumo_Ioc. Each column appears in the typed and s_ properties, Parameters, both column
''' name classes, MyFields, CreateParameters, GetInfoData, AddNew and the where, aggregate and join
''' tear-offs. A new column has to be added to all of them.
''' </summary>
Public MustInherit Class _ItensOrdemCompra
    Inherits SqlClientEntity

   ''' <summary>
   ''' QuerySource is the table name used by every statement and filter built in this class, so it
   ''' is set before anything can load.
   ''' </summary>
   Public Sub New() 
        Me.QuerySource = "ItensOrdemCompra"
   End Sub

    ''' <summary>
    ''' Only forwards to the base. The AddNew overload that takes an info object calls MyBase.AddNew
    ''' directly, so code placed here would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
 
	
	''' <summary>
	''' Passes no parameter list and does not bracket the table name, unlike LoadByPrimaryKey. The
	''' Boolean returned is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Unfiltered: loads every column of every row in the table.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		
	End Function

	''' <summary>
	''' The key columns are bound as parameters. The WHERE text itself comes from
	''' GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodInsumo_Ioc As String, ByVal Empresa_Ioc As Int16, ByVal Item_Ioc As Int32, ByVal NumeroOC_Ioc As Int32, ByVal Obra_Ioc As String) As Boolean

		' Keys are Parameter objects read from the Parameters class, and values are the method
		' arguments. The same dictionary feeds both CriaDeclaracaoParametros and LoadFromSql, so
		' the declaration text and the bound values come from one source.
		Dim parms As New ListDictionary()
        Dim primaryKey As String = ""

		' The five values go in the order Empresa, Obra, NumeroOC, Item, CodInsumo, the same order
		' GetDeleteCommand appends its key parameters. This is not the order of this method's
		' arguments, so keep this sequence when editing.
		parms.Add(_ItensOrdemCompra.Parameters.Empresa_Ioc, Empresa_Ioc)
		parms.Add(_ItensOrdemCompra.Parameters.Obra_Ioc, Obra_Ioc)
		parms.Add(_ItensOrdemCompra.Parameters.NumeroOC_Ioc, NumeroOC_Ioc)
		parms.Add(_ItensOrdemCompra.Parameters.Item_Ioc, Item_Ioc)
		parms.Add(_ItensOrdemCompra.Parameters.CodInsumo_Ioc, CodInsumo_Ioc)

        ' The declaration text is placed in front of the SELECT, the same pattern GetDeleteCommand
        ' uses for its DELETE.
        Dim strSQLSELECT As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' primaryKey is still empty when this line runs, so it adds nothing here. The key
        ' condition reaches the SQL only through the GetWherePrimaryKey text appended in the
        ' return below. Moving the next line above this one would put the condition into the
        ' statement twice.
        strSQLSELECT = strSQLSELECT & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & primaryKey
        primaryKey = Me.GetWherePrimaryKey()
        ' The key text is appended only here, after GetWherePrimaryKey has filled primaryKey. The
        ' method returns whatever LoadFromSql reports for the combined statement and the five
        ' bound values.
        Return MyBase.LoadFromSql(strSQLSELECT & primaryKey, parms)
		
	End Function

    ''' <summary>
    ''' A COM-visible copy of the ColumnNames constants, created on first call and then reused.
    ''' ColumnNames itself is hidden from COM, so both classes must list the same names.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensOrdemCompraColumnNames
        ' Lazy creation. The first call builds the instance and every later call on this entity
        ' returns that same object.
        If _ColumnNamesCOM Is Nothing Then
            _ColumnNamesCOM = New ItensOrdemCompraColumnNames()
        End If
        Return _ColumnNamesCOM
    End Function

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called, and is then shared by all later calls on
    ''' this entity.
    ''' </summary>
    Private _ColumnNamesCOM As ItensOrdemCompraColumnNames

	''' <summary>
	''' Each typed property passes its MyFields slot and its ColumnNames constant to GetField, then
	''' uses the base accessor for its type. This column is read as Short, which matches the Int16
	''' property and the SmallInt parameter; keep all three in step when the column type changes.
	''' </summary>
	Public Overridable Property Empresa_Ioc As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Ioc, ColumnNames.Empresa_Ioc))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_Ioc, ColumnNames.Empresa_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' A string key column. ValidaDadosNotNull rejects Nothing here for info objects, but this
	''' setter itself passes any value to SetString unchecked.
	''' </summary>
	Public Overridable Property Obra_Ioc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_Ioc, ColumnNames.Obra_Ioc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_Ioc, ColumnNames.Obra_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' Read and written as Integer, matching the Int parameter declared for this column in
	''' Parameters.
	''' </summary>
	Public Overridable Property NumeroOC_Ioc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumeroOC_Ioc, ColumnNames.NumeroOC_Ioc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumeroOC_Ioc, ColumnNames.NumeroOC_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' Item_Ioc is the fourth key column in every parameter list of this class, but it is the third
	''' argument of LoadByPrimaryKey and Delete, which take the keys alphabetically.
	''' </summary>
	Public Overridable Property Item_Ioc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Item_Ioc, ColumnNames.Item_Ioc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Item_Ioc, ColumnNames.Item_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' The last key column in parameter order and the first argument of LoadByPrimaryKey and
	''' Delete. Together with Obra_Ioc it is one of the two string keys that ValidaDadosNotNull
	''' checks for Nothing.
	''' </summary>
	Public Overridable Property CodInsumo_Ioc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodInsumo_Ioc, ColumnNames.CodInsumo_Ioc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodInsumo_Ioc, ColumnNames.CodInsumo_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' First of the data columns. AddNew(info) and GetInfoData test it for NULL before touching
	''' this getter, so a NULL value never goes through GetString on those paths.
	''' </summary>
	Public Overridable Property Unidade_Ioc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Unidade_Ioc, ColumnNames.Unidade_Ioc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Unidade_Ioc, ColumnNames.Unidade_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' Read as Double. Its parameter uses UAUADODB.DataTypeEnum.adDouble rather than a SqlDbType
	''' value, so a type change must be made in both places.
	''' </summary>
	Public Overridable Property Qtde_Ioc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_Ioc, ColumnNames.Qtde_Ioc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_Ioc, ColumnNames.Qtde_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' A Double column like Qtde_Ioc. It is copied between entity and info object only when it is
	''' not NULL.
	''' </summary>
	Public Overridable Property Preco_Ioc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_Ioc, ColumnNames.Preco_Ioc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_Ioc, ColumnNames.Preco_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' The only data column read as Integer. Its parameter is declared Int, the same as the
	''' NumeroOC_Ioc and Item_Ioc keys.
	''' </summary>
	Public Overridable Property Cotacao_Ioc As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cotacao_Ioc, ColumnNames.Cotacao_Ioc))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Cotacao_Ioc, ColumnNames.Cotacao_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' A string data column. Its parameter is declared NText, unlike the VarChar key and unit
	''' columns.
	''' </summary>
	Public Overridable Property ObsInsumo_Ioc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObsInsumo_Ioc, ColumnNames.ObsInsumo_Ioc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObsInsumo_Ioc, ColumnNames.ObsInsumo_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' Double column, copied with a NULL check in both AddNew(info) and GetInfoData.
	''' </summary>
	Public Overridable Property QtdeTrans_Ioc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeTrans_Ioc, ColumnNames.QtdeTrans_Ioc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeTrans_Ioc, ColumnNames.QtdeTrans_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' The last column that AddNew(info) and GetInfoData copy with a NULL check. The four tax
	''' columns after it are copied unconditionally.
	''' </summary>
	Public Overridable Property QtdeAMais_Ioc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeAMais_Ioc, ColumnNames.QtdeAMais_Ioc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.QtdeAMais_Ioc, ColumnNames.QtdeAMais_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' This and the next three tax columns are copied without a NULL check in AddNew(info) and
	''' GetInfoData, so their getters run even when the column is NULL.
	''' </summary>
	Public Overridable Property ValorIpi_Ioc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorIpi_Ioc, ColumnNames.ValorIpi_Ioc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorIpi_Ioc, ColumnNames.ValorIpi_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' Its parameter passes 8 where the other Double value columns pass 18. Keep that argument in
	''' step with the column definition when either changes.
	''' </summary>
	Public Overridable Property PorcIpi_Ioc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcIpi_Ioc, ColumnNames.PorcIpi_Ioc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcIpi_Ioc, ColumnNames.PorcIpi_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' Same 8 argument in its parameter as PorcIpi_Ioc, and copied unconditionally like the other
	''' tax columns.
	''' </summary>
	Public Overridable Property PorcIcms_Ioc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcIcms_Ioc, ColumnNames.PorcIcms_Ioc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcIcms_Ioc, ColumnNames.PorcIcms_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' The last column in CreateParameters, and so the last column and placeholder in the generated
	''' INSERT.
	''' </summary>
	Public Overridable Property ValorIcms_Ioc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorIcms_Ioc, ColumnNames.ValorIcms_Ioc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorIcms_Ioc, ColumnNames.ValorIcms_Ioc), Value)
		End Set
	End Property

	''' <summary>
	''' In the s_ properties an empty string stands for NULL in both directions. Reading a NULL
	''' column gives "", and assigning "" sets the column to NULL. Any other text is converted and
	''' stored through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_Ioc As String
		Get
			' The NULL test runs first, so GetShortAsString is only reached for a non-NULL value.
			If MyBase.IsColumnNull(ColumnNames.Empresa_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Ioc, ColumnNames.Empresa_Ioc))
		End Get
		Set(ByVal Value As String)
			' VB compares strings so that Nothing equals String.Empty, so assigning Nothing also
			' sets the column to NULL. Only an exact empty string takes this branch, so " " goes
			' to SetShortAsString.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_Ioc)
			Else
				' The converted value is stored through the typed property, so it uses the same
				' GetField and SetShort path as a direct assignment.
				Me.Empresa_Ioc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because "" means NULL here, an empty Obra_Ioc cannot be stored through this property. The
	''' typed Obra_Ioc property takes the string as given.
	''' </summary>
	Public Overridable Property s_Obra_Ioc As String
		Get
			' The same NULL-first read as the numeric s_ properties, so a NULL key column reads as
			' "".
			If MyBase.IsColumnNull(ColumnNames.Obra_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Ioc, ColumnNames.Obra_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obra_Ioc)
			Else
				' SetStringAsString runs before the typed setter. Text reaches the column only
				' through that conversion.
				Me.Obra_Ioc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumeroOC_Ioc As String
		Get
			' NULL reads as "", so a caller cannot tell NULL from an empty string through this
			' property. That only matters for the string columns, since an integer has no empty
			' text.
			If MyBase.IsColumnNull(ColumnNames.NumeroOC_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumeroOC_Ioc, ColumnNames.NumeroOC_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumeroOC_Ioc)
			Else
				' Conversion goes through SetIntegerAsString, and the typed NumeroOC_Ioc property
				' then stores the result as Integer.
				Me.NumeroOC_Ioc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_Ioc As String
		Get
			' Same pattern as s_NumeroOC_Ioc: NULL gives "", any other value gives the integer as
			' text.
			If MyBase.IsColumnNull(ColumnNames.Item_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Item_Ioc, ColumnNames.Item_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Item_Ioc)
			Else
				' An empty Value never gets here, so SetIntegerAsString is only asked to convert
				' non-empty text.
				Me.Item_Ioc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' As with the other key columns, assigning "" here sets the key column to NULL.
	''' </summary>
	Public Overridable Property s_CodInsumo_Ioc As String
		Get
			' NULL reads as "", the same result an empty stored code would give.
			If MyBase.IsColumnNull(ColumnNames.CodInsumo_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodInsumo_Ioc, ColumnNames.CodInsumo_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodInsumo_Ioc)
			Else
				' Non-empty text is converted and then stored through CodInsumo_Ioc.
				Me.CodInsumo_Ioc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Unidade_Ioc As String
		Get
			' NULL reads as "". An empty stored unit reads as "" too, so the two cannot be told
			' apart here.
			If MyBase.IsColumnNull(ColumnNames.Unidade_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(fields.Unidade_Ioc, ColumnNames.Unidade_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Unidade_Ioc)
			Else
				' Passing "" sets NULL instead of storing an empty unit. Use Unidade_Ioc to store
				' an empty string.
				Me.Unidade_Ioc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Qtde_Ioc As String
		Get
			' NULL becomes "". Otherwise GetDoubleAsString turns the stored Double into text.
			If MyBase.IsColumnNull(ColumnNames.Qtde_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_Ioc, ColumnNames.Qtde_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Qtde_Ioc)
			Else
				' SetDoubleAsString converts the text and Qtde_Ioc stores the Double. For example,
				' "" sets NULL and any non-empty text goes to conversion.
				Me.Qtde_Ioc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Preco_Ioc As String
		Get
			' Same NULL-first read as the other Double columns.
			If MyBase.IsColumnNull(ColumnNames.Preco_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_Ioc, ColumnNames.Preco_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Preco_Ioc)
			Else
				' Stored through Preco_Ioc after conversion, so it uses the same field slot and
				' accessor as a direct assignment.
				Me.Preco_Ioc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cotacao_Ioc As String
		Get
			' The integer data column follows the same NULL-to-"" rule as the integer keys.
			If MyBase.IsColumnNull(ColumnNames.Cotacao_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cotacao_Ioc, ColumnNames.Cotacao_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Cotacao_Ioc)
			Else
				' Converted with SetIntegerAsString, matching the Integer type of Cotacao_Ioc.
				Me.Cotacao_Ioc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObsInsumo_Ioc As String
		Get
			' NULL reads as "" for the NText-declared column as well.
			If MyBase.IsColumnNull(ColumnNames.ObsInsumo_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsInsumo_Ioc, ColumnNames.ObsInsumo_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObsInsumo_Ioc)
			Else
				' Assigning "" here sets NULL rather than an empty observation.
				Me.ObsInsumo_Ioc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeTrans_Ioc As String
		Get
			' NULL gives "". Otherwise the Double comes back as text.
			If MyBase.IsColumnNull(ColumnNames.QtdeTrans_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeTrans_Ioc, ColumnNames.QtdeTrans_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QtdeTrans_Ioc)
			Else
				' Converted and then stored through QtdeTrans_Ioc.
				Me.QtdeTrans_Ioc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeAMais_Ioc As String
		Get
			' Same NULL-first read as the other Double columns.
			If MyBase.IsColumnNull(ColumnNames.QtdeAMais_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeAMais_Ioc, ColumnNames.QtdeAMais_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QtdeAMais_Ioc)
			Else
				' Non-empty text is converted with SetDoubleAsString before storing.
				Me.QtdeAMais_Ioc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorIpi_Ioc As String
		Get
			' Through this property a NULL tax value reads as "". AddNew(info) and GetInfoData do
			' not check this column for NULL.
			If MyBase.IsColumnNull(ColumnNames.ValorIpi_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorIpi_Ioc, ColumnNames.ValorIpi_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorIpi_Ioc)
			Else
				' "" sets NULL. Any other text is converted and stored as Double.
				Me.ValorIpi_Ioc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcIpi_Ioc As String
		Get
			' NULL reads as "". Otherwise the Double percentage is returned as text.
			If MyBase.IsColumnNull(ColumnNames.PorcIpi_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcIpi_Ioc, ColumnNames.PorcIpi_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.PorcIpi_Ioc)
			Else
				' Converted and then stored through PorcIpi_Ioc.
				Me.PorcIpi_Ioc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcIcms_Ioc As String
		Get
			' Same NULL-first read as PorcIpi_Ioc.
			If MyBase.IsColumnNull(ColumnNames.PorcIcms_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcIcms_Ioc, ColumnNames.PorcIcms_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.PorcIcms_Ioc)
			Else
				' Stored through PorcIcms_Ioc after conversion.
				Me.PorcIcms_Ioc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorIcms_Ioc As String
		Get
			' The last s_ property. It follows the same NULL-to-"" rule as all the others.
			If MyBase.IsColumnNull(ColumnNames.ValorIcms_Ioc) Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorIcms_Ioc, ColumnNames.ValorIcms_Ioc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorIcms_Ioc)
			Else
				' "" sets NULL. Other text is converted and stored through ValorIcms_Ioc.
				Me.ValorIcms_Ioc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' One WhereClause per entity, created on first access to Where.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Because the clause object is kept, its cached per-column conditions persist across reads of
	''' Where until WhereClauseReset is called.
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
	''' One AggregateClause per entity, created on first access to Aggregate.
	''' </summary>
	Private _aggregateClause As AggregateClause = nothing
	''' <summary>
	''' Kept like Where, so the per-column aggregate parameters cached in it survive across reads
	''' until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

	''' <summary>
	''' A new command is built on each call. The column list and the "?" placeholders come from the
	''' same parameter collection.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        Dim sbInsertSQL As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sbParamSQL As System.Text.StringBuilder = New System.Text.StringBuilder()

		' adCmdText makes the command run the text built below as plain SQL.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The insert and update texts are both derived from this collection. A new column needs
		' its parameter appended in CreateParameters to be written at all.
		Me.CreateParameters(cmd)

        ' The column list and the placeholders come from the same parameter collection, so the nth
        ' "?" always binds the nth parameter. With two parameters the texts would be
        ' "[Empresa_Ioc],[Obra_Ioc]," and "?,?," before trimming.
        For Each p As UAUADODB.Parameter In cmd.Parameters

            ' Columns are bracketed so names are quoted the same way QuerySource is quoted in the
            ' INSERT text.
            sbInsertSQL.Append("[")
            ' The column name is taken from the parameter name without "@". Each parameter name
            ' must therefore be "@" followed by the exact column name.
            sbInsertSQL.Append(p.Name.Replace("@", ""))
            sbInsertSQL.Append("],")

            ' One placeholder per parameter, appended in the same iteration as its column, which
            ' keeps the counts equal. Sixteen parameters give sixteen "?".
            sbParamSQL.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends sixteen parameters, so neither builder is empty here; with none, the length
        ' would be -1 and the call would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbInsertSQL.ToString(0, sbInsertSQL.Length - 1), sbParamSQL.ToString(0, sbParamSQL.Length - 1))

        ' The caller receives both the parameters and the text. Values are bound to the parameters
        ' elsewhere.
        Return cmd

	End Function

	''' <summary>
	''' Uses the same sixteen parameters as insert, keys first, and leaves the SQL text to the base
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		' The same plain-text command type as insert and delete.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' This must run before GetSQLUpdate, because the update text is built from cmd.Parameters
		' and would see an empty collection otherwise.
		Me.CreateParameters(cmd)

		' Whatever text GetSQLUpdate returns for the parameter collection becomes the command text
		' unchanged.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Unlike insert and update, this command carries only the key parameters, so data column
	''' values play no part in the delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sbDeleteSQL As System.Text.StringBuilder = New System.Text.StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		' Plain text command, matching the other two builders.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the five key columns, in the same order as in CreateParameters and
		' LoadByPrimaryKey.
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Empresa_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Obra_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.NumeroOC_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Item_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.CodInsumo_Ioc)

		' The text from CriaDeclaracaoParametros comes first, and the DELETE statement is appended
		' after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE text comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses, so
		' load and delete match rows on the same key condition.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		' Returns the key parameters with the combined declaration and DELETE text.
		Return cmd

	End Function

	''' <summary>
	''' Sixteen parameters, five key columns first and then the data columns in table order. Insert
	''' and update depend on this list alone.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' The first five appends are the key columns in the order shared with GetDeleteCommand and
		' LoadByPrimaryKey.
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Empresa_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Obra_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.NumeroOC_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Item_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.CodInsumo_Ioc)
		' From here on are the eleven data columns. Their order sets the column order of the
		' INSERT.
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Unidade_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Qtde_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Preco_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.Cotacao_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.ObsInsumo_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.QtdeTrans_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.QtdeAMais_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.ValorIpi_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.PorcIpi_Ioc)
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.PorcIcms_Ioc)
		' The last append. Adding a column means a new Append here and a matching property in
		' Parameters whose name is "@" plus the exact column name.
		cmd.Parameters.Append(_ItensOrdemCompra.Parameters.ValorIcms_Ioc)

	End Sub

	''' <summary>
	''' These five names are also the argument order of LoadByPrimaryKey and Delete, which take the
	''' keys alphabetically too.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
 
		' Listed alphabetically, which differs from the order the key parameters are appended
		' elsewhere. Do not pair these names with parameters by position.
		return New String() {"CodInsumo_Ioc", "Empresa_Ioc", "Item_Ioc", "NumeroOC_Ioc", "Obra_Ioc"}
	
	End Function
	
	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. An Index
	''' at or past RowCount steps over every row and ends on the last row. Zero or a negative Index
	''' leaves the cursor on the first row. With RowCount 3: Index 2 makes two MoveNext calls and
	''' lands on the third row, while Index 5 makes two calls and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' Edge case: with RowCount 0, Index 0 takes this branch and the loop runs from 0 to -2,
		' that is, zero times, so only Rewind happens.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' The loop runs RowCount - 1 times. With RowCount 1 it runs from 0 to -1, zero times,
			' and the cursor stays on the only row.
			For itera as Integer = 0 to Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf (Index <= 0) Then
			' Zero and negatives share this branch: the cursor ends on the first row with no
			' MoveNext.
			Me.Rewind()
		Else
			Me.Rewind()
			' Index is zero-based. Index 1 makes one MoveNext and lands on the second row.
			For itera as Integer = 0 to Index - 1
				Me.MoveNext()
			Next				
		End If
	End Sub

	''' <summary>
	''' Stays Nothing until Joins is first read. Only then is a proxy created and handed to the
	''' query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is passed to Query only on first access. Later reads return the same object, so
	''' joins added through it are the ones the query sees.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The check makes SetJoins run once per entity. Later reads hand back the stored proxy
            ' without touching the query again.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' The proxy is registered before it is returned, so joins added on the first use
                ' are already visible to the query.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

	''' <summary>
	''' The single validation step for AddNew(info), Insert and Alter. It only runs
	''' ValidaDadosNotNull.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensOrdemCompraInfo As ItensOrdemCompraInfo)
		' Catch and Throw rethrows the same exception with its stack intact, so validation errors
		' reach the caller unchanged.
		Try
			ValidaDadosNotNull(objItensOrdemCompraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodInsumo_Ioc As String, ByVal Empresa_Ioc As Int16, ByVal Item_Ioc As Int32, ByVal NumeroOC_Ioc As Int32, ByVal Obra_Ioc As String)
	End Sub

	''' <summary>
	''' Only Obra_Ioc and CodInsumo_Ioc are checked; the other key columns are value types and
	''' cannot be Nothing. An empty string passes, because only Nothing is rejected. With both
	''' missing, the field list passed on is "Obra_Ioc,CodInsumo_Ioc,", trailing comma included.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensOrdemCompraInfo As ItensOrdemCompraInfo)
		' Accumulates the names of the failed checks so one exception can report both fields at
		' once.
		Dim camposInvalidos As String = ""
		Try
			' If the info object itself is Nothing, this member access throws a
			' NullReferenceException, which is rethrown rather than reported as an invalid field.
			If objItensOrdemCompraInfo.Obra_Ioc Is Nothing Then
				camposInvalidos &= "Obra_Ioc,"
			End If
			' Checked independently of Obra_Ioc, so a missing CodInsumo_Ioc alone gives
			' "CodInsumo_Ioc,".
			If objItensOrdemCompraInfo.CodInsumo_Ioc Is Nothing Then
				camposInvalidos &= "CodInsumo_Ioc,"
			End If
			' Any non-empty list throws. The exception gets the list with its trailing comma.
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			' The bare Throw keeps the original stack, so callers see ExceptionValoresInvalidos as
			' raised above.
			Throw
		End Try
	End Sub

	''' <summary>
	''' If rows are loaded and the key lookup does not end at EOF, the found row is overwritten
	''' instead of a second row with the same key being added. With no rows loaded, a new row is
	''' always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensOrdemCompraInfo As ItensOrdemCompraInfo)
		' Validation comes first, so an info object missing a string key changes neither the
		' cursor nor the row count.
		Try
			ValidaDados(objItensOrdemCompraInfo)
			' FindByPrimaryKey is only called when rows are loaded. With none loaded, AddNew runs
			' directly.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItensOrdemCompraInfo)
				' EOF after the lookup means no loaded row has this key, so a new row is added.
				' Otherwise the found row becomes the target of the assignments.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The five key columns are copied without a NULL check. The two string keys have
			' passed ValidaDados, so they are not Nothing, though an empty string is allowed.
			Me.Empresa_Ioc = objItensOrdemCompraInfo.Empresa_Ioc
			Me.Obra_Ioc = objItensOrdemCompraInfo.Obra_Ioc
			Me.NumeroOC_Ioc = objItensOrdemCompraInfo.NumeroOC_Ioc
			Me.Item_Ioc = objItensOrdemCompraInfo.Item_Ioc
			Me.CodInsumo_Ioc = objItensOrdemCompraInfo.CodInsumo_Ioc
			' For these columns a NULL in the source is carried over as NULL instead of being read
			' through the typed getter.
			If objItensOrdemCompraInfo.IsColumnNull(objItensOrdemCompraInfo.ColumnNames().Unidade_Ioc) Then
				MyBase.SetColumnNull(objItensOrdemCompraInfo.ColumnNames().Unidade_Ioc)
			Else
				Me.Unidade_Ioc = objItensOrdemCompraInfo.Unidade_Ioc
			End If
			If objItensOrdemCompraInfo.IsColumnNull(objItensOrdemCompraInfo.ColumnNames().Qtde_Ioc) Then
				MyBase.SetColumnNull(objItensOrdemCompraInfo.ColumnNames().Qtde_Ioc)
			Else
				Me.Qtde_Ioc = objItensOrdemCompraInfo.Qtde_Ioc
			End If
			If objItensOrdemCompraInfo.IsColumnNull(objItensOrdemCompraInfo.ColumnNames().Preco_Ioc) Then
				MyBase.SetColumnNull(objItensOrdemCompraInfo.ColumnNames().Preco_Ioc)
			Else
				Me.Preco_Ioc = objItensOrdemCompraInfo.Preco_Ioc
			End If
			If objItensOrdemCompraInfo.IsColumnNull(objItensOrdemCompraInfo.ColumnNames().Cotacao_Ioc) Then
				MyBase.SetColumnNull(objItensOrdemCompraInfo.ColumnNames().Cotacao_Ioc)
			Else
				Me.Cotacao_Ioc = objItensOrdemCompraInfo.Cotacao_Ioc
			End If
			If objItensOrdemCompraInfo.IsColumnNull(objItensOrdemCompraInfo.ColumnNames().ObsInsumo_Ioc) Then
				MyBase.SetColumnNull(objItensOrdemCompraInfo.ColumnNames().ObsInsumo_Ioc)
			Else
				Me.ObsInsumo_Ioc = objItensOrdemCompraInfo.ObsInsumo_Ioc
			End If
			If objItensOrdemCompraInfo.IsColumnNull(objItensOrdemCompraInfo.ColumnNames().QtdeTrans_Ioc) Then
				MyBase.SetColumnNull(objItensOrdemCompraInfo.ColumnNames().QtdeTrans_Ioc)
			Else
				Me.QtdeTrans_Ioc = objItensOrdemCompraInfo.QtdeTrans_Ioc
			End If
			If objItensOrdemCompraInfo.IsColumnNull(objItensOrdemCompraInfo.ColumnNames().QtdeAMais_Ioc) Then
				MyBase.SetColumnNull(objItensOrdemCompraInfo.ColumnNames().QtdeAMais_Ioc)
			Else
				Me.QtdeAMais_Ioc = objItensOrdemCompraInfo.QtdeAMais_Ioc
			End If
			' The four tax columns are copied without a null check, unlike the columns above.
			Me.ValorIpi_Ioc = objItensOrdemCompraInfo.ValorIpi_Ioc
			Me.PorcIpi_Ioc = objItensOrdemCompraInfo.PorcIpi_Ioc
			Me.PorcIcms_Ioc = objItensOrdemCompraInfo.PorcIcms_Ioc
			Me.ValorIcms_Ioc = objItensOrdemCompraInfo.ValorIcms_Ioc
		Catch ex As Exception
			' Bare rethrow. A failure partway through the copy leaves the columns assigned before
			' it in place on the current row.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before MyBase.Insert, so a missing Obra_Ioc or CodInsumo_Ioc stops the call
	''' first.
	''' </summary>
	Public Overloads Sub Insert(ByVal objItensOrdemCompraInfo As ItensOrdemCompraInfo)
		' Validation runs before anything reaches the base class.
		Try
			ValidaDados(objItensOrdemCompraInfo)
			' The info object is handed to the base Insert as is. How its values reach the command
			' parameters is decided there.
			MyBase.Insert(objItensOrdemCompraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same check as Insert, run before MyBase.Alter is called.
	''' </summary>
	Public Overloads Sub Alter(ByVal objItensOrdemCompraInfo As ItensOrdemCompraInfo)
		' Same validation as Insert, so Alter also rejects a Nothing Obra_Ioc or CodInsumo_Ioc.
		Try
			ValidaDados(objItensOrdemCompraInfo)
			' Forwards the validated info object to the base Alter.
			MyBase.Alter(objItensOrdemCompraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the key columns and hands it to the other overload. The
	''' data columns stay unset.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodInsumo_Ioc As String, ByVal Empresa_Ioc As Int16, ByVal Item_Ioc As Int32, ByVal NumeroOC_Ioc As Int32, ByVal Obra_Ioc As String)
		' The arguments arrive in alphabetical key order. They are assigned to the info object by
		' name, so their order does not matter past this point.
		Try
			ValidaDELETE(CodInsumo_Ioc, Empresa_Ioc, Item_Ioc, NumeroOC_Ioc, Obra_Ioc)
			' Only the five key columns are set on this info object. It then goes through the same
			' path as a caller-built info object.
			Dim objItensOrdemCompraInfo As New ItensOrdemCompraInfo()
			objItensOrdemCompraInfo.Empresa_Ioc = Empresa_Ioc
			objItensOrdemCompraInfo.Obra_Ioc = Obra_Ioc
			objItensOrdemCompraInfo.NumeroOC_Ioc = NumeroOC_Ioc
			objItensOrdemCompraInfo.Item_Ioc = Item_Ioc
			objItensOrdemCompraInfo.CodInsumo_Ioc = CodInsumo_Ioc
			' Calls the overload that takes an info object, which does both the database delete
			' and the local removal.
			Delete(objItensOrdemCompraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Besides MyBase.Delete, the matching row is also removed from the loaded recordset and the
	''' change accepted. Nothing is done locally when no rows are loaded.
	''' </summary>
	Public Overloads Sub Delete(ByVal objItensOrdemCompraInfo As ItensOrdemCompraInfo)
		Dim objItensOrdemCompra As New ItensOrdemCompra()
		Try
			ValidaDELETE(objItensOrdemCompraInfo.CodInsumo_Ioc, objItensOrdemCompraInfo.Empresa_Ioc, objItensOrdemCompraInfo.Item_Ioc, objItensOrdemCompraInfo.NumeroOC_Ioc, objItensOrdemCompraInfo.Obra_Ioc)
			' The database delete runs before any local work. If it throws, the loaded recordset
			' and cursor are left as they were.
			MyBase.Delete(objItensOrdemCompraInfo)
			' With no rows loaded there is nothing to remove locally, and the position and filter
			' are not saved either.
			If MyBase.RowCount <> 0 Then
				' The lookup below repositions the cursor. The current position and filter are
				' saved here and restored after the local delete, so the caller's view is
				' unchanged.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh object holding only the five key columns is used for the lookup, so the
				' data columns play no part in finding the row.
				Dim objChave As New ItensOrdemCompraInfo()
				objChave.Empresa_Ioc = objItensOrdemCompraInfo.Empresa_Ioc
				objChave.Obra_Ioc = objItensOrdemCompraInfo.Obra_Ioc
				objChave.NumeroOC_Ioc = objItensOrdemCompraInfo.NumeroOC_Ioc
				objChave.Item_Ioc = objItensOrdemCompraInfo.Item_Ioc
				objChave.CodInsumo_Ioc = objItensOrdemCompraInfo.CodInsumo_Ioc
				MyBase.FindByPrimaryKey(objChave)
				' EOF means the row was not in the loaded set, for example when it was filtered
				' out or never loaded, and the recordset is left untouched.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' adAffectCurrent limits the delete to the row the lookup positioned on.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting only the current row's change keeps this local removal from being
					' sent to the database again as a pending delete.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a row was found, so every path that saved the position
				' restores it.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Returns a new info object on every call. Changing it does not change the loaded row.
	''' </summary>
	Public Function GetInfoData() As ItensOrdemCompraInfo
		Dim objItensOrdemCompraInfo As New ItensOrdemCompraInfo()
		' Fields are copied only when there is a current row, that is, when the recordset is at
		' neither BOF nor EOF. Otherwise a blank info object is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' The key columns are copied without a NULL check.
			objItensOrdemCompraInfo.Empresa_Ioc = Me.Empresa_Ioc
			objItensOrdemCompraInfo.Obra_Ioc = Me.Obra_Ioc
			objItensOrdemCompraInfo.NumeroOC_Ioc = Me.NumeroOC_Ioc
			objItensOrdemCompraInfo.Item_Ioc = Me.Item_Ioc
			objItensOrdemCompraInfo.CodInsumo_Ioc = Me.CodInsumo_Ioc
			' A NULL column is skipped, so the info field keeps whatever value a new
			' ItensOrdemCompraInfo starts with.
			If Not MyBase.IsColumnNull(ColumnNames.Unidade_Ioc) Then
				objItensOrdemCompraInfo.Unidade_Ioc = Me.Unidade_Ioc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Qtde_Ioc) Then
				objItensOrdemCompraInfo.Qtde_Ioc = Me.Qtde_Ioc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Preco_Ioc) Then
				objItensOrdemCompraInfo.Preco_Ioc = Me.Preco_Ioc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Cotacao_Ioc) Then
				objItensOrdemCompraInfo.Cotacao_Ioc = Me.Cotacao_Ioc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ObsInsumo_Ioc) Then
				objItensOrdemCompraInfo.ObsInsumo_Ioc = Me.ObsInsumo_Ioc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.QtdeTrans_Ioc) Then
				objItensOrdemCompraInfo.QtdeTrans_Ioc = Me.QtdeTrans_Ioc
			End If
			If Not MyBase.IsColumnNull(ColumnNames.QtdeAMais_Ioc) Then
				objItensOrdemCompraInfo.QtdeAMais_Ioc = Me.QtdeAMais_Ioc
			End If
			' The four tax columns are read without a NULL check, the same way AddNew(info) writes
			' them.
			objItensOrdemCompraInfo.ValorIpi_Ioc = Me.ValorIpi_Ioc
			objItensOrdemCompraInfo.PorcIpi_Ioc = Me.PorcIpi_Ioc
			objItensOrdemCompraInfo.PorcIcms_Ioc = Me.PorcIcms_Ioc
			objItensOrdemCompraInfo.ValorIcms_Ioc = Me.ValorIcms_Ioc
		End If
		' On BOF or EOF the object comes back with every field at its initial value.
		Return objItensOrdemCompraInfo
	End Function

#Region "Parameters"
	''' <summary>
	''' Every read calls CriaADODBAParameter again; no instance is kept in this class. Names carry
	''' an "@" prefix that GetInsertCommand and AddJoinCondition strip to recover the column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters

		''' <summary>
		''' The "@" prefix is needed: GetInsertCommand strips it to get the INSERT column name.
		''' </summary>
		Public Shared ReadOnly Property Empresa_Ioc As UAUADODB.Parameter
			Get
				' SmallInt matches the Int16 type of the Empresa_Ioc property.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Ioc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_Ioc As UAUADODB.Parameter
			Get
				' VarChar with 5 as the third argument. CodInsumo_Ioc passes 10 and Unidade_Ioc
				' passes 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_Ioc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumeroOC_Ioc As UAUADODB.Parameter
			Get
				' Int matches the Int32 property. Item_Ioc and Cotacao_Ioc use the same
				' declaration.
				Return UAUADODBUtil.CriaADODBAParameter("@NumeroOC_Ioc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_Ioc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_Ioc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodInsumo_Ioc As UAUADODB.Parameter
			Get
				' The string key with the larger third argument, 10, against 5 for Obra_Ioc.
				Return UAUADODBUtil.CriaADODBAParameter("@CodInsumo_Ioc", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Unidade_Ioc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unidade_Ioc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_Ioc As UAUADODB.Parameter
			Get
				' The Double columns use an overload that takes a UAUADODB.DataTypeEnum value and
				' two numbers instead of a SqlDbType and one.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_Ioc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_Ioc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_Ioc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Cotacao_Ioc As UAUADODB.Parameter
			Get
				' Declared the same way as the Int key columns.
				Return UAUADODBUtil.CriaADODBAParameter("@Cotacao_Ioc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObsInsumo_Ioc As UAUADODB.Parameter
			Get
				' 1073741823 is 2^30 - 1, the largest character length SQL Server allows for
				' ntext.
				Return UAUADODBUtil.CriaADODBAParameter("@ObsInsumo_Ioc", System.Data.SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeTrans_Ioc As UAUADODB.Parameter
			Get
				' Same declaration as Qtde_Ioc, 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeTrans_Ioc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeAMais_Ioc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeAMais_Ioc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorIpi_Ioc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorIpi_Ioc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcIpi_Ioc As UAUADODB.Parameter
			Get
				' Passes 8 and 6. The value columns pass 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcIpi_Ioc", UAUADODB.DataTypeEnum.adDouble, 8, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcIcms_Ioc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcIcms_Ioc", UAUADODB.DataTypeEnum.adDouble, 8, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorIcms_Ioc As UAUADODB.Parameter
			Get
				' The last parameter property. Every column in CreateParameters has one here.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorIcms_Ioc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property


	End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Exposed to COM through ComClass. Each property returns the same text as the ColumnNames
    ''' constant of the same name.
    ''' </summary>
    <ComClass()>
    Public Class ItensOrdemCompraColumnNames
        ''' <summary>
        ''' Members have no access modifier, so they are Public by VB's default, which ComClass
        ''' needs in order to expose them.
        ''' </summary>
        ReadOnly Property Empresa_Ioc As String
            Get
                Return "Empresa_Ioc"
            End Get
        End Property

        ReadOnly Property Obra_Ioc As String
            Get
                Return "Obra_Ioc"
            End Get
        End Property

        ReadOnly Property NumeroOC_Ioc As String
            Get
                Return "NumeroOC_Ioc"
            End Get
        End Property

        ReadOnly Property Item_Ioc As String
            Get
                Return "Item_Ioc"
            End Get
        End Property

        ReadOnly Property CodInsumo_Ioc As String
            Get
                Return "CodInsumo_Ioc"
            End Get
        End Property

        ReadOnly Property Unidade_Ioc As String
            Get
                ' Returns the same text as the ColumnNames constant, kept separately because that
                ' class is hidden from COM.
                Return "Unidade_Ioc"
            End Get
        End Property

        ReadOnly Property Qtde_Ioc As String
            Get
                Return "Qtde_Ioc"
            End Get
        End Property

        ReadOnly Property Preco_Ioc As String
            Get
                Return "Preco_Ioc"
            End Get
        End Property

        ReadOnly Property Cotacao_Ioc As String
            Get
                Return "Cotacao_Ioc"
            End Get
        End Property

        ReadOnly Property ObsInsumo_Ioc As String
            Get
                Return "ObsInsumo_Ioc"
            End Get
        End Property

        ReadOnly Property QtdeTrans_Ioc As String
            Get
                Return "QtdeTrans_Ioc"
            End Get
        End Property

        ReadOnly Property QtdeAMais_Ioc As String
            Get
                Return "QtdeAMais_Ioc"
            End Get
        End Property

        ReadOnly Property ValorIpi_Ioc As String
            Get
                Return "ValorIpi_Ioc"
            End Get
        End Property

        ReadOnly Property PorcIpi_Ioc As String
            Get
                Return "PorcIpi_Ioc"
            End Get
        End Property

        ReadOnly Property PorcIcms_Ioc As String
            Get
                Return "PorcIcms_Ioc"
            End Get
        End Property

        ReadOnly Property ValorIcms_Ioc As String
            Get
                ' The sixteenth name. The COM class lists the same sixteen columns as ColumnNames.
                Return "ValorIcms_Ioc"
            End Get
        End Property
    End Class

	''' <summary>
	''' Column names as constants for .NET callers. The Where, Aggregate and typed properties all
	''' look columns up through these names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames 
	
		''' <summary>
		''' These constants must equal the parameter names without "@". The properties look columns
		''' up by these constants, while INSERT column names come from the parameter names.
		''' </summary>
		Public Const Empresa_Ioc As String = "Empresa_Ioc"
		Public Const Obra_Ioc As String = "Obra_Ioc"
		Public Const NumeroOC_Ioc As String = "NumeroOC_Ioc"
		Public Const Item_Ioc As String = "Item_Ioc"
		Public Const CodInsumo_Ioc As String = "CodInsumo_Ioc"
		Public Const Unidade_Ioc As String = "Unidade_Ioc"
		Public Const Qtde_Ioc As String = "Qtde_Ioc"
		Public Const Preco_Ioc As String = "Preco_Ioc"
		Public Const Cotacao_Ioc As String = "Cotacao_Ioc"
		Public Const ObsInsumo_Ioc As String = "ObsInsumo_Ioc"
		Public Const QtdeTrans_Ioc As String = "QtdeTrans_Ioc"
		Public Const QtdeAMais_Ioc As String = "QtdeAMais_Ioc"
		Public Const ValorIpi_Ioc As String = "ValorIpi_Ioc"
		Public Const PorcIpi_Ioc As String = "PorcIpi_Ioc"
		Public Const PorcIcms_Ioc As String = "PorcIcms_Ioc"
		Public Const ValorIcms_Ioc As String = "ValorIcms_Ioc"


	End Class
#End Region	

#Region "Where"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

        ''' <summary>
        ''' Takes the entity as a BusinessEntity and reaches its Query and QuerySource through it.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
		End Sub
		
		''' <summary>
		''' Every read of a TearOff property adds a new WhereParameter to the query, so use it to
		''' put a second condition on the same column. The column properties of WhereClause below
		''' add one condition per column on first read and then reuse it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One TearOff object per clause. Its properties still add a new parameter on every
                ' read.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		Private _tearOff As TearOffWhereParameter

#Region "TearOff's"		
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			''' <summary>
			''' The tear-off reaches the entity through the clause it was given.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read builds a new parameter and registers it under QuerySource in the entity's
			''' query.
			''' </summary>
			Public ReadOnly Property Empresa_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Ioc, Parameters.Empresa_Ioc)
					' Each condition is registered under QuerySource, the table name set in the
					' entity constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Ioc, Parameters.Obra_Ioc)
					' Reading this twice adds two conditions on Obra_Ioc, which is how two ranges
					' on one column are expressed.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroOC_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroOC_Ioc, Parameters.NumeroOC_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_Ioc, Parameters.Item_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodInsumo_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodInsumo_Ioc, Parameters.CodInsumo_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unidade_Ioc() As WhereParameter
				Get
					' Uses the Parameters entry so the condition value is typed like the column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Unidade_Ioc, Parameters.Unidade_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_Ioc, Parameters.Qtde_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_Ioc, Parameters.Preco_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cotacao_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cotacao_Ioc, Parameters.Cotacao_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsInsumo_Ioc() As WhereParameter
				Get
					' Built with the NText parameter, the same type used when inserting this
					' column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsInsumo_Ioc, Parameters.ObsInsumo_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeTrans_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeTrans_Ioc, Parameters.QtdeTrans_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeAMais_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeAMais_Ioc, Parameters.QtdeAMais_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorIpi_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorIpi_Ioc, Parameters.ValorIpi_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIpi_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcIpi_Ioc, Parameters.PorcIpi_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIcms_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcIcms_Ioc, Parameters.PorcIcms_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorIcms_Ioc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorIcms_Ioc, Parameters.ValorIcms_Ioc)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning clause. It is set once in the constructor.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Created through TearOff on first read and then reused, so repeated reads refer to a
		''' single condition until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_Ioc() As WhereParameter 
			Get
				If _Empresa_Ioc_W Is Nothing Then
					' Only the first read goes through TearOff and adds a condition to the query.
					' Later reads return the cached one.
					_Empresa_Ioc_W = TearOff.Empresa_Ioc
				End If
				Return _Empresa_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Ioc() As WhereParameter 
			Get
				If _Obra_Ioc_W Is Nothing Then
					_Obra_Ioc_W = TearOff.Obra_Ioc
				End If
				Return _Obra_Ioc_W
			End Get
		End Property

		Public ReadOnly Property NumeroOC_Ioc() As WhereParameter 
			Get
				If _NumeroOC_Ioc_W Is Nothing Then
					_NumeroOC_Ioc_W = TearOff.NumeroOC_Ioc
				End If
				Return _NumeroOC_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Item_Ioc() As WhereParameter 
			Get
				If _Item_Ioc_W Is Nothing Then
					_Item_Ioc_W = TearOff.Item_Ioc
				End If
				Return _Item_Ioc_W
			End Get
		End Property

		Public ReadOnly Property CodInsumo_Ioc() As WhereParameter 
			Get
				If _CodInsumo_Ioc_W Is Nothing Then
					_CodInsumo_Ioc_W = TearOff.CodInsumo_Ioc
				End If
				Return _CodInsumo_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Unidade_Ioc() As WhereParameter 
			Get
				If _Unidade_Ioc_W Is Nothing Then
					' The cache is per clause. Because Where returns one clause per entity, the
					' same condition is shared by all reads through Where.
					_Unidade_Ioc_W = TearOff.Unidade_Ioc
				End If
				Return _Unidade_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Qtde_Ioc() As WhereParameter 
			Get
				If _Qtde_Ioc_W Is Nothing Then
					_Qtde_Ioc_W = TearOff.Qtde_Ioc
				End If
				Return _Qtde_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Preco_Ioc() As WhereParameter 
			Get
				If _Preco_Ioc_W Is Nothing Then
					_Preco_Ioc_W = TearOff.Preco_Ioc
				End If
				Return _Preco_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Cotacao_Ioc() As WhereParameter 
			Get
				If _Cotacao_Ioc_W Is Nothing Then
					_Cotacao_Ioc_W = TearOff.Cotacao_Ioc
				End If
				Return _Cotacao_Ioc_W
			End Get
		End Property

		Public ReadOnly Property ObsInsumo_Ioc() As WhereParameter 
			Get
				If _ObsInsumo_Ioc_W Is Nothing Then
					_ObsInsumo_Ioc_W = TearOff.ObsInsumo_Ioc
				End If
				Return _ObsInsumo_Ioc_W
			End Get
		End Property

		Public ReadOnly Property QtdeTrans_Ioc() As WhereParameter 
			Get
				If _QtdeTrans_Ioc_W Is Nothing Then
					_QtdeTrans_Ioc_W = TearOff.QtdeTrans_Ioc
				End If
				Return _QtdeTrans_Ioc_W
			End Get
		End Property

		Public ReadOnly Property QtdeAMais_Ioc() As WhereParameter 
			Get
				If _QtdeAMais_Ioc_W Is Nothing Then
					_QtdeAMais_Ioc_W = TearOff.QtdeAMais_Ioc
				End If
				Return _QtdeAMais_Ioc_W
			End Get
		End Property

		Public ReadOnly Property ValorIpi_Ioc() As WhereParameter 
			Get
				If _ValorIpi_Ioc_W Is Nothing Then
					_ValorIpi_Ioc_W = TearOff.ValorIpi_Ioc
				End If
				Return _ValorIpi_Ioc_W
			End Get
		End Property

		Public ReadOnly Property PorcIpi_Ioc() As WhereParameter 
			Get
				If _PorcIpi_Ioc_W Is Nothing Then
					_PorcIpi_Ioc_W = TearOff.PorcIpi_Ioc
				End If
				Return _PorcIpi_Ioc_W
			End Get
		End Property

		Public ReadOnly Property PorcIcms_Ioc() As WhereParameter 
			Get
				If _PorcIcms_Ioc_W Is Nothing Then
					_PorcIcms_Ioc_W = TearOff.PorcIcms_Ioc
				End If
				Return _PorcIcms_Ioc_W
			End Get
		End Property

		Public ReadOnly Property ValorIcms_Ioc() As WhereParameter 
			Get
				If _ValorIcms_Ioc_W Is Nothing Then
					_ValorIcms_Ioc_W = TearOff.ValorIcms_Ioc
				End If
				Return _ValorIcms_Ioc_W
			End Get
		End Property


		''' <summary>
		''' Each field caches at most one condition for its column. Nothing means none has been
		''' added yet through the column property.
		''' </summary>
		Private _Empresa_Ioc_W As WhereParameter = Nothing
		Private _Obra_Ioc_W As WhereParameter = Nothing
		Private _NumeroOC_Ioc_W As WhereParameter = Nothing
		Private _Item_Ioc_W As WhereParameter = Nothing
		Private _CodInsumo_Ioc_W As WhereParameter = Nothing
		Private _Unidade_Ioc_W As WhereParameter = Nothing
		Private _Qtde_Ioc_W As WhereParameter = Nothing
		Private _Preco_Ioc_W As WhereParameter = Nothing
		Private _Cotacao_Ioc_W As WhereParameter = Nothing
		Private _ObsInsumo_Ioc_W As WhereParameter = Nothing
		Private _QtdeTrans_Ioc_W As WhereParameter = Nothing
		Private _QtdeAMais_Ioc_W As WhereParameter = Nothing
		Private _ValorIpi_Ioc_W As WhereParameter = Nothing
		Private _PorcIpi_Ioc_W As WhereParameter = Nothing
		Private _PorcIcms_Ioc_W As WhereParameter = Nothing
		Private _ValorIcms_Ioc_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the cached fields would leave the old conditions in
		''' the query. Flushing only the query would leave cached parameters that later reads hand
		''' back even though they are no longer part of it.
		''' </summary>
		Public Sub WhereClauseReset()

		' Clearing the caches makes the next column read call TearOff again and add a fresh
		' condition to the query.
		_Empresa_Ioc_W = Nothing
		_Obra_Ioc_W = Nothing
		_NumeroOC_Ioc_W = Nothing
		_Item_Ioc_W = Nothing
		_CodInsumo_Ioc_W = Nothing
		_Unidade_Ioc_W = Nothing
		_Qtde_Ioc_W = Nothing
		_Preco_Ioc_W = Nothing
		_Cotacao_Ioc_W = Nothing
		_ObsInsumo_Ioc_W = Nothing
		_QtdeTrans_Ioc_W = Nothing
		_QtdeAMais_Ioc_W = Nothing
		_ValorIpi_Ioc_W = Nothing
		_PorcIpi_Ioc_W = Nothing
		_PorcIcms_Ioc_W = Nothing
		_ValorIcms_Ioc_W = Nothing
			' Runs after the caches are cleared, so conditions added earlier through TearOff alone
			' are removed from the query as well.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class
#End Region	

#Region "Aggregate"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

        ''' <summary>
        ''' Same shape as WhereClause, and holds the entity used to reach Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
		End Sub
		
		''' <summary>
		''' Every read of a TearOff property adds a new AggregateParameter to the query. The column
		''' properties below add one per column and reuse it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created once per clause, like the Where tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read builds a new parameter and adds it to the entity's aggregate list.
		''' </summary>
		Public ReadOnly Property Empresa_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Ioc, Parameters.Empresa_Ioc)
				' Unlike where conditions, aggregate parameters are added without QuerySource.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Ioc, Parameters.Obra_Ioc)
				' Each read adds one more aggregate on Obra_Ioc, so cache the result when several
				' settings must apply to a single aggregate.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumeroOC_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroOC_Ioc, Parameters.NumeroOC_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_Ioc, Parameters.Item_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodInsumo_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodInsumo_Ioc, Parameters.CodInsumo_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unidade_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unidade_Ioc, Parameters.Unidade_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_Ioc, Parameters.Qtde_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_Ioc, Parameters.Preco_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cotacao_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cotacao_Ioc, Parameters.Cotacao_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObsInsumo_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsInsumo_Ioc, Parameters.ObsInsumo_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeTrans_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeTrans_Ioc, Parameters.QtdeTrans_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeAMais_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeAMais_Ioc, Parameters.QtdeAMais_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorIpi_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorIpi_Ioc, Parameters.ValorIpi_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcIpi_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcIpi_Ioc, Parameters.PorcIpi_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcIcms_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcIcms_Ioc, Parameters.PorcIcms_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorIcms_Ioc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorIcms_Ioc, Parameters.ValorIcms_Ioc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Set once by the constructor and used only to reach the entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Created through TearOff on first read and then reused until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_Ioc() As AggregateParameter 
			Get
				If _Empresa_Ioc_W Is Nothing Then
					' Only the first read adds an aggregate to the query. Later reads return the
					' cached parameter.
					_Empresa_Ioc_W = TearOff.Empresa_Ioc
				End If
				Return _Empresa_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Ioc() As AggregateParameter 
			Get
				If _Obra_Ioc_W Is Nothing Then
					_Obra_Ioc_W = TearOff.Obra_Ioc
				End If
				Return _Obra_Ioc_W
			End Get
		End Property

		Public ReadOnly Property NumeroOC_Ioc() As AggregateParameter 
			Get
				If _NumeroOC_Ioc_W Is Nothing Then
					_NumeroOC_Ioc_W = TearOff.NumeroOC_Ioc
				End If
				Return _NumeroOC_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Item_Ioc() As AggregateParameter 
			Get
				If _Item_Ioc_W Is Nothing Then
					_Item_Ioc_W = TearOff.Item_Ioc
				End If
				Return _Item_Ioc_W
			End Get
		End Property

		Public ReadOnly Property CodInsumo_Ioc() As AggregateParameter 
			Get
				If _CodInsumo_Ioc_W Is Nothing Then
					_CodInsumo_Ioc_W = TearOff.CodInsumo_Ioc
				End If
				Return _CodInsumo_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Unidade_Ioc() As AggregateParameter 
			Get
				If _Unidade_Ioc_W Is Nothing Then
					_Unidade_Ioc_W = TearOff.Unidade_Ioc
				End If
				Return _Unidade_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Qtde_Ioc() As AggregateParameter 
			Get
				If _Qtde_Ioc_W Is Nothing Then
					_Qtde_Ioc_W = TearOff.Qtde_Ioc
				End If
				Return _Qtde_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Preco_Ioc() As AggregateParameter 
			Get
				If _Preco_Ioc_W Is Nothing Then
					_Preco_Ioc_W = TearOff.Preco_Ioc
				End If
				Return _Preco_Ioc_W
			End Get
		End Property

		Public ReadOnly Property Cotacao_Ioc() As AggregateParameter 
			Get
				If _Cotacao_Ioc_W Is Nothing Then
					_Cotacao_Ioc_W = TearOff.Cotacao_Ioc
				End If
				Return _Cotacao_Ioc_W
			End Get
		End Property

		Public ReadOnly Property ObsInsumo_Ioc() As AggregateParameter 
			Get
				If _ObsInsumo_Ioc_W Is Nothing Then
					_ObsInsumo_Ioc_W = TearOff.ObsInsumo_Ioc
				End If
				Return _ObsInsumo_Ioc_W
			End Get
		End Property

		Public ReadOnly Property QtdeTrans_Ioc() As AggregateParameter 
			Get
				If _QtdeTrans_Ioc_W Is Nothing Then
					_QtdeTrans_Ioc_W = TearOff.QtdeTrans_Ioc
				End If
				Return _QtdeTrans_Ioc_W
			End Get
		End Property

		Public ReadOnly Property QtdeAMais_Ioc() As AggregateParameter 
			Get
				If _QtdeAMais_Ioc_W Is Nothing Then
					_QtdeAMais_Ioc_W = TearOff.QtdeAMais_Ioc
				End If
				Return _QtdeAMais_Ioc_W
			End Get
		End Property

		Public ReadOnly Property ValorIpi_Ioc() As AggregateParameter 
			Get
				If _ValorIpi_Ioc_W Is Nothing Then
					_ValorIpi_Ioc_W = TearOff.ValorIpi_Ioc
				End If
				Return _ValorIpi_Ioc_W
			End Get
		End Property

		Public ReadOnly Property PorcIpi_Ioc() As AggregateParameter 
			Get
				If _PorcIpi_Ioc_W Is Nothing Then
					_PorcIpi_Ioc_W = TearOff.PorcIpi_Ioc
				End If
				Return _PorcIpi_Ioc_W
			End Get
		End Property

		Public ReadOnly Property PorcIcms_Ioc() As AggregateParameter 
			Get
				If _PorcIcms_Ioc_W Is Nothing Then
					_PorcIcms_Ioc_W = TearOff.PorcIcms_Ioc
				End If
				Return _PorcIcms_Ioc_W
			End Get
		End Property

		Public ReadOnly Property ValorIcms_Ioc() As AggregateParameter 
			Get
				If _ValorIcms_Ioc_W Is Nothing Then
					_ValorIcms_Ioc_W = TearOff.ValorIcms_Ioc
				End If
				Return _ValorIcms_Ioc_W
			End Get
		End Property


		''' <summary>
		''' Nothing until the matching column property is first read.
		''' </summary>
		Private _Empresa_Ioc_W As AggregateParameter = Nothing
		Private _Obra_Ioc_W As AggregateParameter = Nothing
		Private _NumeroOC_Ioc_W As AggregateParameter = Nothing
		Private _Item_Ioc_W As AggregateParameter = Nothing
		Private _CodInsumo_Ioc_W As AggregateParameter = Nothing
		Private _Unidade_Ioc_W As AggregateParameter = Nothing
		Private _Qtde_Ioc_W As AggregateParameter = Nothing
		Private _Preco_Ioc_W As AggregateParameter = Nothing
		Private _Cotacao_Ioc_W As AggregateParameter = Nothing
		Private _ObsInsumo_Ioc_W As AggregateParameter = Nothing
		Private _QtdeTrans_Ioc_W As AggregateParameter = Nothing
		Private _QtdeAMais_Ioc_W As AggregateParameter = Nothing
		Private _ValorIpi_Ioc_W As AggregateParameter = Nothing
		Private _PorcIpi_Ioc_W As AggregateParameter = Nothing
		Private _PorcIcms_Ioc_W As AggregateParameter = Nothing
		Private _ValorIcms_Ioc_W As AggregateParameter = Nothing

		''' <summary>
		''' Same two-step reset as WhereClauseReset: drop the cached parameters and flush them from
		''' the query, or the two fall out of step.
		''' </summary>
		Public Sub AggregateClauseReset()

		' The caches are cleared first, so the next read adds a fresh aggregate after the flush.
		_Empresa_Ioc_W = Nothing
		_Obra_Ioc_W = Nothing
		_NumeroOC_Ioc_W = Nothing
		_Item_Ioc_W = Nothing
		_CodInsumo_Ioc_W = Nothing
		_Unidade_Ioc_W = Nothing
		_Qtde_Ioc_W = Nothing
		_Preco_Ioc_W = Nothing
		_Cotacao_Ioc_W = Nothing
		_ObsInsumo_Ioc_W = Nothing
		_QtdeTrans_Ioc_W = Nothing
		_QtdeAMais_Ioc_W = Nothing
		_ValorIpi_Ioc_W = Nothing
		_PorcIpi_Ioc_W = Nothing
		_PorcIcms_Ioc_W = Nothing
		_ValorIcms_Ioc_W = Nothing
			' Removes every aggregate parameter from the query, including ones added through
			' TearOff directly.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class
#End Region	

#Region "Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Wraps an existing JoinParameter. The conditions live in that object, not in this
        ''' wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself, so its key lookups see every
                    ' condition on that join.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Adds a column of the joined table to the result, identified by its name in that table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column is recorded on the JoinParameter, so it survives even though JoinsProxy
            ' creates a new JoinClause on each lookup.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' The dictionary and the per-column caches are cleared together. Otherwise a cached
            ' property would still return a condition that is no longer in the dictionary.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_Ioc_J = Nothing
            Me._Obra_Ioc_J = Nothing
            Me._NumeroOC_Ioc_J = Nothing
            Me._Item_Ioc_J = Nothing
            Me._CodInsumo_Ioc_J = Nothing
            Me._Unidade_Ioc_J = Nothing
            Me._Qtde_Ioc_J = Nothing
            Me._Preco_Ioc_J = Nothing
            Me._Cotacao_Ioc_J = Nothing
            Me._ObsInsumo_Ioc_J = Nothing
            Me._QtdeTrans_Ioc_J = Nothing
            Me._QtdeAMais_Ioc_J = Nothing
            Me._ValorIpi_Ioc_J = Nothing
            Me._PorcIpi_Ioc_J = Nothing
            Me._PorcIcms_Ioc_J = Nothing
            Me._ValorIcms_Ioc_J = Nothing
        End Sub


        ''' <summary>
        ''' Always returns a condition. An existing one with the same key is returned unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim sourceColumnAddJoin As String

            ' With no source clause the key is the bare column name, the same key the tear-off
            ' properties use, so both paths find the same condition.
            If FromJoinClause Is Nothing Then
                sourceColumnAddJoin = ColumnParameter.Name.Replace("@", "")
            Else
                ' Builds "[alias].[column]". For alias "oc" and parameter "@Obra_Ioc" this gives
                ' "[oc].[Obra_Ioc]".
                sourceColumnAddJoin = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim JoinC As JoinCondition

            ' Conditions are keyed by their source text. The key is the bare column name when
            ' FromJoinClause is Nothing, otherwise "[alias].[column]". For alias "oc" and
            ' parameter "@Obra_Ioc" the key is "[oc].[Obra_Ioc]". A second call with the same key
            ' returns the stored condition instead of adding another.
            If Me._joinparameter.JoinConditions.ContainsKey(sourceColumnAddJoin) Then
                JoinC = Me._joinparameter.JoinConditions(sourceColumnAddJoin)
            Else
                ' Operand only takes effect when the condition is created. A later call with the
                ' same key and a different Operand gets the stored condition with its original
                ' operand.
                JoinC = New JoinCondition(sourceColumnAddJoin, ColumnParameter, Nothing, Operand)
                Me._joinparameter.AddJoinCondition(JoinC)
            End If

            Return JoinC

        End Function
		
		''' <summary>
		''' The cache lives only as long as this JoinClause instance. JoinsProxy hands out a new
		''' instance per lookup, so it is the key check in TearOffJoinParameter that keeps
		''' conditions from being duplicated.
		''' </summary>
		Public ReadOnly Property Empresa_Ioc() As JoinCondition
			Get
				If Me._Empresa_Ioc_J is Nothing Then
					' The first read goes through the tear-off, which reuses or creates the
					' condition stored under "Empresa_Ioc" in the JoinParameter.
					Me._Empresa_Ioc_J = Me.TearOff.Empresa_Ioc
				End If
				Return Me._Empresa_Ioc_J
			End Get
		End Property


		Public ReadOnly Property Obra_Ioc() As JoinCondition
			Get
				If Me._Obra_Ioc_J is Nothing Then
					Me._Obra_Ioc_J = Me.TearOff.Obra_Ioc
				End If
				Return Me._Obra_Ioc_J
			End Get
		End Property


		Public ReadOnly Property NumeroOC_Ioc() As JoinCondition
			Get
				If Me._NumeroOC_Ioc_J is Nothing Then
					Me._NumeroOC_Ioc_J = Me.TearOff.NumeroOC_Ioc
				End If
				Return Me._NumeroOC_Ioc_J
			End Get
		End Property


		Public ReadOnly Property Item_Ioc() As JoinCondition
			Get
				If Me._Item_Ioc_J is Nothing Then
					Me._Item_Ioc_J = Me.TearOff.Item_Ioc
				End If
				Return Me._Item_Ioc_J
			End Get
		End Property


		Public ReadOnly Property CodInsumo_Ioc() As JoinCondition
			Get
				If Me._CodInsumo_Ioc_J is Nothing Then
					Me._CodInsumo_Ioc_J = Me.TearOff.CodInsumo_Ioc
				End If
				Return Me._CodInsumo_Ioc_J
			End Get
		End Property


		Public ReadOnly Property Unidade_Ioc() As JoinCondition
			Get
				If Me._Unidade_Ioc_J is Nothing Then
					Me._Unidade_Ioc_J = Me.TearOff.Unidade_Ioc
				End If
				Return Me._Unidade_Ioc_J
			End Get
		End Property


		Public ReadOnly Property Qtde_Ioc() As JoinCondition
			Get
				If Me._Qtde_Ioc_J is Nothing Then
					Me._Qtde_Ioc_J = Me.TearOff.Qtde_Ioc
				End If
				Return Me._Qtde_Ioc_J
			End Get
		End Property


		Public ReadOnly Property Preco_Ioc() As JoinCondition
			Get
				If Me._Preco_Ioc_J is Nothing Then
					Me._Preco_Ioc_J = Me.TearOff.Preco_Ioc
				End If
				Return Me._Preco_Ioc_J
			End Get
		End Property


		Public ReadOnly Property Cotacao_Ioc() As JoinCondition
			Get
				If Me._Cotacao_Ioc_J is Nothing Then
					Me._Cotacao_Ioc_J = Me.TearOff.Cotacao_Ioc
				End If
				Return Me._Cotacao_Ioc_J
			End Get
		End Property


		Public ReadOnly Property ObsInsumo_Ioc() As JoinCondition
			Get
				If Me._ObsInsumo_Ioc_J is Nothing Then
					Me._ObsInsumo_Ioc_J = Me.TearOff.ObsInsumo_Ioc
				End If
				Return Me._ObsInsumo_Ioc_J
			End Get
		End Property


		Public ReadOnly Property QtdeTrans_Ioc() As JoinCondition
			Get
				If Me._QtdeTrans_Ioc_J is Nothing Then
					Me._QtdeTrans_Ioc_J = Me.TearOff.QtdeTrans_Ioc
				End If
				Return Me._QtdeTrans_Ioc_J
			End Get
		End Property


		Public ReadOnly Property QtdeAMais_Ioc() As JoinCondition
			Get
				If Me._QtdeAMais_Ioc_J is Nothing Then
					Me._QtdeAMais_Ioc_J = Me.TearOff.QtdeAMais_Ioc
				End If
				Return Me._QtdeAMais_Ioc_J
			End Get
		End Property


		Public ReadOnly Property ValorIpi_Ioc() As JoinCondition
			Get
				If Me._ValorIpi_Ioc_J is Nothing Then
					Me._ValorIpi_Ioc_J = Me.TearOff.ValorIpi_Ioc
				End If
				Return Me._ValorIpi_Ioc_J
			End Get
		End Property


		Public ReadOnly Property PorcIpi_Ioc() As JoinCondition
			Get
				If Me._PorcIpi_Ioc_J is Nothing Then
					Me._PorcIpi_Ioc_J = Me.TearOff.PorcIpi_Ioc
				End If
				Return Me._PorcIpi_Ioc_J
			End Get
		End Property


		Public ReadOnly Property PorcIcms_Ioc() As JoinCondition
			Get
				If Me._PorcIcms_Ioc_J is Nothing Then
					Me._PorcIcms_Ioc_J = Me.TearOff.PorcIcms_Ioc
				End If
				Return Me._PorcIcms_Ioc_J
			End Get
		End Property


		Public ReadOnly Property ValorIcms_Ioc() As JoinCondition
			Get
				If Me._ValorIcms_Ioc_J is Nothing Then
					Me._ValorIcms_Ioc_J = Me.TearOff.ValorIcms_Ioc
				End If
				Return Me._ValorIcms_Ioc_J
			End Get
		End Property


        ''' <summary>
        ''' The per-wrapper caches that ClearJoinConditions resets. The JoinParameter holds the
        ''' conditions themselves.
        ''' </summary>
        Private _Empresa_Ioc_J As JoinCondition = Nothing
        Private _Obra_Ioc_J As JoinCondition = Nothing
        Private _NumeroOC_Ioc_J As JoinCondition = Nothing
        Private _Item_Ioc_J As JoinCondition = Nothing
        Private _CodInsumo_Ioc_J As JoinCondition = Nothing
        Private _Unidade_Ioc_J As JoinCondition = Nothing
        Private _Qtde_Ioc_J As JoinCondition = Nothing
        Private _Preco_Ioc_J As JoinCondition = Nothing
        Private _Cotacao_Ioc_J As JoinCondition = Nothing
        Private _ObsInsumo_Ioc_J As JoinCondition = Nothing
        Private _QtdeTrans_Ioc_J As JoinCondition = Nothing
        Private _QtdeAMais_Ioc_J As JoinCondition = Nothing
        Private _ValorIpi_Ioc_J As JoinCondition = Nothing
        Private _PorcIpi_Ioc_J As JoinCondition = Nothing
        Private _PorcIcms_Ioc_J As JoinCondition = Nothing
        Private _ValorIcms_Ioc_J As JoinCondition = Nothing
        ''' <summary>
        ''' The join being wrapped, shared with the tear-off and the proxy entry it came from.
        ''' </summary>
        Private _joinparameter As JoinParameter

#Region "JoinParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffJoinParameter

			''' <summary>
			''' Holds the JoinParameter directly, not the JoinClause, so the conditions are shared
			''' by every wrapper over the same join.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Keyed by the bare column name, the same key AddJoinCondition builds when
			''' FromJoinClause is Nothing. Both paths therefore share one condition per column on a
			''' given join.
			''' </summary>
			Public ReadOnly Property Empresa_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					' A literal key. It has to match both the column name and the bare name
					' AddJoinCondition builds from the parameter.
					If _clause.JoinConditions.ContainsKey("Empresa_Ioc") Then
 						where = _clause.JoinConditions("Empresa_Ioc")
					Else
						' A new condition on this table's column is created only when none exists
						' under the same key.
						where = New JoinCondition("Empresa_Ioc", Parameters.Empresa_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obra_Ioc") Then
 						where = _clause.JoinConditions("Obra_Ioc")
					Else
						' Every tear-off creates its condition with Equal. Another operand needs
						' AddJoinCondition, and only before a condition exists for that key.
						where = New JoinCondition("Obra_Ioc", Parameters.Obra_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroOC_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumeroOC_Ioc") Then
 						where = _clause.JoinConditions("NumeroOC_Ioc")
					Else
						where = New JoinCondition("NumeroOC_Ioc", Parameters.NumeroOC_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Item_Ioc") Then
 						where = _clause.JoinConditions("Item_Ioc")
					Else
						where = New JoinCondition("Item_Ioc", Parameters.Item_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodInsumo_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodInsumo_Ioc") Then
 						where = _clause.JoinConditions("CodInsumo_Ioc")
					Else
						where = New JoinCondition("CodInsumo_Ioc", Parameters.CodInsumo_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Unidade_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Unidade_Ioc") Then
 						where = _clause.JoinConditions("Unidade_Ioc")
					Else
						where = New JoinCondition("Unidade_Ioc", Parameters.Unidade_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Qtde_Ioc") Then
 						where = _clause.JoinConditions("Qtde_Ioc")
					Else
						where = New JoinCondition("Qtde_Ioc", Parameters.Qtde_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Preco_Ioc") Then
 						where = _clause.JoinConditions("Preco_Ioc")
					Else
						where = New JoinCondition("Preco_Ioc", Parameters.Preco_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Cotacao_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Cotacao_Ioc") Then
 						where = _clause.JoinConditions("Cotacao_Ioc")
					Else
						where = New JoinCondition("Cotacao_Ioc", Parameters.Cotacao_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsInsumo_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ObsInsumo_Ioc") Then
 						where = _clause.JoinConditions("ObsInsumo_Ioc")
					Else
						where = New JoinCondition("ObsInsumo_Ioc", Parameters.ObsInsumo_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeTrans_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("QtdeTrans_Ioc") Then
 						where = _clause.JoinConditions("QtdeTrans_Ioc")
					Else
						where = New JoinCondition("QtdeTrans_Ioc", Parameters.QtdeTrans_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeAMais_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("QtdeAMais_Ioc") Then
 						where = _clause.JoinConditions("QtdeAMais_Ioc")
					Else
						where = New JoinCondition("QtdeAMais_Ioc", Parameters.QtdeAMais_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorIpi_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorIpi_Ioc") Then
 						where = _clause.JoinConditions("ValorIpi_Ioc")
					Else
						where = New JoinCondition("ValorIpi_Ioc", Parameters.ValorIpi_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIpi_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PorcIpi_Ioc") Then
 						where = _clause.JoinConditions("PorcIpi_Ioc")
					Else
						where = New JoinCondition("PorcIpi_Ioc", Parameters.PorcIpi_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIcms_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("PorcIcms_Ioc") Then
 						where = _clause.JoinConditions("PorcIcms_Ioc")
					Else
						where = New JoinCondition("PorcIcms_Ioc", Parameters.PorcIcms_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorIcms_Ioc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorIcms_Ioc") Then
 						where = _clause.JoinConditions("ValorIcms_Ioc")
					Else
						where = New JoinCondition("ValorIcms_Ioc", Parameters.ValorIcms_Ioc, "", WhereParameter.Operand.Equal, false, Nothing, "ItensOrdemCompra")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The join whose condition dictionary every tear-off property reads and fills.
			''' </summary>
			Private _clause as JoinParameter
		End Class
#End Region

    End Class
#End Region	

    ''' <summary>
    ''' Extends DynamicQuery.ListJoinsParameter only to return typed JoinClause wrappers by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy : Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' An alias not yet in the list gives Nothing, so check the result before use. A known
        ''' alias gives a new JoinClause wrapper on every read, which means its cached condition
        ''' fields do not survive between reads. Repeated access still reaches the conditions
        ''' already held in the JoinParameter, through the key lookups in the tear-offs.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Checking Contains first avoids a failing base lookup for an unknown alias and
                ' returns Nothing instead.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

	''' <summary>
	''' One slot per column, handed to GetField along with the column name by every typed property.
	''' </summary>
	Private class MyFields
		''' <summary>
		''' Each slot is passed to GetField by its typed property. The shown code never assigns
		''' these slots directly.
		''' </summary>
		Public Property Empresa_Ioc As UAUADODB.Field
		Public Property Obra_Ioc As UAUADODB.Field
		Public Property NumeroOC_Ioc As UAUADODB.Field
		Public Property Item_Ioc As UAUADODB.Field
		Public Property CodInsumo_Ioc As UAUADODB.Field
		Public Property Unidade_Ioc As UAUADODB.Field
		Public Property Qtde_Ioc As UAUADODB.Field
		Public Property Preco_Ioc As UAUADODB.Field
		Public Property Cotacao_Ioc As UAUADODB.Field
		Public Property ObsInsumo_Ioc As UAUADODB.Field
		Public Property QtdeTrans_Ioc As UAUADODB.Field
		Public Property QtdeAMais_Ioc As UAUADODB.Field
		Public Property ValorIpi_Ioc As UAUADODB.Field
		Public Property PorcIpi_Ioc As UAUADODB.Field
		Public Property PorcIcms_Ioc As UAUADODB.Field
		Public Property ValorIcms_Ioc As UAUADODB.Field
	End Class
	''' <summary>
	''' One MyFields per entity instance, so entities do not share field slots.
	''' </summary>
	Private fields As MyFields = new MyFields()

End Class
