' Maps the ItensContratoHist table onto a row-cursor entity built on SqlClientEntity. Typed column
' properties read and write the current row, and their string twins prefixed s_ convert between
' text and NULL. Loading runs SELECT text through LoadFromSql, while GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand give the base class ADO commands whose parameters all come
' from the shared Parameters factory, so names, types and order are fixed in one place. AddNew,
' Insert, Alter, Delete and GetInfoData move whole rows between the entity and
' ItensContratoHistInfo objects, keyed by Contrato, Empresa, Item and NumHist. Where, Aggregate
' and Joins lazily build clause objects that register conditions on the entity's Query, and each
' per-column accessor keeps what it registered until the matching reset.
Option Strict Off
Option Explicit On 

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports ExceptionValoresInvalidos
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Exception
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' MustInherit, so only a derived class can be created. Every column property, LoadByPrimaryKey and
''' each s_ property is Overridable, so a subclass can replace access to one column without touching
''' the rest. Code that goes through Me, such as the s_ setters and AddNew(Info), picks up those
''' overrides too.
''' </summary>
Public MustInherit Class _ItensContratoHist
   Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot to MyBase.GetField
	''' together with the column name. A new MyFields starts with every slot set to Nothing.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Backing store for ColumnNamesCOM. It stays Nothing until the first call and is then reused
	''' for the life of the entity.
	''' </summary>
	Private _columnNamesCom As ItensContratoHistColumnNames

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	
    Public Sub New() 

        ' The table name set here is read by LoadAll, LoadByPrimaryKey, all three command builders
        ' and every Where condition. Changing it points the whole entity at another table.
        Me.QuerySource = "ItensContratoHist"
		
    End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		

	End Sub

    Public Function LoadAll() As Boolean
		
		' Nothing means no parameters are bound, which fits a statement that has no placeholders.
		Dim parameters As ListDictionary = Nothing
		
		
		
		' Reads every column of every row in the table, with no filter, through the same
		' LoadFromSql path that the keyed load uses.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
    End Function

    ''' <summary>
    ''' Loads the rows that match all four key values. The values travel as a ListDictionary keyed
    ''' by the Parameter objects from the Parameters factory, and the same dictionary goes to
    ''' CriaDeclaracaoParametros and to LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Contrato_itensHist As Integer, Empresa_itensHist As Short, Item_itensHist As Short, NumHist_itenshist As Integer) As Boolean

        ' The entries are added in the order Empresa, Contrato, NumHist, Item. This is the same
        ' order GetDeleteCommand uses and the order CreateParameters starts with.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim strPK As String = ""


        ' Each Parameters getter calls the factory again, so the key object stored here is
        ' whatever that call returns. The boxed Short, Integer, Short and Integer values sit next
        ' to their keys.
        parameters.Add(_ItensContratoHist.Parameters.Empresa_itensHist, Empresa_itensHist)
        parameters.Add(_ItensContratoHist.Parameters.Contrato_itensHist, Contrato_itensHist)
        parameters.Add(_ItensContratoHist.Parameters.NumHist_itenshist, NumHist_itenshist)
        parameters.Add(_ItensContratoHist.Parameters.Item_itensHist, Item_itensHist)

        ' The text that CriaDeclaracaoParametros builds from the dictionary goes first, before the
        ' SELECT, so the statement sent to LoadFromSql starts with it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strPK is still an empty string at this point, so the text stops right after WHERE. The
        ' key condition is appended in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" + QuerySource + "] WHERE " + strPK


        ' The condition text comes from the base class and is appended directly after the WHERE
        ' that was already written.
        strPK = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & strPK, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns the ItensContratoHistColumnNames instance, creating it on the first call. Repeated
    ''' calls return the same object, so holding a reference to it and calling again give the same
    ''' thing.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensContratoHistColumnNames
        If (_columnNamesCom IsNot Nothing) Then
            Return _columnNamesCom
        Else
            _columnNamesCom = New ItensContratoHistColumnNames()
            Return _columnNamesCom
        End If
    End Function
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Public Overridable Property Empresa_itensHist As Short
		Get
			' Reads the value from the row the cursor is on, so the result depends on earlier
			' positioning through Item, FindByPrimaryKey or the base cursor calls. The Short type
			' matches the SmallInt parameter declared for this column.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_itensHist, ColumnNames.Empresa_itensHist))
		End Get
		Set
            ' Writes to the current row only. The s_Empresa_itensHist setter and AddNew(Info) both
            ' route through here, so an override of this property also sees their writes.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_itensHist, ColumnNames.Empresa_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Integer property backed by the Int parameter. Contrato_itensHist is one of the four key
	''' columns, so changing it on a loaded row changes the key that FindByPrimaryKey and Delete
	''' search on.
	''' </summary>
	Public Overridable Property Contrato_itensHist As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_itensHist, ColumnNames.Contrato_itensHist))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_itensHist, ColumnNames.Contrato_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Integer key column, paired with an Int parameter. It is listed last in GetPrimaryKeyFields
	''' but third in the parameter order.
	''' </summary>
	Public Overridable Property NumHist_itenshist As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumHist_itenshist, ColumnNames.NumHist_itenshist))
		End Get
		Set
            MyBase.SetInteger(MyBase.GetField(fields.NumHist_itenshist, ColumnNames.NumHist_itenshist), Value)
		End Set
	End Property

	''' <summary>
	''' Short key column, paired with a SmallInt parameter. It is unrelated to the Sub Item, which
	''' moves the cursor and does not read this column.
	''' </summary>
	Public Overridable Property Item_itensHist As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Item_itensHist, ColumnNames.Item_itensHist))
		End Get
		Set
            MyBase.SetShort(MyBase.GetField(fields.Item_itensHist, ColumnNames.Item_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' String column whose parameter is declared as VarChar of size 10. The property does no length
	''' check, so any length limit comes from the parameter or the database.
	''' </summary>
	Public Overridable Property Serv_itensHist As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_itensHist, ColumnNames.Serv_itensHist))
		End Get
		Set
            MyBase.SetString(MyBase.GetField(fields.Serv_itensHist, ColumnNames.Serv_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Text column whose parameter is declared as VarChar 255, the widest text parameter in this
	''' entity.
	''' </summary>
	Public Overridable Property Descr_itensHist As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_itensHist, ColumnNames.Descr_itensHist))
		End Get
		Set
            MyBase.SetString(MyBase.GetField(fields.Descr_itensHist, ColumnNames.Descr_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Text column with a VarChar size-5 parameter.
	''' </summary>
	Public Overridable Property Unid_itensHist As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Unid_itensHist, ColumnNames.Unid_itensHist))
		End Get
		Set
            MyBase.SetString(MyBase.GetField(fields.Unid_itensHist, ColumnNames.Unid_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Double column. Its parameter uses DataTypeEnum.adDouble instead of a SqlDbType value, and
	''' Preco_itensHist and SaldoMedicao_ItensHist do the same.
	''' </summary>
	Public Overridable Property Qtde_itensHist As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_itensHist, ColumnNames.Qtde_itensHist))
		End Get
		Set
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_itensHist, ColumnNames.Qtde_itensHist), Value)
		End Set
	End Property

	Public Overridable Property Preco_itensHist As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_itensHist, ColumnNames.Preco_itensHist))
		End Get
		Set
            MyBase.SetDouble(MyBase.GetField(fields.Preco_itensHist, ColumnNames.Preco_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Byte column, so it holds only 0 to 255 in VB. It matches the TinyInt parameter.
	''' </summary>
	Public Overridable Property Origem_itensHist As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Origem_itensHist, ColumnNames.Origem_itensHist))
		End Get
		Set
            MyBase.SetByte(MyBase.GetField(fields.Origem_itensHist, ColumnNames.Origem_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Short column, holding -32768 to 32767, with a SmallInt parameter.
	''' </summary>
	Public Overridable Property Reaj_itensHist As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Reaj_itensHist, ColumnNames.Reaj_itensHist))
		End Get
		Set
            MyBase.SetShort(MyBase.GetField(fields.Reaj_itensHist, ColumnNames.Reaj_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Text column with a VarChar 30 parameter, the same size as Categ_itensHist.
	''' </summary>
	Public Overridable Property Cap_itensHist As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cap_itensHist, ColumnNames.Cap_itensHist))
		End Get
		Set
            MyBase.SetString(MyBase.GetField(fields.Cap_itensHist, ColumnNames.Cap_itensHist), Value)
		End Set
	End Property

	Public Overridable Property Categ_itensHist As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Categ_itensHist, ColumnNames.Categ_itensHist))
		End Get
		Set
            MyBase.SetString(MyBase.GetField(fields.Categ_itensHist, ColumnNames.Categ_itensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean column paired with a Bit parameter. AddNew(Info) and GetInfoData copy it without a
	''' NULL check.
	''' </summary>
	Public Overridable Property TipoServMat_ItensHist As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TipoServMat_ItensHist, ColumnNames.TipoServMat_ItensHist))
		End Get
		Set
            MyBase.SetBoolean(MyBase.GetField(fields.TipoServMat_ItensHist, ColumnNames.TipoServMat_ItensHist), Value)
		End Set
	End Property

	''' <summary>
	''' Double column. Like TipoServMat_ItensHist, it is copied without a NULL check in AddNew(Info)
	''' and GetInfoData.
	''' </summary>
	Public Overridable Property SaldoMedicao_ItensHist As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.SaldoMedicao_ItensHist, ColumnNames.SaldoMedicao_ItensHist))
		End Get
		Set
            MyBase.SetDouble(MyBase.GetField(fields.SaldoMedicao_ItensHist, ColumnNames.SaldoMedicao_ItensHist), Value)
		End Set
	End Property

	''' <summary>
	''' String view of the Short column. NULL reads as an empty string, and an empty string writes
	''' NULL, so the s_ properties can move NULL through plain text such as a form field.
	''' </summary>
	Public Overridable Property s_Empresa_itensHist As String
		Get
            ' The NULL check comes first, so GetShortAsString is reached only when the column has
            ' a value.
            If MyBase.IsColumnNull(ColumnNames.Empresa_itensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_itensHist, ColumnNames.Empresa_itensHist))
			End If
		End Get
		Set
            ' VB's = on strings treats Nothing as an empty string, so assigning Nothing also marks
            ' the column NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_itensHist)
            Else
				' The converted value goes through the typed property instead of straight to the
				' base setter, so an override of Empresa_itensHist also runs for text input.
				Me.Empresa_itensHist = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_itensHist As String
		Get
            ' Same NULL-to-empty rule as s_Empresa_itensHist, here for an Integer column formatted
            ' through GetIntegerAsString.
            If MyBase.IsColumnNull(ColumnNames.Contrato_itensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_itensHist, ColumnNames.Contrato_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_itensHist)
            Else
				' For example, the text "1234" is converted by SetIntegerAsString and then stored
				' through the Contrato_itensHist property.
				Me.Contrato_itensHist = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumHist_itenshist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.NumHist_itenshist) Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHist_itenshist, ColumnNames.NumHist_itenshist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumHist_itenshist)
            Else
				' The Integer conversion path again, for the NumHist key column. An empty string
				' makes this key column NULL.
				Me.NumHist_itenshist = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Item_itensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Item_itensHist, ColumnNames.Item_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Item_itensHist)
            Else
				' Key column set from text through SetShortAsString, like s_Empresa_itensHist.
				Me.Item_itensHist = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Serv_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Serv_itensHist) Then
				Return String.Empty
			Else
                ' For string columns, a stored NULL and text that is only converted both come back
                ' as strings here. Only the NULL check makes the difference.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_itensHist, ColumnNames.Serv_itensHist))
			End If
		End Get
		Set
            ' An empty string cannot be stored as empty text through this setter. It becomes NULL,
            ' and reading it back gives an empty string again, so through the s_ properties the
            ' two cases look the same.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Serv_itensHist)
            Else
				Me.Serv_itensHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Descr_itensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_itensHist, ColumnNames.Descr_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descr_itensHist)
            Else
				Me.Descr_itensHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Unid_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Unid_itensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Unid_itensHist, ColumnNames.Unid_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Unid_itensHist)
            Else
				Me.Unid_itensHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Qtde_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_itensHist) Then
				Return String.Empty
			Else
                ' Double values come back as text formatted by GetDoubleAsString, and NULL comes
                ' back as an empty string.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_itensHist, ColumnNames.Qtde_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Qtde_itensHist)
            Else
				' Text goes through SetDoubleAsString and then the Double property. The same path
				' serves Preco_itensHist and SaldoMedicao_ItensHist.
				Me.Qtde_itensHist = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Preco_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Preco_itensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_itensHist, ColumnNames.Preco_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Preco_itensHist)
            Else
				Me.Preco_itensHist = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Origem_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Origem_itensHist) Then
				Return String.Empty
			Else
                ' Byte column formatted by GetByteAsString, so the text shows a value from 0 to
                ' 255.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_itensHist, ColumnNames.Origem_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Origem_itensHist)
            Else
				' The parsed result is assigned to the Byte property Origem_itensHist.
				Me.Origem_itensHist = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Reaj_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Reaj_itensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Reaj_itensHist, ColumnNames.Reaj_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Reaj_itensHist)
            Else
				Me.Reaj_itensHist = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cap_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Cap_itensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_itensHist, ColumnNames.Cap_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Cap_itensHist)
            Else
				Me.Cap_itensHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Categ_itensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.Categ_itensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Categ_itensHist, ColumnNames.Categ_itensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Categ_itensHist)
            Else
				Me.Categ_itensHist = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoServMat_ItensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.TipoServMat_ItensHist) Then
				Return String.Empty
			Else
                ' Boolean formatting is left to GetBooleanAsString. An empty string still means
                ' NULL, as in every s_ property.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoServMat_ItensHist, ColumnNames.TipoServMat_ItensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoServMat_ItensHist)
            Else
				' SetBooleanAsString converts the text before it is assigned to the Boolean
				' property.
				Me.TipoServMat_ItensHist = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_SaldoMedicao_ItensHist As String
		Get
            If MyBase.IsColumnNull(ColumnNames.SaldoMedicao_ItensHist) Then
				Return String.Empty
			Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.SaldoMedicao_ItensHist, ColumnNames.SaldoMedicao_ItensHist))
			End If
		End Get
		Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.SaldoMedicao_ItensHist)
            Else
				' The SaldoMedicao column follows the same Double text path as Qtde_itensHist and
				' Preco_itensHist.
				Me.SaldoMedicao_ItensHist = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property


	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Creates the WhereClause on first access and reuses it afterwards. The clause holds Me, so
	''' the conditions it registers land on this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Lazily creates the AggregateClause bound to this entity, following the same pattern as
	''' Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' The ADO command is created fresh on each call, so commands built by earlier calls are
		' not shared.
		Dim cmd As Command = New CommandClass()
		Dim nomes As New StringBuilder
		Dim partesnomes As New StringBuilder()
		Dim parametro As UAUADODB.Parameter

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters sets both the column list and the placeholder order. Because ? markers
        ' are positional, the values must be bound in that same order.
        Me.CreateParameters(cmd)

		' For each parameter, strips the @ to get the column name and adds one ? marker. For
		' example, @Empresa_itensHist adds "[Empresa_itensHist]," and "?,".
		For Each parametro In cmd.Parameters
			nomes.Append("[")
			nomes.Append(parametro.Name.Replace("@", ""))
			nomes.Append("],")
			partesnomes.Append("?,")
		Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. The result is INSERT
        ' INTO [ItensContratoHist] ([Empresa_itensHist],...,[SaldoMedicao_ItensHist]) VALUES
        ' (?,...,?) with fifteen markers. CreateParameters appends fifteen parameters, so neither
        ' builder is empty and Length - 1 never goes negative.
        cmd.CommandText = String.Format(("INSERT INTO [{0}] ({1}) VALUES ({2})  "), Me.QuerySource, nomes.ToString(0, nomes.Length - 1), partesnomes.ToString(0, partesnomes.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same fifteen parameters, in the same order, as the insert. The statement text comes
	''' from GetSQLUpdate in the base class, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

	''' <summary>
	''' Only the four key columns become parameters, in the order Empresa, Contrato, NumHist, Item,
	''' matching the dictionary in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlBuilder As New StringBuilder
		Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Empresa_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Contrato_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.NumHist_itenshist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Item_itensHist)
        ' CommandText is first set to the text built from this command's own parameters, and the
        ' DELETE is appended after it, so that text precedes the statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

	''' <summary>
	''' Appends all fifteen column parameters, key columns first. The insert and update commands
	''' share this list, so adding or reordering a column here changes both statements and their
	''' parameter counts together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Empresa_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Contrato_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.NumHist_itenshist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Item_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Serv_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Descr_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Unid_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Qtde_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Preco_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Origem_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Reaj_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Cap_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.Categ_itensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.TipoServMat_ItensHist)
		cmd.Parameters.Append(_ItensContratoHist.Parameters.SaldoMedicao_ItensHist)
    End Sub

    ''' <summary>
    ''' Lists the key columns in the order Contrato, Empresa, Item, NumHist. Each entry equals a
    ''' ColumnNames constant and a parameter name without its @.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' A new array is built on each call, so a caller that changes the returned array does not
        ' change what later calls return.
        Dim pk() As String = {"Contrato_itensHist", "Empresa_itensHist", "Item_itensHist", "NumHist_itenshist"}

        Return pk

    End Function

  ''' <summary>
  ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Each call
  ''' costs up to RowCount - 1 moves, no matter where the cursor was before.
  ''' </summary>
  Public Sub Item(Index As Integer) 
        Dim i As Integer 

        ' An index at or past the row count moves to the last row. For example, with RowCount 3
        ' and Index 5, the cursor rewinds and moves 2 times.
        If Index >= MyBase.RowCount

            MyBase.Rewind() 
            ' With RowCount 0 or 1 the upper bound is negative or zero, so the loop runs no times
            ' and the cursor is left rewound.
            For i = 0 to MyBase.RowCount - 2 Step 1
                MyBase.MoveNext() 
            Next i 
            return 
        End If 

        ' Zero and negative values land on the first row. For example, Index -3 only rewinds.
        If Index <= 0
            MyBase.Rewind() 
            return 
        End If 

        ' Any other Index steps forward from the first row. With RowCount 5 and Index 2, it makes
        ' two moves and ends on the third row.
        MyBase.Rewind() 
        For i = 0 to Index-1 Step 1
            MyBase.MoveNext() 
        Next
    End Sub 

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Dim _joins As JoinsProxy = Nothing

	''' <summary>
	''' The first access creates the proxy and gives it to Query.SetJoins, so the query and this
	''' property share one list. Later accesses return the same proxy and do not call SetJoins
	''' again.
	''' </summary>
	Public ReadOnly Property [Joins]() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

    ''' <summary>
    ''' AddNew(Info), Insert and Alter all call this before touching rows or the base class. The
    ''' Catch uses Throw with no argument, which rethrows the same exception with its original stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(objItensContratoHistInfo As ItensContratoHistInfo)

        Try
            ValidaDadosNotNull(objItensContratoHistInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Contrato_itensHist As Integer, Empresa_itensHist As Short, Item_itensHist As Short, NumHist_itenshist As Integer)

    End Sub


    Private Sub ValidaDadosNotNull(objItensContratoHistInfo As ItensContratoHistInfo)

        Dim strMensagemException As String = ""

        Try
            If strMensagemException <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagemException)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies an Info object into the loaded rows. If a loaded row already has the same key, that
    ''' row is reused; otherwise a new row is added. Because of this, calling it twice with the same
    ''' key leaves one row.
    ''' </summary>
    Public Overloads Sub AddNew(objItensContratoHistInfo As ItensContratoHistInfo)

        Try
            Me.ValidaDados(objItensContratoHistInfo)

            ' With rows loaded, FindByPrimaryKey moves the cursor to the matching row. EOF after
            ' the search means there was no match, so a new row is added. With a match, the row
            ' the cursor now rests on is overwritten.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objItensContratoHistInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded, no search is made and a row is added directly.
                MyBase.AddNew()
            End If

                                                                ' The four key values are set first and without a
                                                                ' NULL check, on whichever row the branches above
                                                                ' left current.
                                                                Empresa_itensHist = objItensContratoHistInfo.Empresa_itensHist
                                                                Contrato_itensHist = objItensContratoHistInfo.Contrato_itensHist
                                                                NumHist_itenshist = objItensContratoHistInfo.NumHist_itenshist
                                                                Item_itensHist = objItensContratoHistInfo.Item_itensHist
          
                                ' The nine columns from Serv_itensHist to Categ_itensHist follow
                                ' this pattern. If the Info side reports NULL, the column here is
                                ' set to NULL; otherwise the value goes through the typed
                                ' property.
                                If objItensContratoHistInfo.IsColumnNull(objItensContratoHistInfo.ColumnNames.Serv_itensHist) Then
                    MyBase.SetColumnNull(objItensContratoHistInfo.ColumnNames.Serv_itensHist)
                Else
                                Serv_itensHist = objItensContratoHistInfo.Serv_itensHist
                                End If
                                If objItensContratoHistInfo.IsColumnNull(objItensContratoHistInfo.ColumnNames.Descr_itensHist) Then
                    MyBase.SetColumnNull(objItensContratoHistInfo.ColumnNames.Descr_itensHist)
                Else
                                Descr_itensHist = objItensContratoHistInfo.Descr_itensHist
                                End If
                                If objItensContratoHistInfo.IsColumnNull(objItensContratoHistInfo.ColumnNames.Unid_itensHist) Then
                    MyBase.SetColumnNull(objItensContratoHistInfo.ColumnNames.Unid_itensHist)
                Else
                                Unid_itensHist = objItensContratoHistInfo.Unid_itensHist
                                End If
                                If objItensContratoHistInfo.IsColumnNull(objItensContratoHistInfo.ColumnNames.Qtde_itensHist) Then
                    MyBase.SetColumnNull(objItensContratoHistInfo.ColumnNames.Qtde_itensHist)
                Else
                                Qtde_itensHist = objItensContratoHistInfo.Qtde_itensHist
                                End If
                                If objItensContratoHistInfo.IsColumnNull(objItensContratoHistInfo.ColumnNames.Preco_itensHist) Then
                    MyBase.SetColumnNull(objItensContratoHistInfo.ColumnNames.Preco_itensHist)
                Else
                                Preco_itensHist = objItensContratoHistInfo.Preco_itensHist
                                End If
                                If objItensContratoHistInfo.IsColumnNull(objItensContratoHistInfo.ColumnNames.Origem_itensHist) Then
                    MyBase.SetColumnNull(objItensContratoHistInfo.ColumnNames.Origem_itensHist)
                Else
                                Origem_itensHist = objItensContratoHistInfo.Origem_itensHist
                                End If
                                If objItensContratoHistInfo.IsColumnNull(objItensContratoHistInfo.ColumnNames.Reaj_itensHist) Then
                    MyBase.SetColumnNull(objItensContratoHistInfo.ColumnNames.Reaj_itensHist)
                Else
                                Reaj_itensHist = objItensContratoHistInfo.Reaj_itensHist
                                End If
                                If objItensContratoHistInfo.IsColumnNull(objItensContratoHistInfo.ColumnNames.Cap_itensHist) Then
                    MyBase.SetColumnNull(objItensContratoHistInfo.ColumnNames.Cap_itensHist)
                Else
                                Cap_itensHist = objItensContratoHistInfo.Cap_itensHist
                                End If
                                If objItensContratoHistInfo.IsColumnNull(objItensContratoHistInfo.ColumnNames.Categ_itensHist) Then
                    MyBase.SetColumnNull(objItensContratoHistInfo.ColumnNames.Categ_itensHist)
                Else
                                Categ_itensHist = objItensContratoHistInfo.Categ_itensHist
                                End If
                                                                ' These two are copied without the IsColumnNull
                                                                ' check that the nine columns above get. Whatever
                                                                ' the Info object returns for them is stored.
                                                                TipoServMat_ItensHist = objItensContratoHistInfo.TipoServMat_ItensHist
                                                                SaldoMedicao_ItensHist = objItensContratoHistInfo.SaldoMedicao_ItensHist
      
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the data and then hands the Info object straight to the base Insert. Unlike
    ''' AddNew(Info), this method does not search or move the cursor itself.
    ''' </summary>
    Public Sub Insert(objItensContratoHistInfo As ItensContratoHistInfo)
        Try
            Me.ValidaDados(objItensContratoHistInfo)

            MyBase.Insert(objItensContratoHistInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the data and passes the Info object to the base Alter. The cursor and the loaded
    ''' rows are left to the base class.
    ''' </summary>
    Public Sub Alter(objItensContratoHistInfo As ItensContratoHistInfo)
        Try
            Me.ValidaDados(objItensContratoHistInfo)

            MyBase.Alter(objItensContratoHistInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info object that carries only the four key values and calls Delete(Info), so both
    ''' overloads end up on the same path.
    ''' </summary>
    Public Sub Delete(Contrato_itensHist As Integer, Empresa_itensHist As Short, Item_itensHist As Short, NumHist_itenshist As Integer)

        Try
            Me.ValidaDELETE(Contrato_itensHist, Empresa_itensHist, Item_itensHist, NumHist_itenshist)
            Dim objInfo As New ItensContratoHistInfo() 
            objInfo.Empresa_itensHist = Empresa_itensHist
			objInfo.Contrato_itensHist = Contrato_itensHist
			objInfo.NumHist_itenshist = NumHist_itenshist
			objInfo.Item_itensHist = Item_itensHist
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(objItensContratoHistInfo As ItensContratoHistInfo)

        Dim objItensContratoHist As New ItensContratoHist

        Try
			Me.ValidaDELETE(objItensContratoHistInfo.Contrato_itensHist, objItensContratoHistInfo.Empresa_itensHist, objItensContratoHistInfo.Item_itensHist, objItensContratoHistInfo.NumHist_itenshist)
			
            ' The base Delete runs first. Everything after it keeps the rows already loaded in
            ' memory in step with it.
            MyBase.Delete(objItensContratoHistInfo)

            ' The loaded rows are searched only when there are any. With RowCount 0, the method
            ' ends after the base Delete.
            If MyBase.RowCount <> 0 Then
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are called around the search
                ' and the local delete. FindByPrimaryKey moves the cursor between them.
                MyBase.ArmazenarPosicaoEFiltro()
                
                ' The search uses a new Info object that holds only the key values copied from the
                ' argument.
                Dim objInfoChave As New ItensContratoHistInfo()
				
                objInfoChave.Empresa_itensHist = objItensContratoHistInfo.Empresa_itensHist
				objInfoChave.Contrato_itensHist = objItensContratoHistInfo.Contrato_itensHist
				objInfoChave.NumHist_itenshist = objItensContratoHistInfo.NumHist_itenshist
				objInfoChave.Item_itensHist = objItensContratoHistInfo.Item_itensHist
				MyBase.FindByPrimaryKey(objInfoChave)

                ' EOF means the row was not among the loaded rows, so nothing local changes.
                ' Otherwise the current row is removed from DefaultView, and AcceptChanges is
                ' applied to that row alone through adAffectCurrent.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs on both outcomes of the search, after the local delete if there was one.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw 
        End Try
        
    End Sub

    ''' <summary>
    ''' Works in the reverse direction of AddNew(Info). It copies the current row into a new Info
    ''' object and uses the same nine NULL-checked columns.
    ''' </summary>
    Public Function GetInfoData() As ItensContratoHistInfo
        Dim objItensContratoHistInfo As New ItensContratoHistInfo

        ' When BOF or EOF is true, there is no current row: nothing is copied and an Info object
        ' with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
                                                                                objItensContratoHistInfo.Empresa_itensHist = Empresa_itensHist
                                                                                objItensContratoHistInfo.Contrato_itensHist = Contrato_itensHist
                                                                                objItensContratoHistInfo.NumHist_itenshist = NumHist_itenshist
                                                                                objItensContratoHistInfo.Item_itensHist = Item_itensHist
               
                                                                        ' For the nine nullable columns, a NULL leaves the
                                                                        ' Info property at the default a new
                                                                        ' ItensContratoHistInfo gives it.
                                                                        If Not MyBase.IsColumnNull(ColumnNames.Serv_itensHist) Then
                                                                                objItensContratoHistInfo.Serv_itensHist = Serv_itensHist
                                                                                End If
                                                                                If Not MyBase.IsColumnNull(ColumnNames.Descr_itensHist) Then
                                                                                objItensContratoHistInfo.Descr_itensHist = Descr_itensHist
                                                                                End If
                                                                                If Not MyBase.IsColumnNull(ColumnNames.Unid_itensHist) Then
                                                                                objItensContratoHistInfo.Unid_itensHist = Unid_itensHist
                                                                                End If
                                                                                If Not MyBase.IsColumnNull(ColumnNames.Qtde_itensHist) Then
                                                                                objItensContratoHistInfo.Qtde_itensHist = Qtde_itensHist
                                                                                End If
                                                                                If Not MyBase.IsColumnNull(ColumnNames.Preco_itensHist) Then
                                                                                objItensContratoHistInfo.Preco_itensHist = Preco_itensHist
                                                                                End If
                                                                                If Not MyBase.IsColumnNull(ColumnNames.Origem_itensHist) Then
                                                                                objItensContratoHistInfo.Origem_itensHist = Origem_itensHist
                                                                                End If
                                                                                If Not MyBase.IsColumnNull(ColumnNames.Reaj_itensHist) Then
                                                                                objItensContratoHistInfo.Reaj_itensHist = Reaj_itensHist
                                                                                End If
                                                                                If Not MyBase.IsColumnNull(ColumnNames.Cap_itensHist) Then
                                                                                objItensContratoHistInfo.Cap_itensHist = Cap_itensHist
                                                                                End If
                                                                                If Not MyBase.IsColumnNull(ColumnNames.Categ_itensHist) Then
                                                                                objItensContratoHistInfo.Categ_itensHist = Categ_itensHist
                                                                                End If
                                                                                ' These two columns and the four keys are read
                                                                                ' without a NULL check, so their values are whatever
                                                                                ' the typed getters return for that row.
                                                                                objItensContratoHistInfo.TipoServMat_ItensHist = TipoServMat_ItensHist
                                                                                objItensContratoHistInfo.SaldoMedicao_ItensHist = SaldoMedicao_ItensHist
        End If

        ' Each call returns a new object holding copied values. Changing it does not change the
        ' entity's row until it is passed back to AddNew or Alter.
        Return objItensContratoHistInfo
    End Function

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	<ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Each getter calls CriaADODBAParameter again with a name, a type and a size. The text
		''' after @ must equal the column name, because GetInsertCommand and AddJoinCondition strip
		''' the @ and use the rest as the column name.
		''' </summary>
		Public Shared ReadOnly Property Empresa_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_itensHist", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_itensHist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumHist_itenshist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumHist_itenshist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_itensHist", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' A VarChar of size 10, matching the width of Serv_itensHist. The text columns use sizes
		''' 10, 255, 5, 30 and 30.
		''' </summary>
		Public Shared ReadOnly Property Serv_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_itensHist", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_itensHist", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Unid_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_itensHist", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' Takes DataTypeEnum.adDouble plus a fourth argument written as the Short literal 6S,
		''' where the other getters pass a SqlDbType and a size. Preco_itensHist passes the same 18
		''' and 6S.
		''' </summary>
		Public Shared ReadOnly Property Qtde_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_itensHist", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		Public Shared ReadOnly Property Preco_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_itensHist", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		''' <summary>
		''' TinyInt with size 0 pairs with the Byte property. All the non-text getters that pass a
		''' SqlDbType pass size 0.
		''' </summary>
		Public Shared ReadOnly Property Origem_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_itensHist", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Reaj_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Reaj_itensHist", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cap_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_itensHist", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Categ_itensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Categ_itensHist", SqlDbType.VarChar, 30)
			End Get
		End Property

		''' <summary>
		''' Bit pairs with the Boolean property TipoServMat_ItensHist.
		''' </summary>
		Public Shared ReadOnly Property TipoServMat_ItensHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoServMat_ItensHist", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SaldoMedicao_ItensHist() As UAUADODB.Parameter
			Get
				' The same adDouble form as Qtde_itensHist, but with 30 and 23S as the last two
				' arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@SaldoMedicao_ItensHist", DataTypeEnum.adDouble, 30, 23S)
			End Get
		End Property

	End Class

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	<ComClass()> _
	Public Class ItensContratoHistColumnNames

		''' <summary>
		''' Instance properties that return the same strings as the ColumnNames constants. This
		''' class carries ComClass while ColumnNames is ComVisible(False), so COM callers read
		''' column names here, through ColumnNamesCOM.
		''' </summary>
		Public ReadOnly Property Empresa_itensHist() As String
			Get
				Return "Empresa_itensHist"
			End Get
		End Property

		Public ReadOnly Property Contrato_itensHist() As String
			Get
				Return "Contrato_itensHist"
			End Get
		End Property

		Public ReadOnly Property NumHist_itenshist() As String
			Get
				Return "NumHist_itenshist"
			End Get
		End Property

		Public ReadOnly Property Item_itensHist() As String
			Get
				Return "Item_itensHist"
			End Get
		End Property

		Public ReadOnly Property Serv_itensHist() As String
			Get
				Return "Serv_itensHist"
			End Get
		End Property

		Public ReadOnly Property Descr_itensHist() As String
			Get
				Return "Descr_itensHist"
			End Get
		End Property

		Public ReadOnly Property Unid_itensHist() As String
			Get
				Return "Unid_itensHist"
			End Get
		End Property

		Public ReadOnly Property Qtde_itensHist() As String
			Get
				Return "Qtde_itensHist"
			End Get
		End Property

		Public ReadOnly Property Preco_itensHist() As String
			Get
				Return "Preco_itensHist"
			End Get
		End Property

		Public ReadOnly Property Origem_itensHist() As String
			Get
				Return "Origem_itensHist"
			End Get
		End Property

		Public ReadOnly Property Reaj_itensHist() As String
			Get
				Return "Reaj_itensHist"
			End Get
		End Property

		Public ReadOnly Property Cap_itensHist() As String
			Get
				Return "Cap_itensHist"
			End Get
		End Property

		Public ReadOnly Property Categ_itensHist() As String
			Get
				Return "Categ_itensHist"
			End Get
		End Property

		Public ReadOnly Property TipoServMat_ItensHist() As String
			Get
				Return "TipoServMat_ItensHist"
			End Get
		End Property

		Public ReadOnly Property SaldoMedicao_ItensHist() As String
			Get
				' Each value must stay equal to its constant in ColumnNames, because the two
				' classes give the same names through different routes.
				Return "SaldoMedicao_ItensHist"
			End Get
		End Property

	End Class

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	<ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' Constants used by every column property and by every IsColumnNull and SetColumnNull call
		''' in the entity. Each value must equal both the table's column name and the parameter name
		''' without its @.
		''' </summary>
		Public Const Empresa_itensHist As String = "Empresa_itensHist"
		Public Const Contrato_itensHist As String = "Contrato_itensHist"
		Public Const NumHist_itenshist As String = "NumHist_itenshist"
		Public Const Item_itensHist As String = "Item_itensHist"
		Public Const Serv_itensHist As String = "Serv_itensHist"
		Public Const Descr_itensHist As String = "Descr_itensHist"
		Public Const Unid_itensHist As String = "Unid_itensHist"
		Public Const Qtde_itensHist As String = "Qtde_itensHist"
		Public Const Preco_itensHist As String = "Preco_itensHist"
		Public Const Origem_itensHist As String = "Origem_itensHist"
		Public Const Reaj_itensHist As String = "Reaj_itensHist"
		Public Const Cap_itensHist As String = "Cap_itensHist"
		Public Const Categ_itensHist As String = "Categ_itensHist"
		Public Const TipoServMat_ItensHist As String = "TipoServMat_ItensHist"
		Public Const SaldoMedicao_ItensHist As String = "SaldoMedicao_ItensHist"
	End Class

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Private Class MyFields
		''' <summary>
		''' Storage for the Field slots. The class holds nothing else and exposes each slot through
		''' a plain get/set property.
		''' </summary>
		Private _Empresa_itensHist As Field
		Private _Contrato_itensHist As Field
		Private _NumHist_itenshist As Field
		Private _Item_itensHist As Field
		Private _Serv_itensHist As Field
		Private _Descr_itensHist As Field
		Private _Unid_itensHist As Field
		Private _Qtde_itensHist As Field
		Private _Preco_itensHist As Field
		Private _Origem_itensHist As Field
		Private _Reaj_itensHist As Field
		Private _Cap_itensHist As Field
		Private _Categ_itensHist As Field
		Private _TipoServMat_ItensHist As Field
		Private _SaldoMedicao_ItensHist As Field

		''' <summary>
		''' Each property only reads or replaces its slot; there is no validation and no lazy
		''' creation.
		''' </summary>
		Public Property Empresa_itensHist() As Field
			Get
				Return _Empresa_itensHist
			End Get
			Set(ByVal value As Field)
				_Empresa_itensHist = value
			End Set
		End Property

		Public Property Contrato_itensHist() As Field
			Get
				Return _Contrato_itensHist
			End Get
			Set(ByVal value As Field)
				_Contrato_itensHist = value
			End Set
		End Property

		Public Property NumHist_itenshist() As Field
			Get
				Return _NumHist_itenshist
			End Get
			Set(ByVal value As Field)
				_NumHist_itenshist = value
			End Set
		End Property

		Public Property Item_itensHist() As Field
			Get
				Return _Item_itensHist
			End Get
			Set(ByVal value As Field)
				_Item_itensHist = value
			End Set
		End Property

		Public Property Serv_itensHist() As Field
			Get
				Return _Serv_itensHist
			End Get
			Set(ByVal value As Field)
				_Serv_itensHist = value
			End Set
		End Property

		Public Property Descr_itensHist() As Field
			Get
				Return _Descr_itensHist
			End Get
			Set(ByVal value As Field)
				_Descr_itensHist = value
			End Set
		End Property

		Public Property Unid_itensHist() As Field
			Get
				Return _Unid_itensHist
			End Get
			Set(ByVal value As Field)
				_Unid_itensHist = value
			End Set
		End Property

		Public Property Qtde_itensHist() As Field
			Get
				Return _Qtde_itensHist
			End Get
			Set(ByVal value As Field)
				_Qtde_itensHist = value
			End Set
		End Property

		Public Property Preco_itensHist() As Field
			Get
				Return _Preco_itensHist
			End Get
			Set(ByVal value As Field)
				_Preco_itensHist = value
			End Set
		End Property

		Public Property Origem_itensHist() As Field
			Get
				Return _Origem_itensHist
			End Get
			Set(ByVal value As Field)
				_Origem_itensHist = value
			End Set
		End Property

		Public Property Reaj_itensHist() As Field
			Get
				Return _Reaj_itensHist
			End Get
			Set(ByVal value As Field)
				_Reaj_itensHist = value
			End Set
		End Property

		Public Property Cap_itensHist() As Field
			Get
				Return _Cap_itensHist
			End Get
			Set(ByVal value As Field)
				_Cap_itensHist = value
			End Set
		End Property

		Public Property Categ_itensHist() As Field
			Get
				Return _Categ_itensHist
			End Get
			Set(ByVal value As Field)
				_Categ_itensHist = value
			End Set
		End Property

		Public Property TipoServMat_ItensHist() As Field
			Get
				Return _TipoServMat_ItensHist
			End Get
			Set(ByVal value As Field)
				_TipoServMat_ItensHist = value
			End Set
		End Property

		Public Property SaldoMedicao_ItensHist() As Field
			Get
				Return _SaldoMedicao_ItensHist
			End Get
			Set(ByVal value As Field)
				_SaldoMedicao_ItensHist = value
			End Set
		End Property
	End Class

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Holds the parameter returned by the matching property. Nothing means no condition for
		''' this column has been registered through this property since creation or since the last
		''' WhereClauseReset.
		''' </summary>
		Private _Empresa_itensHist_W As WhereParameter = Nothing
		Private _Contrato_itensHist_W As WhereParameter = Nothing
		Private _NumHist_itenshist_W As WhereParameter = Nothing
		Private _Item_itensHist_W As WhereParameter = Nothing
		Private _Serv_itensHist_W As WhereParameter = Nothing
		Private _Descr_itensHist_W As WhereParameter = Nothing
		Private _Unid_itensHist_W As WhereParameter = Nothing
		Private _Qtde_itensHist_W As WhereParameter = Nothing
		Private _Preco_itensHist_W As WhereParameter = Nothing
		Private _Origem_itensHist_W As WhereParameter = Nothing
		Private _Reaj_itensHist_W As WhereParameter = Nothing
		Private _Cap_itensHist_W As WhereParameter = Nothing
		Private _Categ_itensHist_W As WhereParameter = Nothing
		Private _TipoServMat_ItensHist_W As WhereParameter = Nothing
		Private _SaldoMedicao_ItensHist_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives every condition. The nested TearOff class reads this
		''' Private field through _clause, which VB allows for nested types.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per clause and holds the clause, not the entity.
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
		''' The first access registers a condition through TearOff. Later accesses return that same
		''' object, so setting Where.Empresa_itensHist twice changes one condition instead of adding
		''' a second.
		''' </summary>
		Public ReadOnly Property Empresa_itensHist() As WhereParameter
			Get
				If _Empresa_itensHist_W Is Nothing Then
					_Empresa_itensHist_W = TearOff.Empresa_itensHist
				End If
				Return _Empresa_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Contrato_itensHist() As WhereParameter
			Get
				If _Contrato_itensHist_W Is Nothing Then
					_Contrato_itensHist_W = TearOff.Contrato_itensHist
				End If
				Return _Contrato_itensHist_W
			End Get
		End Property

		Public ReadOnly Property NumHist_itenshist() As WhereParameter
			Get
				If _NumHist_itenshist_W Is Nothing Then
					_NumHist_itenshist_W = TearOff.NumHist_itenshist
				End If
				Return _NumHist_itenshist_W
			End Get
		End Property

		Public ReadOnly Property Item_itensHist() As WhereParameter
			Get
				If _Item_itensHist_W Is Nothing Then
					_Item_itensHist_W = TearOff.Item_itensHist
				End If
				Return _Item_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Serv_itensHist() As WhereParameter
			Get
				If _Serv_itensHist_W Is Nothing Then
					_Serv_itensHist_W = TearOff.Serv_itensHist
				End If
				Return _Serv_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Descr_itensHist() As WhereParameter
			Get
				If _Descr_itensHist_W Is Nothing Then
					_Descr_itensHist_W = TearOff.Descr_itensHist
				End If
				Return _Descr_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Unid_itensHist() As WhereParameter
			Get
				If _Unid_itensHist_W Is Nothing Then
					_Unid_itensHist_W = TearOff.Unid_itensHist
				End If
				Return _Unid_itensHist_W
			End Get
		End Property

		''' <summary>
		''' The cached parameter means Where.Qtde_itensHist names one condition. To get two
		''' conditions on this column, a caller uses TearOff.Qtde_itensHist twice.
		''' </summary>
		Public ReadOnly Property Qtde_itensHist() As WhereParameter
			Get
				If _Qtde_itensHist_W Is Nothing Then
					_Qtde_itensHist_W = TearOff.Qtde_itensHist
				End If
				Return _Qtde_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Preco_itensHist() As WhereParameter
			Get
				If _Preco_itensHist_W Is Nothing Then
					_Preco_itensHist_W = TearOff.Preco_itensHist
				End If
				Return _Preco_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Origem_itensHist() As WhereParameter
			Get
				If _Origem_itensHist_W Is Nothing Then
					_Origem_itensHist_W = TearOff.Origem_itensHist
				End If
				Return _Origem_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Reaj_itensHist() As WhereParameter
			Get
				If _Reaj_itensHist_W Is Nothing Then
					_Reaj_itensHist_W = TearOff.Reaj_itensHist
				End If
				Return _Reaj_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Cap_itensHist() As WhereParameter
			Get
				If _Cap_itensHist_W Is Nothing Then
					_Cap_itensHist_W = TearOff.Cap_itensHist
				End If
				Return _Cap_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Categ_itensHist() As WhereParameter
			Get
				If _Categ_itensHist_W Is Nothing Then
					_Categ_itensHist_W = TearOff.Categ_itensHist
				End If
				Return _Categ_itensHist_W
			End Get
		End Property

		Public ReadOnly Property TipoServMat_ItensHist() As WhereParameter
			Get
				If _TipoServMat_ItensHist_W Is Nothing Then
					_TipoServMat_ItensHist_W = TearOff.TipoServMat_ItensHist
				End If
				Return _TipoServMat_ItensHist_W
			End Get
		End Property

		Public ReadOnly Property SaldoMedicao_ItensHist() As WhereParameter
			Get
				If _SaldoMedicao_ItensHist_W Is Nothing Then
					_SaldoMedicao_ItensHist_W = TearOff.SaldoMedicao_ItensHist
				End If
				Return _SaldoMedicao_ItensHist_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached parameter and then flushes the Query. Doing both keeps the caches
		''' and the Query in step, so the next property access creates and registers a new
		''' condition.
		''' </summary>
		Public Sub WhereClauseReset()
			_Empresa_itensHist_W = Nothing
			_Contrato_itensHist_W = Nothing
			_NumHist_itenshist_W = Nothing
			_Item_itensHist_W = Nothing
			_Serv_itensHist_W = Nothing
			_Descr_itensHist_W = Nothing
			_Unid_itensHist_W = Nothing
			_Qtde_itensHist_W = Nothing
			_Preco_itensHist_W = Nothing
			_Origem_itensHist_W = Nothing
			_Reaj_itensHist_W = Nothing
			_Cap_itensHist_W = Nothing
			_Categ_itensHist_W = Nothing
			_TipoServMat_ItensHist_W = Nothing
			_SaldoMedicao_ItensHist_W = Nothing

			' Flushes through the entity given to the constructor, which is the same Query that
			' TearOff registered the conditions on.
			Me._entity.Query.FlushWhereParameters()
		End Sub

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Private _clause As WhereClause

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_itensHist() As WhereParameter
				Get
					' Creates a new WhereParameter on every access, with Equal as the operand and
					' the column's Parameters object as its parameter. Two accesses give two
					' separate conditions on the same column.
					Dim where As WhereParameter = New WhereParameter("Empresa_itensHist", _ItensContratoHist.Parameters.Empresa_itensHist, WhereParameter.Operand.Equal)
					' Registers the condition together with the entity's QuerySource, so each
					' condition carries the table name set in the constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Contrato_itensHist", _ItensContratoHist.Parameters.Contrato_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumHist_itenshist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumHist_itenshist", _ItensContratoHist.Parameters.NumHist_itenshist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Item_itensHist", _ItensContratoHist.Parameters.Item_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Serv_itensHist", _ItensContratoHist.Parameters.Serv_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Descr_itensHist", _ItensContratoHist.Parameters.Descr_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Unid_itensHist", _ItensContratoHist.Parameters.Unid_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Qtde_itensHist", _ItensContratoHist.Parameters.Qtde_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Preco_itensHist", _ItensContratoHist.Parameters.Preco_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Origem_itensHist", _ItensContratoHist.Parameters.Origem_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Reaj_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Reaj_itensHist", _ItensContratoHist.Parameters.Reaj_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cap_itensHist", _ItensContratoHist.Parameters.Cap_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Categ_itensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Categ_itensHist", _ItensContratoHist.Parameters.Categ_itensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoServMat_ItensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoServMat_ItensHist", _ItensContratoHist.Parameters.TipoServMat_ItensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SaldoMedicao_ItensHist() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("SaldoMedicao_ItensHist", _ItensContratoHist.Parameters.SaldoMedicao_ItensHist, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class

	End Class

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Cache for the aggregate on this column. It is cleared by AggregateClauseReset.
		''' </summary>
		Private _Empresa_itensHist_W As AggregateParameter = Nothing
		Private _Contrato_itensHist_W As AggregateParameter = Nothing
		Private _NumHist_itenshist_W As AggregateParameter = Nothing
		Private _Item_itensHist_W As AggregateParameter = Nothing
		Private _Serv_itensHist_W As AggregateParameter = Nothing
		Private _Descr_itensHist_W As AggregateParameter = Nothing
		Private _Unid_itensHist_W As AggregateParameter = Nothing
		Private _Qtde_itensHist_W As AggregateParameter = Nothing
		Private _Preco_itensHist_W As AggregateParameter = Nothing
		Private _Origem_itensHist_W As AggregateParameter = Nothing
		Private _Reaj_itensHist_W As AggregateParameter = Nothing
		Private _Cap_itensHist_W As AggregateParameter = Nothing
		Private _Categ_itensHist_W As AggregateParameter = Nothing
		Private _TipoServMat_ItensHist_W As AggregateParameter = Nothing
		Private _SaldoMedicao_ItensHist_W As AggregateParameter = Nothing

		''' <summary>
		''' Entity whose Query collects the aggregates. The nested tear-off reaches it through
		''' _clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then kept, mirroring WhereClause.TearOff.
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
		''' The first access registers one aggregate, and later accesses return it.
		''' TearOff.Empresa_itensHist registers a new one each time.
		''' </summary>
		Public ReadOnly Property Empresa_itensHist() As AggregateParameter
			Get
				If _Empresa_itensHist_W Is Nothing Then
					_Empresa_itensHist_W = TearOff.Empresa_itensHist
				End If
				Return _Empresa_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Contrato_itensHist() As AggregateParameter
			Get
				If _Contrato_itensHist_W Is Nothing Then
					_Contrato_itensHist_W = TearOff.Contrato_itensHist
				End If
				Return _Contrato_itensHist_W
			End Get
		End Property

		Public ReadOnly Property NumHist_itenshist() As AggregateParameter
			Get
				If _NumHist_itenshist_W Is Nothing Then
					_NumHist_itenshist_W = TearOff.NumHist_itenshist
				End If
				Return _NumHist_itenshist_W
			End Get
		End Property

		Public ReadOnly Property Item_itensHist() As AggregateParameter
			Get
				If _Item_itensHist_W Is Nothing Then
					_Item_itensHist_W = TearOff.Item_itensHist
				End If
				Return _Item_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Serv_itensHist() As AggregateParameter
			Get
				If _Serv_itensHist_W Is Nothing Then
					_Serv_itensHist_W = TearOff.Serv_itensHist
				End If
				Return _Serv_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Descr_itensHist() As AggregateParameter
			Get
				If _Descr_itensHist_W Is Nothing Then
					_Descr_itensHist_W = TearOff.Descr_itensHist
				End If
				Return _Descr_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Unid_itensHist() As AggregateParameter
			Get
				If _Unid_itensHist_W Is Nothing Then
					_Unid_itensHist_W = TearOff.Unid_itensHist
				End If
				Return _Unid_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Qtde_itensHist() As AggregateParameter
			Get
				If _Qtde_itensHist_W Is Nothing Then
					_Qtde_itensHist_W = TearOff.Qtde_itensHist
				End If
				Return _Qtde_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Preco_itensHist() As AggregateParameter
			Get
				If _Preco_itensHist_W Is Nothing Then
					_Preco_itensHist_W = TearOff.Preco_itensHist
				End If
				Return _Preco_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Origem_itensHist() As AggregateParameter
			Get
				If _Origem_itensHist_W Is Nothing Then
					_Origem_itensHist_W = TearOff.Origem_itensHist
				End If
				Return _Origem_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Reaj_itensHist() As AggregateParameter
			Get
				If _Reaj_itensHist_W Is Nothing Then
					_Reaj_itensHist_W = TearOff.Reaj_itensHist
				End If
				Return _Reaj_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Cap_itensHist() As AggregateParameter
			Get
				If _Cap_itensHist_W Is Nothing Then
					_Cap_itensHist_W = TearOff.Cap_itensHist
				End If
				Return _Cap_itensHist_W
			End Get
		End Property

		Public ReadOnly Property Categ_itensHist() As AggregateParameter
			Get
				If _Categ_itensHist_W Is Nothing Then
					_Categ_itensHist_W = TearOff.Categ_itensHist
				End If
				Return _Categ_itensHist_W
			End Get
		End Property

		Public ReadOnly Property TipoServMat_ItensHist() As AggregateParameter
			Get
				If _TipoServMat_ItensHist_W Is Nothing Then
					_TipoServMat_ItensHist_W = TearOff.TipoServMat_ItensHist
				End If
				Return _TipoServMat_ItensHist_W
			End Get
		End Property

		Public ReadOnly Property SaldoMedicao_ItensHist() As AggregateParameter
			Get
				If _SaldoMedicao_ItensHist_W Is Nothing Then
					_SaldoMedicao_ItensHist_W = TearOff.SaldoMedicao_ItensHist
				End If
				Return _SaldoMedicao_ItensHist_W
			End Get
		End Property

		''' <summary>
		''' Drops every cached aggregate and then flushes the Query's aggregate list, so later
		''' property accesses register new aggregates.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Empresa_itensHist_W = Nothing
			_Contrato_itensHist_W = Nothing
			_NumHist_itenshist_W = Nothing
			_Item_itensHist_W = Nothing
			_Serv_itensHist_W = Nothing
			_Descr_itensHist_W = Nothing
			_Unid_itensHist_W = Nothing
			_Qtde_itensHist_W = Nothing
			_Preco_itensHist_W = Nothing
			_Origem_itensHist_W = Nothing
			_Reaj_itensHist_W = Nothing
			_Cap_itensHist_W = Nothing
			_Categ_itensHist_W = Nothing
			_TipoServMat_ItensHist_W = Nothing
			_SaldoMedicao_ItensHist_W = Nothing

			Me._entity.Query.FlushAggregateParameters()
		End Sub

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Private _clause As AggregateClause

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_itensHist() As AggregateParameter
				Get
					' Unlike the where tear-off, no table name is passed; the aggregate is built
					' from the column name and its parameter only.
					Dim aggregate As AggregateParameter = New AggregateParameter("Empresa_itensHist", _ItensContratoHist.Parameters.Empresa_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Contrato_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Contrato_itensHist", _ItensContratoHist.Parameters.Contrato_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property NumHist_itenshist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("NumHist_itenshist", _ItensContratoHist.Parameters.NumHist_itenshist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Item_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Item_itensHist", _ItensContratoHist.Parameters.Item_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Serv_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Serv_itensHist", _ItensContratoHist.Parameters.Serv_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Descr_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Descr_itensHist", _ItensContratoHist.Parameters.Descr_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Unid_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Unid_itensHist", _ItensContratoHist.Parameters.Unid_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Qtde_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Qtde_itensHist", _ItensContratoHist.Parameters.Qtde_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Preco_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Preco_itensHist", _ItensContratoHist.Parameters.Preco_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Origem_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Origem_itensHist", _ItensContratoHist.Parameters.Origem_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Reaj_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Reaj_itensHist", _ItensContratoHist.Parameters.Reaj_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Cap_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Cap_itensHist", _ItensContratoHist.Parameters.Cap_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property Categ_itensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("Categ_itensHist", _ItensContratoHist.Parameters.Categ_itensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property TipoServMat_ItensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("TipoServMat_ItensHist", _ItensContratoHist.Parameters.TipoServMat_ItensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

			Public ReadOnly Property SaldoMedicao_ItensHist() As AggregateParameter
				Get
					Dim aggregate As AggregateParameter = New AggregateParameter("SaldoMedicao_ItensHist", _ItensContratoHist.Parameters.SaldoMedicao_ItensHist)
					Me._clause._entity.Query.AddAggregateParameter(aggregate)
					Return aggregate
				End Get
			End Property

		End Class

	End Class

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Cache for the join condition on this column, reset by ClearJoinConditions. JoinsProxy
		''' creates a new JoinClause on each lookup, so this cache lasts only as long as one
		''' JoinClause instance.
		''' </summary>
		Private _Empresa_itensHist_J As JoinCondition = Nothing
		Private _Contrato_itensHist_J As JoinCondition = Nothing
		Private _NumHist_itenshist_J As JoinCondition = Nothing
		Private _Item_itensHist_J As JoinCondition = Nothing
		Private _Serv_itensHist_J As JoinCondition = Nothing
		Private _Descr_itensHist_J As JoinCondition = Nothing
		Private _Unid_itensHist_J As JoinCondition = Nothing
		Private _Qtde_itensHist_J As JoinCondition = Nothing
		Private _Preco_itensHist_J As JoinCondition = Nothing
		Private _Origem_itensHist_J As JoinCondition = Nothing
		Private _Reaj_itensHist_J As JoinCondition = Nothing
		Private _Cap_itensHist_J As JoinCondition = Nothing
		Private _Categ_itensHist_J As JoinCondition = Nothing
		Private _TipoServMat_ItensHist_J As JoinCondition = Nothing
		Private _SaldoMedicao_ItensHist_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter this clause edits. Its JoinConditions dictionary, not the fields
		''' above, is what keeps conditions across JoinClause instances.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off gets the JoinParameter itself instead of this clause, so it can look up and
		''' add conditions in that parameter's dictionary.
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
		''' Forwards to the JoinParameter, which adds a column of the joined table to the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The JoinParameter's conditions dictionary is cleared, and the cached fields of this
		''' clause are set back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_itensHist_J = Nothing
			_Contrato_itensHist_J = Nothing
			_NumHist_itenshist_J = Nothing
			_Item_itensHist_J = Nothing
			_Serv_itensHist_J = Nothing
			_Descr_itensHist_J = Nothing
			_Unid_itensHist_J = Nothing
			_Qtde_itensHist_J = Nothing
			_Preco_itensHist_J = Nothing
			_Origem_itensHist_J = Nothing
			_Reaj_itensHist_J = Nothing
			_Cap_itensHist_J = Nothing
			_Categ_itensHist_J = Nothing
			_TipoServMat_ItensHist_J = Nothing
			_SaldoMedicao_ItensHist_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition for a column, creating and registering it the first time. A
		''' condition that already exists is returned unchanged, so an Operand given on a later call
		''' for the same column has no effect.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim nomeColuna As String

			' With no FromJoinClause, the key is the bare column name. That is the same key the
			' TearOff properties use, so AddJoinCondition(Nothing, Parameters.Item_itensHist) and
			' TearOff.Item_itensHist share one entry, and whichever call comes first creates it.
			If FromJoinClause Is Nothing Then
				nomeColuna = ColumnParameter.Name.Replace("@", "")
			Else
				' With a FromJoinClause, the column is qualified by that clause's alias. For
				' example, alias IC and parameter @Item_itensHist give the key
				' [IC].[Item_itensHist].
				nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The dictionary lookup keeps each column key unique within this JoinParameter.
			If _joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
				condicao = _joinparameter.JoinConditions(nomeColuna)
			Else
				condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condicao)
			End If

			Return condicao
		End Function

		''' <summary>
		''' The per-instance cache avoids a dictionary lookup on repeated access. A new JoinClause
		''' for the same alias still finds the same condition through TearOff.
		''' </summary>
		Public ReadOnly Property Empresa_itensHist() As JoinCondition
			Get
				If _Empresa_itensHist_J Is Nothing Then
					_Empresa_itensHist_J = TearOff.Empresa_itensHist
				End If
				Return _Empresa_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Contrato_itensHist() As JoinCondition
			Get
				If _Contrato_itensHist_J Is Nothing Then
					_Contrato_itensHist_J = TearOff.Contrato_itensHist
				End If
				Return _Contrato_itensHist_J
			End Get
		End Property

		Public ReadOnly Property NumHist_itenshist() As JoinCondition
			Get
				If _NumHist_itenshist_J Is Nothing Then
					_NumHist_itenshist_J = TearOff.NumHist_itenshist
				End If
				Return _NumHist_itenshist_J
			End Get
		End Property

		Public ReadOnly Property Item_itensHist() As JoinCondition
			Get
				If _Item_itensHist_J Is Nothing Then
					_Item_itensHist_J = TearOff.Item_itensHist
				End If
				Return _Item_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Serv_itensHist() As JoinCondition
			Get
				If _Serv_itensHist_J Is Nothing Then
					_Serv_itensHist_J = TearOff.Serv_itensHist
				End If
				Return _Serv_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Descr_itensHist() As JoinCondition
			Get
				If _Descr_itensHist_J Is Nothing Then
					_Descr_itensHist_J = TearOff.Descr_itensHist
				End If
				Return _Descr_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Unid_itensHist() As JoinCondition
			Get
				If _Unid_itensHist_J Is Nothing Then
					_Unid_itensHist_J = TearOff.Unid_itensHist
				End If
				Return _Unid_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Qtde_itensHist() As JoinCondition
			Get
				If _Qtde_itensHist_J Is Nothing Then
					_Qtde_itensHist_J = TearOff.Qtde_itensHist
				End If
				Return _Qtde_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Preco_itensHist() As JoinCondition
			Get
				If _Preco_itensHist_J Is Nothing Then
					_Preco_itensHist_J = TearOff.Preco_itensHist
				End If
				Return _Preco_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Origem_itensHist() As JoinCondition
			Get
				If _Origem_itensHist_J Is Nothing Then
					_Origem_itensHist_J = TearOff.Origem_itensHist
				End If
				Return _Origem_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Reaj_itensHist() As JoinCondition
			Get
				If _Reaj_itensHist_J Is Nothing Then
					_Reaj_itensHist_J = TearOff.Reaj_itensHist
				End If
				Return _Reaj_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Cap_itensHist() As JoinCondition
			Get
				If _Cap_itensHist_J Is Nothing Then
					_Cap_itensHist_J = TearOff.Cap_itensHist
				End If
				Return _Cap_itensHist_J
			End Get
		End Property

		Public ReadOnly Property Categ_itensHist() As JoinCondition
			Get
				If _Categ_itensHist_J Is Nothing Then
					_Categ_itensHist_J = TearOff.Categ_itensHist
				End If
				Return _Categ_itensHist_J
			End Get
		End Property

		Public ReadOnly Property TipoServMat_ItensHist() As JoinCondition
			Get
				If _TipoServMat_ItensHist_J Is Nothing Then
					_TipoServMat_ItensHist_J = TearOff.TipoServMat_ItensHist
				End If
				Return _TipoServMat_ItensHist_J
			End Get
		End Property

		Public ReadOnly Property SaldoMedicao_ItensHist() As JoinCondition
			Get
				If _SaldoMedicao_ItensHist_J Is Nothing Then
					_SaldoMedicao_ItensHist_J = TearOff.SaldoMedicao_ItensHist
				End If
				Return _SaldoMedicao_ItensHist_J
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Looks up the bare column name in the JoinParameter's dictionary and creates the
			''' condition only when the name is missing.
			''' </summary>
			Public ReadOnly Property Empresa_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Empresa_itensHist") Then
						condicao = _clause.JoinConditions("Empresa_itensHist")
					Else
						' New conditions use Equal and pass "ItensContratoHist" as the last
						' argument, where AddJoinCondition passes Nothing.
						condicao = New JoinCondition("Empresa_itensHist", _ItensContratoHist.Parameters.Empresa_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Contrato_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Contrato_itensHist") Then
						condicao = _clause.JoinConditions("Contrato_itensHist")
					Else
						condicao = New JoinCondition("Contrato_itensHist", _ItensContratoHist.Parameters.Contrato_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumHist_itenshist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumHist_itenshist") Then
						condicao = _clause.JoinConditions("NumHist_itenshist")
					Else
						condicao = New JoinCondition("NumHist_itenshist", _ItensContratoHist.Parameters.NumHist_itenshist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Item_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Item_itensHist") Then
						condicao = _clause.JoinConditions("Item_itensHist")
					Else
						condicao = New JoinCondition("Item_itensHist", _ItensContratoHist.Parameters.Item_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Serv_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Serv_itensHist") Then
						condicao = _clause.JoinConditions("Serv_itensHist")
					Else
						condicao = New JoinCondition("Serv_itensHist", _ItensContratoHist.Parameters.Serv_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Descr_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Descr_itensHist") Then
						condicao = _clause.JoinConditions("Descr_itensHist")
					Else
						condicao = New JoinCondition("Descr_itensHist", _ItensContratoHist.Parameters.Descr_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Unid_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Unid_itensHist") Then
						condicao = _clause.JoinConditions("Unid_itensHist")
					Else
						condicao = New JoinCondition("Unid_itensHist", _ItensContratoHist.Parameters.Unid_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Qtde_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Qtde_itensHist") Then
						condicao = _clause.JoinConditions("Qtde_itensHist")
					Else
						condicao = New JoinCondition("Qtde_itensHist", _ItensContratoHist.Parameters.Qtde_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Preco_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Preco_itensHist") Then
						condicao = _clause.JoinConditions("Preco_itensHist")
					Else
						condicao = New JoinCondition("Preco_itensHist", _ItensContratoHist.Parameters.Preco_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Origem_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Origem_itensHist") Then
						condicao = _clause.JoinConditions("Origem_itensHist")
					Else
						condicao = New JoinCondition("Origem_itensHist", _ItensContratoHist.Parameters.Origem_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Reaj_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Reaj_itensHist") Then
						condicao = _clause.JoinConditions("Reaj_itensHist")
					Else
						condicao = New JoinCondition("Reaj_itensHist", _ItensContratoHist.Parameters.Reaj_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Cap_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Cap_itensHist") Then
						condicao = _clause.JoinConditions("Cap_itensHist")
					Else
						condicao = New JoinCondition("Cap_itensHist", _ItensContratoHist.Parameters.Cap_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Categ_itensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("Categ_itensHist") Then
						condicao = _clause.JoinConditions("Categ_itensHist")
					Else
						condicao = New JoinCondition("Categ_itensHist", _ItensContratoHist.Parameters.Categ_itensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property TipoServMat_ItensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoServMat_ItensHist") Then
						condicao = _clause.JoinConditions("TipoServMat_ItensHist")
					Else
						condicao = New JoinCondition("TipoServMat_ItensHist", _ItensContratoHist.Parameters.TipoServMat_ItensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property SaldoMedicao_ItensHist() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey("SaldoMedicao_ItensHist") Then
						condicao = _clause.JoinConditions("SaldoMedicao_ItensHist")
					Else
						condicao = New JoinCondition("SaldoMedicao_ItensHist", _ItensContratoHist.Parameters.SaldoMedicao_ItensHist, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoHist")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

		End Class

	End Class

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Looks up a join by its alias and wraps the found JoinParameter in a new JoinClause. An
		''' unknown alias gives Nothing, so callers must check for Nothing before using the result.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is made on each lookup. Its cached fields start empty, but
					' conditions already in the JoinParameter are still found by key.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

End Class 
