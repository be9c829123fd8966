' Maps the AjusteApuracaoICMSNotasFiscaisEnt table onto an entity built on SqlClientEntity. Typed
' properties and their string wrappers read and write columns of the current row, while LoadAll
' and LoadByPrimaryKey fill the row set from parameterized SQL. Writes go through AddNew, Insert,
' Alter and Delete, which run ValidaDados before handing the Info object to the base class, and
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand override the base class's command
' builders. The six key columns are repeated in LoadByPrimaryKey, GetDeleteCommand,
' CreateParameters, GetPrimaryKeyFields and both Delete methods, so a key change must reach all of
' them. The nested Where, Aggregate and Join classes register parameters on the entity's Query and
' cache one per column until their reset or clear methods run.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAUADODB

Imports Talledex.UAU.DAL

''' <summary>
''' Being MustInherit, it is used only through a derived class. Every member works on the row set
''' and cursor held by SqlClientEntity.
''' </summary>
Public MustInherit Class _AjusteApuracaoICMSNotasFiscaisEnt
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column. Each typed property passes its slot, together with the column
	''' name, to GetField, and MyFields is private, so only this class touches these slots.
	''' </summary>
	Private fields As MyFields = New MyFields()
		
	Public Sub New() 
		' QuerySource is used as the table name by LoadAll, LoadByPrimaryKey, the insert and
		' delete commands and the where registrations. The join tear-off conditions instead carry
		' the table name as a literal of their own.
		Me.QuerySource = "AjusteApuracaoICMSNotasFiscaisEnt"
	End Sub
	
	
	''' <summary>
	''' Adds a blank row through the base class with no validation. The Info overload of AddNew
	''' validates first and then fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
			
	End Sub
	
	
	''' <summary>
	''' Loads every row with no filter. The Nothing parameter list means no parameter declarations
	''' go with the text, and the Boolean is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim paramList As ListDictionary = Nothing
		
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_aainfe As Int16, ByVal MesFa_aainfe As DateTime, ByVal NumNfeob_aainfe As Int32, ByVal NumNfeol_aainfe As Int32, ByVal NumNfe_aainfe As Int32, ByVal TipoApur_aainfe As Byte) As Boolean

		' The six key values go into paramList in the order Empresa, MesFa, TipoApur, NumNfe,
		' NumNfeol, NumNfeob, not in the order of the method's arguments. Each entry is keyed by
		' the Parameter object returned from the Parameters class.
		Dim paramList As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		
		paramList.Add(_AjusteApuracaoICMSNotasFiscaisEnt.Parameters.Empresa_aainfe, Empresa_aainfe)
		paramList.Add(_AjusteApuracaoICMSNotasFiscaisEnt.Parameters.MesFa_aainfe, MesFa_aainfe)
		paramList.Add(_AjusteApuracaoICMSNotasFiscaisEnt.Parameters.TipoApur_aainfe, TipoApur_aainfe)
		paramList.Add(_AjusteApuracaoICMSNotasFiscaisEnt.Parameters.NumNfe_aainfe, NumNfe_aainfe)
		paramList.Add(_AjusteApuracaoICMSNotasFiscaisEnt.Parameters.NumNfeol_aainfe, NumNfeol_aainfe)
		paramList.Add(_AjusteApuracaoICMSNotasFiscaisEnt.Parameters.NumNfeob_aainfe, NumNfeob_aainfe)
		' The declaration text built from paramList comes first, so the SELECT that follows can
		' refer to those parameters.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' sqlWhere is still empty when it is joined here, so sql ends with 'WHERE '. The key
		' condition is added only in the final LoadFromSql call, after the next statement fills
		' sqlWhere from the base class.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " & sqlWhere			
		sqlWhere = MyBase.GetWherePrimaryKey()

		
		' The text sent is the declarations, then SELECT * FROM [table] WHERE, then the base
		' class's key condition. The result is the Boolean that LoadFromSql returns for it.
		Return MyBase.LoadFromSql(sql + sqlWhere, paramList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Cache for ColumnNamesCOM. It is created on first request and reused for the life of this
	''' entity, and nothing here resets it.
	''' </summary>
	Dim bh As AjusteApuracaoICMSNotasFiscaisEntColumnNames
				
	''' <summary>
	''' Returns the same column-names object on every call, so COM callers get names equal to the
	''' ColumnNames constants without a new allocation each time.
	''' </summary>
	Public Function ColumnNamesCOM() As AjusteApuracaoICMSNotasFiscaisEntColumnNames
	    
	    if  bh is Nothing then
	        bh = new AjusteApuracaoICMSNotasFiscaisEntColumnNames
	    end if
	    
	    return bh
	    
	End Function

			
	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.Empresa_aainfe
	''' </summary>
	Public Overridable Property Empresa_aainfe As Int16
		Get
			' Every typed property has this shape: GetField resolves the column from its Field
			' slot and name, and a typed base accessor converts the value. Int16 here pairs with
			' the SmallInt parameter declared for this column in Parameters.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_aainfe, ColumnNames.Empresa_aainfe))
		End Get
		Set(ByVal Value As Int16)
			' Setters resolve through the same GetField call as getters, so a read and a write of
			' one column always use the same Field slot.
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_aainfe, ColumnNames.Empresa_aainfe), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.MesFa_aainfe
	''' </summary>
	Public Overridable Property MesFa_aainfe As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.MesFa_aainfe, ColumnNames.MesFa_aainfe))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.MesFa_aainfe, ColumnNames.MesFa_aainfe), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.TipoApur_aainfe
	''' </summary>
	Public Overridable Property TipoApur_aainfe As Byte
		Get
			' Byte holds 0 to 255, the same range as the TinyInt parameter declared for this
			' column.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoApur_aainfe, ColumnNames.TipoApur_aainfe))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoApur_aainfe, ColumnNames.TipoApur_aainfe), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.NumNfe_aainfe
	''' </summary>
	Public Overridable Property NumNfe_aainfe As Int32
		Get
			' Int32 pairs with the Int parameter. NumNfeol_aainfe and NumNfeob_aainfe use the same
			' accessor pair.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNfe_aainfe, ColumnNames.NumNfe_aainfe))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumNfe_aainfe, ColumnNames.NumNfe_aainfe), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.NumNfeol_aainfe
	''' </summary>
	Public Overridable Property NumNfeol_aainfe As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNfeol_aainfe, ColumnNames.NumNfeol_aainfe))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumNfeol_aainfe, ColumnNames.NumNfeol_aainfe), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.NumNfeob_aainfe
	''' </summary>
	Public Overridable Property NumNfeob_aainfe As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNfeob_aainfe, ColumnNames.NumNfeob_aainfe))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumNfeob_aainfe, ColumnNames.NumNfeob_aainfe), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.CodigoTaai_aainfe
	''' </summary>
	Public Overridable Property CodigoTaai_aainfe As String
		Get
			' The matching parameter is VarChar with size 10. The property itself makes no length
			' check.
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoTaai_aainfe, ColumnNames.CodigoTaai_aainfe))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodigoTaai_aainfe, ColumnNames.CodigoTaai_aainfe), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.ValorAjuste_aainfe
	''' </summary>
	Public Overridable Property ValorAjuste_aainfe As Double
		Get
			' Values are Double here, and the matching parameter is the only one declared through
			' DataTypeEnum, as adDouble.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorAjuste_aainfe, ColumnNames.ValorAjuste_aainfe))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorAjuste_aainfe, ColumnNames.ValorAjuste_aainfe), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.DataCad_aainfe
	''' </summary>
	Public Overridable Property DataCad_aainfe As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_aainfe, ColumnNames.DataCad_aainfe))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_aainfe, ColumnNames.DataCad_aainfe), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.UsrCad_aainfe
	''' </summary>
	Public Overridable Property UsrCad_aainfe As String
		Get
			' The matching parameter is VarChar with size 8, and no length is checked here.
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_aainfe, ColumnNames.UsrCad_aainfe))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_aainfe, ColumnNames.UsrCad_aainfe), Value)
		End Set
	End Property


	#Region "String Property Wrappers"
		
	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.Empresa_aainfe.
	''' </summary>
	Public Overridable Property s_Empresa_aainfe As String
		Get			
			' The null test comes first, so a null column reads as String.Empty instead of passing
			' a null field to the conversion. For every s_ property, '' therefore stands for null.
			If Me.IsColumnNull(ColumnNames.Empresa_aainfe) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_aainfe, ColumnNames.Empresa_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			' The reverse holds on write: assigning '' stores a database null instead of
			' converting. So setting s_Empresa_aainfe to '' and reading it back returns ''. Any
			' other text is converted by SetShortAsString and assigned through the typed property,
			' the same path as a direct Empresa_aainfe write.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_aainfe)
			Else
				Me.Empresa_aainfe = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.MesFa_aainfe.
	''' </summary>
	Public Overridable Property s_MesFa_aainfe As String
		Get			
			If Me.IsColumnNull(ColumnNames.MesFa_aainfe) Then
				Return String.Empty
			Else
				' Date text is produced and parsed by the base class's date conversions, so the
				' format is decided there and not in this wrapper.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.MesFa_aainfe, ColumnNames.MesFa_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.MesFa_aainfe)
			Else
				Me.MesFa_aainfe = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.TipoApur_aainfe.
	''' </summary>
	Public Overridable Property s_TipoApur_aainfe As String
		Get			
			If Me.IsColumnNull(ColumnNames.TipoApur_aainfe) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoApur_aainfe, ColumnNames.TipoApur_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoApur_aainfe)
			Else
				' Non-empty text goes to SetByteAsString before assignment. How text that is not a
				' number in the Byte range is treated is decided there.
				Me.TipoApur_aainfe = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.NumNfe_aainfe.
	''' </summary>
	Public Overridable Property s_NumNfe_aainfe As String
		Get			
			If Me.IsColumnNull(ColumnNames.NumNfe_aainfe) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNfe_aainfe, ColumnNames.NumNfe_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumNfe_aainfe)
			Else
				Me.NumNfe_aainfe = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.NumNfeol_aainfe.
	''' </summary>
	Public Overridable Property s_NumNfeol_aainfe As String
		Get			
			If Me.IsColumnNull(ColumnNames.NumNfeol_aainfe) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNfeol_aainfe, ColumnNames.NumNfeol_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumNfeol_aainfe)
			Else
				Me.NumNfeol_aainfe = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.NumNfeob_aainfe.
	''' </summary>
	Public Overridable Property s_NumNfeob_aainfe As String
		Get			
			If Me.IsColumnNull(ColumnNames.NumNfeob_aainfe) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNfeob_aainfe, ColumnNames.NumNfeob_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumNfeob_aainfe)
			Else
				Me.NumNfeob_aainfe = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.CodigoTaai_aainfe.
	''' </summary>
	Public Overridable Property s_CodigoTaai_aainfe As String
		Get			
			If Me.IsColumnNull(ColumnNames.CodigoTaai_aainfe) Then
				Return String.Empty
			Else
				' For string columns, the wrapper differs from the typed property only in its
				' handling of ''. Setting s_CodigoTaai_aainfe to '' stores null instead of passing
				' '' to SetString.
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoTaai_aainfe, ColumnNames.CodigoTaai_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodigoTaai_aainfe)
			Else
				Me.CodigoTaai_aainfe = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.ValorAjuste_aainfe.
	''' </summary>
	Public Overridable Property s_ValorAjuste_aainfe As String
		Get			
			If Me.IsColumnNull(ColumnNames.ValorAjuste_aainfe) Then
				Return String.Empty
			Else
				' A stored 0 reads back as the base class's text for zero, never as '', so an
				' empty result means null and not zero.
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorAjuste_aainfe, ColumnNames.ValorAjuste_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ValorAjuste_aainfe)
			Else
				Me.ValorAjuste_aainfe = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.DataCad_aainfe.
	''' </summary>
	Public Overridable Property s_DataCad_aainfe As String
		Get			
			If Me.IsColumnNull(ColumnNames.DataCad_aainfe) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_aainfe, ColumnNames.DataCad_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_aainfe)
			Else
				Me.DataCad_aainfe = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to AjusteApuracaoICMSNotasFiscaisEnt.UsrCad_aainfe.
	''' </summary>
	Public Overridable Property s_UsrCad_aainfe As String
		Get			
			If Me.IsColumnNull(ColumnNames.UsrCad_aainfe) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_aainfe, ColumnNames.UsrCad_aainfe))
			End If			
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_aainfe)
			Else
				Me.UsrCad_aainfe = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	#End Region	

	#Region "Where Clause"
	
	''' <summary>
	''' Created on first use and kept. Every Where access shares one WhereClause, and so one set of
	''' cached column parameters, until WhereClauseReset runs.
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
	''' Lazily created like Where, so cached aggregate parameters persist across accesses until
	''' AggregateClauseReset.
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
	''' Both start as Nothing. Each clause receives Me as its entity, so the parameters it creates
	''' register on this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing	
	Private _aggregateClause As AggregateClause = Nothing				

	#End Region	
	
	''' <summary>
	''' The column list and the placeholders come from one pass over the same parameter collection,
	''' so the nth column always pairs with the nth '?'.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()		
		Dim cols As New System.Text.StringBuilder()
		Dim args As New System.Text.StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			cols.Append("[")
			' Parameter names carry an '@' prefix, and stripping it gives the column name:
			' '@ValorAjuste_aainfe' becomes [ValorAjuste_aainfe].
			cols.Append(p.Name.Replace("@",""))
			cols.Append("],")

			args.Append("?,")
		Next
	
		' ToString(0, Length - 1) drops the trailing comma from each builder. With the ten
		' parameters from CreateParameters, the text is INSERT INTO
		' [AjusteApuracaoICMSNotasFiscaisEnt] ([Empresa_aainfe],...,[UsrCad_aainfe]) VALUES
		' (?,?,?,?,?,?,?,?,?,?). CreateParameters always appends ten, so neither builder is empty
		' when trimmed.
		cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), args.ToString(0, args.Length - 1))
		
		Return cmd
	End Function
	
	''' <summary>
	''' Parameters are appended in the same order used for insert. The base class's GetSQLUpdate
	''' builds the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			
		Return cmd
	End Function
	
	''' <summary>
	''' Only the six key parameters are appended, which is all a delete by key needs.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New Command()
			
		cmd.CommandType = CommandTypeEnum.adCmdText		
		
		' ===============================
		' CREATE PARAMETERS
		' ===============================		
		cmd.Parameters.Append(Parameters.Empresa_aainfe)
		cmd.Parameters.Append(Parameters.MesFa_aainfe)
		cmd.Parameters.Append(Parameters.TipoApur_aainfe)
		cmd.Parameters.Append(Parameters.NumNfe_aainfe)
		cmd.Parameters.Append(Parameters.NumNfeol_aainfe)
		cmd.Parameters.Append(Parameters.NumNfeob_aainfe)

		' ===============================
		' DECLARE PARAMETERS
		' ===============================		
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The DELETE is appended after the declaration text, the same pattern LoadByPrimaryKey
		' uses for its SELECT, so the declarations stay in front.
		cmd.CommandText += ("DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey())	
		
		Return cmd
	End Function	

	''' <summary>
	''' Appends all ten columns, keys first, in one fixed order. GetInsertCommand derives both its
	''' column list and its placeholders from this order, so reordering here changes the insert text
	''' consistently.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_aainfe)
		cmd.Parameters.Append(Parameters.MesFa_aainfe)
		cmd.Parameters.Append(Parameters.TipoApur_aainfe)
		cmd.Parameters.Append(Parameters.NumNfe_aainfe)
		cmd.Parameters.Append(Parameters.NumNfeol_aainfe)
		cmd.Parameters.Append(Parameters.NumNfeob_aainfe)
		cmd.Parameters.Append(Parameters.CodigoTaai_aainfe)
		cmd.Parameters.Append(Parameters.ValorAjuste_aainfe)
		cmd.Parameters.Append(Parameters.DataCad_aainfe)
		cmd.Parameters.Append(Parameters.UsrCad_aainfe)
	End Sub
	
	''' <summary>
	''' Lists the same six key columns used by LoadByPrimaryKey and GetDeleteCommand, in the order
	''' of LoadByPrimaryKey's arguments. The parameter lists elsewhere follow Empresa, MesFa,
	''' TipoApur, NumNfe, NumNfeol, NumNfeob instead.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_aainfe", "MesFa_aainfe", "NumNfeob_aainfe", "NumNfeol_aainfe", "NumNfe_aainfe", "TipoApur_aainfe"}
	End Function
	
    ''' <summary>
    ''' Index is zero-based: Index 3 rewinds and moves three times, ending on the fourth row. Index
    ''' 0 or below lands on the first row. Index equal to or above RowCount moves RowCount - 1
    ''' times from the start, leaving the cursor on the last row. Every call walks from the first
    ''' row, so the cost grows with Index.
    ''' </summary>
    Sub Item(ByVal Index As Int32)
    
        ' RowCount - 1 moves from the first row take the cursor to the last row.
        if Index >= Me.RowCount then
            Me.Rewind()
            
            ' With RowCount 1 the loop runs from 0 to -1, so no move is made and the cursor stays
            ' on the only row. With RowCount 0, any non-negative Index takes this branch and only
            ' Rewind runs.
            For index2 As Integer = 0 To Me.RowCount-2
                Me.MoveNext()
            Next
                            
        elseif Index <= 0 Then
            Me.Rewind()

        else
            Me.Rewind()
        
            For index2 As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        
        End if
        
    End Sub

	''' <summary>
	''' The single entry point for write validation. AddNew, Insert and Alter call it before
	''' touching the row set or the base class, so a failure here leaves both unchanged. The Catch
	''' rethrows with Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objAjusteApuracaoICMSNotasFiscaisEntInfo As AjusteApuracaoICMSNotasFiscaisEntInfo)

		Try
			ValidaDadosNotNull(objAjusteApuracaoICMSNotasFiscaisEntInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_aainfe As Int16, ByVal MesFa_aainfe As DateTime, ByVal NumNfeob_aainfe As Int32, ByVal NumNfeol_aainfe As Int32, ByVal NumNfe_aainfe As Int32, ByVal TipoApur_aainfe As Byte)
	End Sub

	''' <summary>
	''' Only four of the ten fields are checked: the two dates and the two strings. The key numbers,
	''' TipoApur and ValorAjuste are value types and are not checked, so 0 passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAjusteApuracaoICMSNotasFiscaisEntInfo As AjusteApuracaoICMSNotasFiscaisEntInfo)
		Dim msgerro As String = ""
		Try

		   ' Each failing field name is appended with a trailing comma, so all missing fields are
		   ' reported together. With MesFa unset and UsrCad Nothing, msgerro becomes
		   ' 'MesFa_aainfe,UsrCad_aainfe,'.
		   If objAjusteApuracaoICMSNotasFiscaisEntInfo.MesFa_aainfe = "#12:00:00 AM#" Then
			   msgerro = msgerro & "MesFa_aainfe,"
			End If
		   If objAjusteApuracaoICMSNotasFiscaisEntInfo.CodigoTaai_aainfe Is Nothing Then
			   msgerro = msgerro & "CodigoTaai_aainfe,"
			End If
		   If objAjusteApuracaoICMSNotasFiscaisEntInfo.DataCad_aainfe = "#12:00:00 AM#" Then
			   msgerro = msgerro & "DataCad_aainfe,"
			End If
		   If objAjusteApuracaoICMSNotasFiscaisEntInfo.UsrCad_aainfe Is Nothing Then
			   msgerro = msgerro & "UsrCad_aainfe,"
			End If
			
			' The exception is raised once, after every check has run, with the collected names as
			' its second argument.
			If msgerro <> "" Then
				Throw New ExceptionValoresInvalidos("", msgerro)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Acts as insert-or-overwrite on the loaded rows. After validation, FindByPrimaryKey looks for
	''' a row with the same key, and a new row is added only when EOF shows none was found. In both
	''' cases all ten columns are then written to the current row, so a loaded row with the same key
	''' is overwritten rather than duplicated.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAjusteApuracaoICMSNotasFiscaisEntInfo As AjusteApuracaoICMSNotasFiscaisEntInfo)
		Try
			ValidaDados(objAjusteApuracaoICMSNotasFiscaisEntInfo)
			' With no rows loaded there is nothing to search, so a row is added directly.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objAjusteApuracaoICMSNotasFiscaisEntInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Key fields are written too. On a row that was found they receive the values they
			' already held.
			Me.Empresa_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.Empresa_aainfe
			Me.MesFa_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.MesFa_aainfe
			Me.TipoApur_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.TipoApur_aainfe
			Me.NumNfe_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfe_aainfe
			Me.NumNfeol_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfeol_aainfe
			Me.NumNfeob_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfeob_aainfe
			Me.CodigoTaai_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.CodigoTaai_aainfe
			Me.ValorAjuste_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.ValorAjuste_aainfe
			Me.DataCad_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.DataCad_aainfe
			Me.UsrCad_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.UsrCad_aainfe

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert receives the Info object, so a missing required field
	''' stops the call before the base class sees it.
	''' </summary>
	Public Sub Insert(ByVal objAjusteApuracaoICMSNotasFiscaisEntInfo As AjusteApuracaoICMSNotasFiscaisEntInfo)
		Try
			ValidaDados(objAjusteApuracaoICMSNotasFiscaisEntInfo)
			MyBase.Insert(objAjusteApuracaoICMSNotasFiscaisEntInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validation first, then the base class's Alter with the whole Info
	''' object.
	''' </summary>
	Public Sub Alter(ByVal objAjusteApuracaoICMSNotasFiscaisEntInfo As AjusteApuracaoICMSNotasFiscaisEntInfo)
		Try
			ValidaDados(objAjusteApuracaoICMSNotasFiscaisEntInfo)
			MyBase.Alter(objAjusteApuracaoICMSNotasFiscaisEntInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Packs the six key values into a new Info object and delegates to Delete(info). The other
	''' four fields stay at their defaults, and Delete(info)'s own code reads only the key fields.
	''' </summary>
	Public Sub Delete(ByVal Empresa_aainfe As Int16, ByVal MesFa_aainfe As DateTime, ByVal NumNfeob_aainfe As Int32, ByVal NumNfeol_aainfe As Int32, ByVal NumNfe_aainfe As Int32, ByVal TipoApur_aainfe As Byte)
		Try
			ValidaDELETE(Empresa_aainfe, MesFa_aainfe, NumNfeob_aainfe, NumNfeol_aainfe, NumNfe_aainfe, TipoApur_aainfe)

			Dim objAjusteApuracaoICMSNotasFiscaisEntInfo As New AjusteApuracaoICMSNotasFiscaisEntInfo
			objAjusteApuracaoICMSNotasFiscaisEntInfo.Empresa_aainfe = Empresa_aainfe
			objAjusteApuracaoICMSNotasFiscaisEntInfo.MesFa_aainfe = MesFa_aainfe
			objAjusteApuracaoICMSNotasFiscaisEntInfo.TipoApur_aainfe = TipoApur_aainfe
			objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfe_aainfe = NumNfe_aainfe
			objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfeol_aainfe = NumNfeol_aainfe
			objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfeob_aainfe = NumNfeob_aainfe
			Me.Delete(objAjusteApuracaoICMSNotasFiscaisEntInfo)

		Catch ex As Exception
			Throw
		End Try
    End Sub

	''' <summary>
	''' Runs the base delete first. Then, when rows are loaded, it removes the same key from the
	''' local row set so the loaded rows match without a reload, keeping the caller's cursor
	''' position and filter.
	''' </summary>
	Public Sub Delete(ByVal objAjusteApuracaoICMSNotasFiscaisEntInfo As AjusteApuracaoICMSNotasFiscaisEntInfo)
        Dim Repositorio As New AjusteApuracaoICMSNotasFiscaisEnt
		Try
			ValidaDELETE(objAjusteApuracaoICMSNotasFiscaisEntInfo.Empresa_aainfe, objAjusteApuracaoICMSNotasFiscaisEntInfo.MesFa_aainfe, objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfeob_aainfe, objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfeol_aainfe, objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfe_aainfe, objAjusteApuracaoICMSNotasFiscaisEntInfo.TipoApur_aainfe)
	        MyBase.Delete(objAjusteApuracaoICMSNotasFiscaisEntInfo)

			' With no rows loaded there is no local copy to remove, so the save and restore of
			' position and filter are skipped as well.
			If Me.RowCount <> 0 Then

				'Armazena a situacao que o repositório esta antes da funcao ser executada
				Me.ArmazenarPosicaoEFiltro()

				'Instancia entidade necessaria para atualizar a grid dos repositórios sem ter que comunicar com o bd
				Dim objAjusteApuracaoICMSNotasFiscaisEntInfoEnt As New AjusteApuracaoICMSNotasFiscaisEntInfo
				objAjusteApuracaoICMSNotasFiscaisEntInfoEnt.Empresa_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.Empresa_aainfe
				objAjusteApuracaoICMSNotasFiscaisEntInfoEnt.MesFa_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.MesFa_aainfe
				objAjusteApuracaoICMSNotasFiscaisEntInfoEnt.TipoApur_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.TipoApur_aainfe
				objAjusteApuracaoICMSNotasFiscaisEntInfoEnt.NumNfe_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfe_aainfe
				objAjusteApuracaoICMSNotasFiscaisEntInfoEnt.NumNfeol_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfeol_aainfe
				objAjusteApuracaoICMSNotasFiscaisEntInfoEnt.NumNfeob_aainfe = objAjusteApuracaoICMSNotasFiscaisEntInfo.NumNfeob_aainfe

				'Exclução lógica dos repositories
				Me.FindByPrimaryKey(objAjusteApuracaoICMSNotasFiscaisEntInfoEnt)
				' EOF after the search means the key is not among the loaded rows. Nothing is
				' removed locally, and only the restore runs.
				If Not Me.DefaultView.EOF Then
					' Delete and AcceptChanges both act only on the current row, the one
					' FindByPrimaryKey just selected.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Reposiciona o cursor principal
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info object, carrying the same ten fields that
	''' AddNew(info) writes.
	''' </summary>
	Public Function GetInfoData() As AjusteApuracaoICMSNotasFiscaisEntInfo
		Dim result As AjusteApuracaoICMSNotasFiscaisEntInfo = New AjusteApuracaoICMSNotasFiscaisEntInfo()


		' BOF or EOF means there is no current row. In that case an Info object holding only
		' default values is returned, never Nothing. Callers cannot tell that result from a row
		' whose fields hold defaults.
		If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
		Else
			' Each value is read through its typed property, so it goes through GetField and the
			' typed accessor for the current row.
			result.Empresa_aainfe = Me.Empresa_aainfe
			result.MesFa_aainfe = Me.MesFa_aainfe
			result.TipoApur_aainfe = Me.TipoApur_aainfe
			result.NumNfe_aainfe = Me.NumNfe_aainfe
			result.NumNfeol_aainfe = Me.NumNfeol_aainfe
			result.NumNfeob_aainfe = Me.NumNfeob_aainfe
			result.CodigoTaai_aainfe = Me.CodigoTaai_aainfe
			result.ValorAjuste_aainfe = Me.ValorAjuste_aainfe
			result.DataCad_aainfe = Me.DataCad_aainfe
			result.UsrCad_aainfe = Me.UsrCad_aainfe
		End If

		Return result
	End Function

	''' <summary>
	''' Every property calls CriaADODBAParameter on each read, so CreateParameters, GetDeleteCommand
	''' and the where, aggregate and join builders each get the result of a fresh call. Nothing is
	''' cached in this class. Names carry '@', which GetInsertCommand and AddJoinCondition strip to
	''' get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
		
	
		Public Shared ReadOnly Property Empresa_aainfe As UAUADODB.Parameter
			Get
				' The size argument 0 is used for every fixed-size type in this class; only the
				' two VarChar columns and ValorAjuste pass other numbers.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_aainfe", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property MesFa_aainfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MesFa_aainfe", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoApur_aainfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoApur_aainfe", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumNfe_aainfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_aainfe", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumNfeol_aainfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNfeol_aainfe", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumNfeob_aainfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNfeob_aainfe", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodigoTaai_aainfe As UAUADODB.Parameter
			Get
				' Size 10 is the only length stated for CodigoTaai_aainfe, and the properties of
				' this class do not enforce it.
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoTaai_aainfe", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorAjuste_aainfe As UAUADODB.Parameter
			Get
				' The only parameter built from DataTypeEnum rather than SqlDbType, through the
				' call that takes two numbers, 18 and 6.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorAjuste_aainfe", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_aainfe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_aainfe", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_aainfe As UAUADODB.Parameter
			Get
				' Size 8 for UsrCad_aainfe. As with CodigoTaai_aainfe, nothing in this class
				' checks the length.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_aainfe", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
	
	
	''' <summary>
	''' Instance-property copy of ColumnNames, marked ComClass so COM clients can read the names as
	''' properties through ColumnNamesCOM. It returns the same strings as the constants, so the two
	''' lists must be kept in step.
	''' </summary>
	<ComClass()>
	Public Class AjusteApuracaoICMSNotasFiscaisEntColumnNames

		Public ReadOnly Property Empresa_aainfe As String
			Get
				Return "Empresa_aainfe"
			End Get
		End Property
			
		Public ReadOnly Property MesFa_aainfe As String
			Get
				Return "MesFa_aainfe"
			End Get
		End Property
			
		Public ReadOnly Property TipoApur_aainfe As String
			Get
				Return "TipoApur_aainfe"
			End Get
		End Property
			
		Public ReadOnly Property NumNfe_aainfe As String
			Get
				Return "NumNfe_aainfe"
			End Get
		End Property
			
		Public ReadOnly Property NumNfeol_aainfe As String
			Get
				Return "NumNfeol_aainfe"
			End Get
		End Property
			
		Public ReadOnly Property NumNfeob_aainfe As String
			Get
				Return "NumNfeob_aainfe"
			End Get
		End Property
			
		Public ReadOnly Property CodigoTaai_aainfe As String
			Get
				Return "CodigoTaai_aainfe"
			End Get
		End Property
			
		Public ReadOnly Property ValorAjuste_aainfe As String
			Get
				Return "ValorAjuste_aainfe"
			End Get
		End Property
			
		Public ReadOnly Property DataCad_aainfe As String
			Get
				Return "DataCad_aainfe"
			End Get
		End Property
			
		Public ReadOnly Property UsrCad_aainfe As String
			Get
				Return "UsrCad_aainfe"
			End Get
		End Property
			
	    
	End Class
		

	''' <summary>
	''' Compile-time constants used by the typed and string properties, the null checks and the
	''' where, aggregate and join builders. They are hidden from COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
		Public Const Empresa_aainfe As String = "Empresa_aainfe"
		Public Const MesFa_aainfe As String = "MesFa_aainfe"
		Public Const TipoApur_aainfe As String = "TipoApur_aainfe"
		Public Const NumNfe_aainfe As String = "NumNfe_aainfe"
		Public Const NumNfeol_aainfe As String = "NumNfeol_aainfe"
		Public Const NumNfeob_aainfe As String = "NumNfeob_aainfe"
		Public Const CodigoTaai_aainfe As String = "CodigoTaai_aainfe"
		Public Const ValorAjuste_aainfe As String = "ValorAjuste_aainfe"
		Public Const DataCad_aainfe As String = "DataCad_aainfe"
		Public Const UsrCad_aainfe As String = "UsrCad_aainfe"
    End Class
	

	''' <summary>
	''' Holds the per-column Field slots handed to GetField. All ten start as Nothing.
	''' </summary>
	Private class MyFields

	
		Public Property Empresa_aainfe As UAUADODB.Field
		
		Public Property MesFa_aainfe As UAUADODB.Field
		
		Public Property TipoApur_aainfe As UAUADODB.Field
		
		Public Property NumNfe_aainfe As UAUADODB.Field
		
		Public Property NumNfeol_aainfe As UAUADODB.Field
		
		Public Property NumNfeob_aainfe As UAUADODB.Field
		
		Public Property CodigoTaai_aainfe As UAUADODB.Field
		
		Public Property ValorAjuste_aainfe As UAUADODB.Field
		
		Public Property DataCad_aainfe As UAUADODB.Field
		
		Public Property UsrCad_aainfe As UAUADODB.Field
		
	End Class	
	#Region "Where Clause"
	''' <summary>
	''' Caches one WhereParameter per column, so repeated access to Where.X returns the same object
	''' and registers it on the query only once.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per WhereClause and reused. It holds the clause so its properties reach the
		''' entity's Query and QuerySource.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_aainfe, Parameters.Empresa_aainfe, WhereParameter.Operand.Equal)
					' Registration passes the entity's QuerySource as the source of the condition,
					' alongside the parameter itself.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property MesFa_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.MesFa_aainfe, Parameters.MesFa_aainfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TipoApur_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoApur_aainfe, Parameters.TipoApur_aainfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumNfe_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumNfe_aainfe, Parameters.NumNfe_aainfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumNfeol_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumNfeol_aainfe, Parameters.NumNfeol_aainfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumNfeob_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumNfeob_aainfe, Parameters.NumNfeob_aainfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodigoTaai_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodigoTaai_aainfe, Parameters.CodigoTaai_aainfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorAjuste_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.ValorAjuste_aainfe, Parameters.ValorAjuste_aainfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_aainfe, Parameters.DataCad_aainfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrCad_aainfe() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_aainfe, Parameters.UsrCad_aainfe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Clears the ten cached parameters and flushes the query's where parameters together.
		''' Clearing only one side would leave cached objects no longer on the query, or query
		''' conditions with no cached handle.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_aainfe_W = Nothing
		_MesFa_aainfe_W = Nothing
		_TipoApur_aainfe_W = Nothing
		_NumNfe_aainfe_W = Nothing
		_NumNfeol_aainfe_W = Nothing
		_NumNfeob_aainfe_W = Nothing
		_CodigoTaai_aainfe_W = Nothing
		_ValorAjuste_aainfe_W = Nothing
		_DataCad_aainfe_W = Nothing
		_UsrCad_aainfe_W = Nothing
			Me._entity.Query.FlushWhereParameters()
			
		End Sub
		
		Public ReadOnly Property Empresa_aainfe() As WhereParameter 
			Get
				' The first access fills the cache from TearOff, and later accesses return it, so
				' two reads of Empresa_aainfe give the same condition object.
				If _Empresa_aainfe_W Is Nothing Then
					_Empresa_aainfe_W = TearOff.Empresa_aainfe
				End If
				Return _Empresa_aainfe_W
			End Get
		End Property

		Public ReadOnly Property MesFa_aainfe() As WhereParameter 
			Get
				If _MesFa_aainfe_W Is Nothing Then
					_MesFa_aainfe_W = TearOff.MesFa_aainfe
				End If
				Return _MesFa_aainfe_W
			End Get
		End Property

		Public ReadOnly Property TipoApur_aainfe() As WhereParameter 
			Get
				If _TipoApur_aainfe_W Is Nothing Then
					_TipoApur_aainfe_W = TearOff.TipoApur_aainfe
				End If
				Return _TipoApur_aainfe_W
			End Get
		End Property

		Public ReadOnly Property NumNfe_aainfe() As WhereParameter 
			Get
				If _NumNfe_aainfe_W Is Nothing Then
					_NumNfe_aainfe_W = TearOff.NumNfe_aainfe
				End If
				Return _NumNfe_aainfe_W
			End Get
		End Property

		Public ReadOnly Property NumNfeol_aainfe() As WhereParameter 
			Get
				If _NumNfeol_aainfe_W Is Nothing Then
					_NumNfeol_aainfe_W = TearOff.NumNfeol_aainfe
				End If
				Return _NumNfeol_aainfe_W
			End Get
		End Property

		Public ReadOnly Property NumNfeob_aainfe() As WhereParameter 
			Get
				If _NumNfeob_aainfe_W Is Nothing Then
					_NumNfeob_aainfe_W = TearOff.NumNfeob_aainfe
				End If
				Return _NumNfeob_aainfe_W
			End Get
		End Property

		Public ReadOnly Property CodigoTaai_aainfe() As WhereParameter 
			Get
				If _CodigoTaai_aainfe_W Is Nothing Then
					_CodigoTaai_aainfe_W = TearOff.CodigoTaai_aainfe
				End If
				Return _CodigoTaai_aainfe_W
			End Get
		End Property

		Public ReadOnly Property ValorAjuste_aainfe() As WhereParameter 
			Get
				If _ValorAjuste_aainfe_W Is Nothing Then
					_ValorAjuste_aainfe_W = TearOff.ValorAjuste_aainfe
				End If
				Return _ValorAjuste_aainfe_W
			End Get
		End Property

		Public ReadOnly Property DataCad_aainfe() As WhereParameter 
			Get
				If _DataCad_aainfe_W Is Nothing Then
					_DataCad_aainfe_W = TearOff.DataCad_aainfe
				End If
				Return _DataCad_aainfe_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_aainfe() As WhereParameter 
			Get
				If _UsrCad_aainfe_W Is Nothing Then
					_UsrCad_aainfe_W = TearOff.UsrCad_aainfe
				End If
				Return _UsrCad_aainfe_W
			End Get
		End Property

		''' <summary>
		''' One slot per column. Nothing means the column has not been registered since this clause
		''' was created or last reset.
		''' </summary>
		Private _Empresa_aainfe_W As WhereParameter = Nothing 
		Private _MesFa_aainfe_W As WhereParameter = Nothing 
		Private _TipoApur_aainfe_W As WhereParameter = Nothing 
		Private _NumNfe_aainfe_W As WhereParameter = Nothing 
		Private _NumNfeol_aainfe_W As WhereParameter = Nothing 
		Private _NumNfeob_aainfe_W As WhereParameter = Nothing 
		Private _CodigoTaai_aainfe_W As WhereParameter = Nothing 
		Private _ValorAjuste_aainfe_W As WhereParameter = Nothing 
		Private _DataCad_aainfe_W As WhereParameter = Nothing 
		Private _UsrCad_aainfe_W As WhereParameter = Nothing 

		''' <summary>
		''' The owning entity, passed in by Where. The tear-off reaches its Query and QuerySource
		''' through the clause.
		''' </summary>
		Private _entity As BusinessEntity	
		Private _tearOff As TearOffWhereParameter
    End Class 
	
	''' <summary>
	''' Same caching pattern as WhereClause, but parameters go to the Query's aggregate list and
	''' carry no operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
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
		
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_aainfe() As AggregateParameter
				Get
					' Each TearOff read adds another aggregate parameter, and
					' Aggregate.Empresa_aainfe caches it so it is added once.
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_aainfe, Parameters.Empresa_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property MesFa_aainfe() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.MesFa_aainfe, Parameters.MesFa_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TipoApur_aainfe() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoApur_aainfe, Parameters.TipoApur_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumNfe_aainfe() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_aainfe, Parameters.NumNfe_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumNfeol_aainfe() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumNfeol_aainfe, Parameters.NumNfeol_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumNfeob_aainfe() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumNfeob_aainfe, Parameters.NumNfeob_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodigoTaai_aainfe() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTaai_aainfe, Parameters.CodigoTaai_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ValorAjuste_aainfe() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ValorAjuste_aainfe, Parameters.ValorAjuste_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_aainfe() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_aainfe, Parameters.DataCad_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrCad_aainfe() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_aainfe, Parameters.UsrCad_aainfe)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
				
		''' <summary>
		''' Clears the cache and flushes the aggregate list together, keeping the cached slots and
		''' the query's list in step as WhereClauseReset does.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_aainfe_W = Nothing
		_MesFa_aainfe_W = Nothing
		_TipoApur_aainfe_W = Nothing
		_NumNfe_aainfe_W = Nothing
		_NumNfeol_aainfe_W = Nothing
		_NumNfeob_aainfe_W = Nothing
		_CodigoTaai_aainfe_W = Nothing
		_ValorAjuste_aainfe_W = Nothing
		_DataCad_aainfe_W = Nothing
		_UsrCad_aainfe_W = Nothing
		Me._entity.Query.FlushAggregateParameters()
			
		End Sub
	
		Public ReadOnly Property Empresa_aainfe() As AggregateParameter 
			Get
				If _Empresa_aainfe_W Is Nothing Then
					_Empresa_aainfe_W = TearOff.Empresa_aainfe
				End If
				Return _Empresa_aainfe_W
			End Get
		End Property

		Public ReadOnly Property MesFa_aainfe() As AggregateParameter 
			Get
				If _MesFa_aainfe_W Is Nothing Then
					_MesFa_aainfe_W = TearOff.MesFa_aainfe
				End If
				Return _MesFa_aainfe_W
			End Get
		End Property

		Public ReadOnly Property TipoApur_aainfe() As AggregateParameter 
			Get
				If _TipoApur_aainfe_W Is Nothing Then
					_TipoApur_aainfe_W = TearOff.TipoApur_aainfe
				End If
				Return _TipoApur_aainfe_W
			End Get
		End Property

		Public ReadOnly Property NumNfe_aainfe() As AggregateParameter 
			Get
				If _NumNfe_aainfe_W Is Nothing Then
					_NumNfe_aainfe_W = TearOff.NumNfe_aainfe
				End If
				Return _NumNfe_aainfe_W
			End Get
		End Property

		Public ReadOnly Property NumNfeol_aainfe() As AggregateParameter 
			Get
				If _NumNfeol_aainfe_W Is Nothing Then
					_NumNfeol_aainfe_W = TearOff.NumNfeol_aainfe
				End If
				Return _NumNfeol_aainfe_W
			End Get
		End Property

		Public ReadOnly Property NumNfeob_aainfe() As AggregateParameter 
			Get
				If _NumNfeob_aainfe_W Is Nothing Then
					_NumNfeob_aainfe_W = TearOff.NumNfeob_aainfe
				End If
				Return _NumNfeob_aainfe_W
			End Get
		End Property

		Public ReadOnly Property CodigoTaai_aainfe() As AggregateParameter 
			Get
				If _CodigoTaai_aainfe_W Is Nothing Then
					_CodigoTaai_aainfe_W = TearOff.CodigoTaai_aainfe
				End If
				Return _CodigoTaai_aainfe_W
			End Get
		End Property

		Public ReadOnly Property ValorAjuste_aainfe() As AggregateParameter 
			Get
				If _ValorAjuste_aainfe_W Is Nothing Then
					_ValorAjuste_aainfe_W = TearOff.ValorAjuste_aainfe
				End If
				Return _ValorAjuste_aainfe_W
			End Get
		End Property

		Public ReadOnly Property DataCad_aainfe() As AggregateParameter 
			Get
				If _DataCad_aainfe_W Is Nothing Then
					_DataCad_aainfe_W = TearOff.DataCad_aainfe
				End If
				Return _DataCad_aainfe_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_aainfe() As AggregateParameter 
			Get
				If _UsrCad_aainfe_W Is Nothing Then
					_UsrCad_aainfe_W = TearOff.UsrCad_aainfe
				End If
				Return _UsrCad_aainfe_W
			End Get
		End Property

		Private _Empresa_aainfe_W As AggregateParameter = Nothing
		Private _MesFa_aainfe_W As AggregateParameter = Nothing
		Private _TipoApur_aainfe_W As AggregateParameter = Nothing
		Private _NumNfe_aainfe_W As AggregateParameter = Nothing
		Private _NumNfeol_aainfe_W As AggregateParameter = Nothing
		Private _NumNfeob_aainfe_W As AggregateParameter = Nothing
		Private _CodigoTaai_aainfe_W As AggregateParameter = Nothing
		Private _ValorAjuste_aainfe_W As AggregateParameter = Nothing
		Private _DataCad_aainfe_W As AggregateParameter = Nothing
		Private _UsrCad_aainfe_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity	
		Private _tearOff As TearOffAggregateParameter
	 
	End Class  '  -- END CLASS GENERATED AggregateClause
    
	''' <summary>
	''' Helper class for JoinClause
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
		
        ''' <summary>
        ''' Wraps an existing JoinParameter. Conditions and result columns live in that parameter,
        ''' so two JoinClause objects over it share them while keeping separate cached properties.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
			
            Me._joinparameter = JParameter
        End Sub
        
        
		''' <summary>
		''' Created once per JoinClause over the same JoinParameter. Its properties find or add
		''' conditions in that parameter's dictionary.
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
		''' Forwards to the JoinParameter. The name is passed as given, with no check against
		''' ColumnNames.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Public, unlike ClearJoinConditions, which is Protected and so reachable only from a
		''' derived JoinClause.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clearing the dictionary alone would leave cached conditions that are no longer in it.
		''' Nulling the ten slots makes the next property access create and register fresh ones.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_aainfe_J = Nothing
			_MesFa_aainfe_J = Nothing
			_TipoApur_aainfe_J = Nothing
			_NumNfe_aainfe_J = Nothing
			_NumNfeol_aainfe_J = Nothing
			_NumNfeob_aainfe_J = Nothing
			_CodigoTaai_aainfe_J = Nothing
			_ValorAjuste_aainfe_J = Nothing
			_DataCad_aainfe_J = Nothing
			_UsrCad_aainfe_J = Nothing
		End Sub
		
		''' <summary>
		''' The left-hand text is the dictionary key, so a second call with the same column and
		''' source returns the existing condition. In that case the Operand argument is not applied,
		''' and the first condition keeps its operand.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim sleft As String
			If FromJoinClause Is Nothing Then
				
				' With no source clause, the left side is the bare column name: '@NumNfe_aainfe'
				' gives NumNfe_aainfe. That is the same key the tear-off properties use, so both
				' routes find each other's conditions.
				sleft = ColumnParameter.Name.Replace("@", "")
			Else
				
				' With a source clause, the name is qualified by that clause's alias: alias A and
				' '@NumNfe_aainfe' give [A].[NumNfe_aainfe].
				sleft = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim j As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(sleft) Then

				j = Me._joinparameter.JoinConditions(sleft)
			Else

				' New conditions made here pass Nothing as the last argument, while the tear-off
				' conditions pass the table name.
				j = New JoinCondition(sleft, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(j)
			End If
			
			
			Return j

		End Function

		''' <summary>
		''' The first access fills the slot from TearOff, and later accesses return it until
		''' ClearJoinConditions nulls it.
		''' </summary>
		Public ReadOnly Property Empresa_aainfe() As JoinCondition
			Get
				If _Empresa_aainfe_J Is Nothing Then
					_Empresa_aainfe_J = TearOff.Empresa_aainfe
				End If
				Return _Empresa_aainfe_J
			End Get
		End Property
			
		Public ReadOnly Property MesFa_aainfe() As JoinCondition
			Get
				If _MesFa_aainfe_J Is Nothing Then
					_MesFa_aainfe_J = TearOff.MesFa_aainfe
				End If
				Return _MesFa_aainfe_J
			End Get
		End Property
			
		Public ReadOnly Property TipoApur_aainfe() As JoinCondition
			Get
				If _TipoApur_aainfe_J Is Nothing Then
					_TipoApur_aainfe_J = TearOff.TipoApur_aainfe
				End If
				Return _TipoApur_aainfe_J
			End Get
		End Property
			
		Public ReadOnly Property NumNfe_aainfe() As JoinCondition
			Get
				If _NumNfe_aainfe_J Is Nothing Then
					_NumNfe_aainfe_J = TearOff.NumNfe_aainfe
				End If
				Return _NumNfe_aainfe_J
			End Get
		End Property
			
		Public ReadOnly Property NumNfeol_aainfe() As JoinCondition
			Get
				If _NumNfeol_aainfe_J Is Nothing Then
					_NumNfeol_aainfe_J = TearOff.NumNfeol_aainfe
				End If
				Return _NumNfeol_aainfe_J
			End Get
		End Property
			
		Public ReadOnly Property NumNfeob_aainfe() As JoinCondition
			Get
				If _NumNfeob_aainfe_J Is Nothing Then
					_NumNfeob_aainfe_J = TearOff.NumNfeob_aainfe
				End If
				Return _NumNfeob_aainfe_J
			End Get
		End Property
			
		Public ReadOnly Property CodigoTaai_aainfe() As JoinCondition
			Get
				If _CodigoTaai_aainfe_J Is Nothing Then
					_CodigoTaai_aainfe_J = TearOff.CodigoTaai_aainfe
				End If
				Return _CodigoTaai_aainfe_J
			End Get
		End Property
			
		Public ReadOnly Property ValorAjuste_aainfe() As JoinCondition
			Get
				If _ValorAjuste_aainfe_J Is Nothing Then
					_ValorAjuste_aainfe_J = TearOff.ValorAjuste_aainfe
				End If
				Return _ValorAjuste_aainfe_J
			End Get
		End Property
			
		Public ReadOnly Property DataCad_aainfe() As JoinCondition
			Get
				If _DataCad_aainfe_J Is Nothing Then
					_DataCad_aainfe_J = TearOff.DataCad_aainfe
				End If
				Return _DataCad_aainfe_J
			End Get
		End Property
			
		Public ReadOnly Property UsrCad_aainfe() As JoinCondition
			Get
				If _UsrCad_aainfe_J Is Nothing Then
					_UsrCad_aainfe_J = TearOff.UsrCad_aainfe
				End If
				Return _UsrCad_aainfe_J
			End Get
		End Property
			

		''' <summary>
		''' One cached condition per column, private to this JoinClause wrapper and not shared with
		''' other wrappers over the same JoinParameter.
		''' </summary>
		Private _Empresa_aainfe_J As JoinCondition = Nothing
		Private _MesFa_aainfe_J As JoinCondition = Nothing
		Private _TipoApur_aainfe_J As JoinCondition = Nothing
		Private _NumNfe_aainfe_J As JoinCondition = Nothing
		Private _NumNfeol_aainfe_J As JoinCondition = Nothing
		Private _NumNfeob_aainfe_J As JoinCondition = Nothing
		Private _CodigoTaai_aainfe_J As JoinCondition = Nothing
		Private _ValorAjuste_aainfe_J As JoinCondition = Nothing
		Private _DataCad_aainfe_J As JoinCondition = Nothing
		Private _UsrCad_aainfe_J As JoinCondition = Nothing


		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				
			Public ReadOnly Property Empresa_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("Empresa_aainfe") Then
						cond = _clause.JoinConditions("Empresa_aainfe")
					Else
						' New conditions use Equal and carry the table name as a literal written
						' into each property. That literal does not follow QuerySource.
						cond = New JoinCondition("Empresa_aainfe", Parameters.Empresa_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property MesFa_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("MesFa_aainfe") Then
						cond = _clause.JoinConditions("MesFa_aainfe")
					Else
						cond = New JoinCondition("MesFa_aainfe", Parameters.MesFa_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property TipoApur_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoApur_aainfe") Then
						cond = _clause.JoinConditions("TipoApur_aainfe")
					Else
						cond = New JoinCondition("TipoApur_aainfe", Parameters.TipoApur_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property NumNfe_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumNfe_aainfe") Then
						cond = _clause.JoinConditions("NumNfe_aainfe")
					Else
						cond = New JoinCondition("NumNfe_aainfe", Parameters.NumNfe_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property NumNfeol_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumNfeol_aainfe") Then
						cond = _clause.JoinConditions("NumNfeol_aainfe")
					Else
						cond = New JoinCondition("NumNfeol_aainfe", Parameters.NumNfeol_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property NumNfeob_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumNfeob_aainfe") Then
						cond = _clause.JoinConditions("NumNfeob_aainfe")
					Else
						cond = New JoinCondition("NumNfeob_aainfe", Parameters.NumNfeob_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property CodigoTaai_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodigoTaai_aainfe") Then
						cond = _clause.JoinConditions("CodigoTaai_aainfe")
					Else
						cond = New JoinCondition("CodigoTaai_aainfe", Parameters.CodigoTaai_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property ValorAjuste_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorAjuste_aainfe") Then
						cond = _clause.JoinConditions("ValorAjuste_aainfe")
					Else
						cond = New JoinCondition("ValorAjuste_aainfe", Parameters.ValorAjuste_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property DataCad_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_aainfe") Then
						cond = _clause.JoinConditions("DataCad_aainfe")
					Else
						cond = New JoinCondition("DataCad_aainfe", Parameters.DataCad_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Public ReadOnly Property UsrCad_aainfe() As JoinCondition
				Get
					Dim cond As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrCad_aainfe") Then
						cond = _clause.JoinConditions("UsrCad_aainfe")
					Else
						cond = New JoinCondition("UsrCad_aainfe", Parameters.UsrCad_aainfe, "", WhereParameter.Operand.Equal, False, Nothing, "AjusteApuracaoICMSNotasFiscaisEnt")
						_clause.AddJoinCondition(cond)
					End If
					Return cond
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
	End Class  '  -- END CLASS GENERATED JoinClause
	#End Region

	''' <summary>
	''' Provides access to the JoinClause object when Joining multiple tables.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' </summary>
		''' <param name="JoinedAlias">JoinedAlias Name</param>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				' Returns a new JoinClause on every read, so cached condition properties are not
				' shared across reads, while the conditions persist in the underlying
				' JoinParameter. An alias not in the list gives Nothing.
				If (Me.Contains(JoinedAlias)) Then
					return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					return Nothing
				End If
			End Get
        End Property
	End Class	
	
    ''' <summary>
    ''' Stays Nothing until Joins is first read. Nothing shown here resets it afterwards.
    ''' </summary>
    Private _joins as JoinsProxy = Nothing

    ''' <summary>
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        get
            if _joins Is Nothing Then
				_joins = new JoinsProxy
                ' SetJoins runs only when the proxy is created, so the Query keeps the same proxy
                ' on every later read of Joins.
                Me.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))                
            End If
            
            Return _joins
        End Get
    End Property	


End Class
