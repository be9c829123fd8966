' Maps the ItensContSi table onto a row-set entity: typed and string properties read and write
' columns of the current row, and ADODB commands are built for loading, inserting, updating and
' deleting. Each command gets its parameters from the shared Parameters factory, in a fixed column
' order. The nested Where, Aggregate and Join builders register conditions with the base Query the
' first time a column property is read, and keep them until the matching reset or clear is called.
' The Info-based methods check the four text key fields for Nothing, then call the base class.
' After a database delete they also remove the matching row from the in-memory rows, so the loaded
' rows stay in step with the table.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

''' <summary>
''' Must be inherited. Every SQL statement built here uses QuerySource as the table name, and a
''' composite primary key of nine columns identifies a row; Porc_ItSi and Total_ItSi are the only
''' non-key columns.
''' </summary>
Public MustInherit Class _ItensContSi
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed accessor passes GetField both the slot and the
	''' literal column name, so a column's slot and its name must be kept together when columns are
	''' added or renamed.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime, so the cached
	''' WhereParameter objects inside it survive between queries until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created lazily by the Aggregate property and reused, in the same way as the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created by the first read of Joins, which also hands it to Query.SetJoins once; later reads
	''' return the same proxy.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' QuerySource must be set before any load or command is built, because LoadAll,
		''' LoadByPrimaryKey, the insert and delete commands and the where tear-offs all read it as
		''' the table name.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "ItensContSi"
		End Sub

	''' <summary>
	''' Adds an empty row through the base class; the overload below that takes an ItensContSiInfo
	''' fills the row after choosing between a new row and an existing one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub
	
	''' <summary>
	''' Passes Nothing as the parameter list because the statement has no placeholders, and returns
	''' whatever the base LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' The arguments come in the same order as GetPrimaryKeyFields and Delete, but the parameters
	''' are added in column order, from Empresa_ItSi to ContratoPl_ItSi. The parameter declarations
	''' go first, then the SELECT, then the key predicate from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal ContratoPl_ItSi As Integer, ByVal Contrato_ItSi As Integer, ByVal Empresa_ItSi As Short, ByVal Ins_ItSi As String, ByVal ItemPl_ItSi As String, ByVal Item_ItSi As Short, ByVal Obra_ItSi As String, ByVal Produto_ItSi As Integer, ByVal Serv_ItSi As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim WhereParameters As String = ""
		
		' Names are the Parameters factory properties and values are the method arguments, so the
		' declaration text and the key predicate can refer to the same nine names.
		parametros.Add(_ItensContSi.Parameters.Empresa_ItSi, Empresa_ItSi)
		parametros.Add(_ItensContSi.Parameters.Contrato_ItSi, Contrato_ItSi)
		parametros.Add(_ItensContSi.Parameters.Item_ItSi, Item_ItSi)
		parametros.Add(_ItensContSi.Parameters.Obra_ItSi, Obra_ItSi)
		parametros.Add(_ItensContSi.Parameters.Ins_ItSi, Ins_ItSi)
		parametros.Add(_ItensContSi.Parameters.Serv_ItSi, Serv_ItSi)
		parametros.Add(_ItensContSi.Parameters.ItemPl_ItSi, ItemPl_ItSi)
		parametros.Add(_ItensContSi.Parameters.Produto_ItSi, Produto_ItSi)
		parametros.Add(_ItensContSi.Parameters.ContratoPl_ItSi, ContratoPl_ItSi)
		Dim sql As String = ""
		' The SELECT text below is appended to this declaration prefix, so the final statement is
		' the declarations, then SELECT * FROM [ItensContSi] WHERE, then the key predicate.
		sql = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		
		' WhereParameters is still empty here, so this text ends with "WHERE ". The predicate is
		' appended only in the Return, after GetWherePrimaryKey has filled the variable.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereParameters
		WhereParameters = Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql + WhereParameters, parametros, CommandTypeEnum.adCmdText)
		
	End Function

    ''' <summary>
    ''' Cached on first call so each entity hands out a single ItensContSiColumnNames object.
    ''' </summary>
    Private column_names As ItensContSiColumnNames
    ''' <summary>
    ''' COM clients use this instead of the ColumnNames constants, which are hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensContSiColumnNames
        If (column_names Is Nothing) Then
            column_names = New ItensContSiColumnNames()
        End If
        Return column_names
    End Function


#Region "Columns Properties"

	''' <summary>
	''' Int16 here matches the SmallInt parameter for the same column; assigning through this
	''' property writes to the current row only.
	''' </summary>
	Public Overridable Property Empresa_ItSi() As System.Int16
		Get
			Return MyBase.GetShort( MyBase.GetField(fields.Empresa_ItSi,"Empresa_ItSi"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort( MyBase.GetField(fields.Empresa_ItSi,"Empresa_ItSi"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Int32 here matches the Int parameter; Contrato_ItSi and ContratoPl_ItSi are both key columns
	''' of this type.
	''' </summary>
	Public Overridable Property Contrato_ItSi() As System.Int32
		Get
			Return MyBase.GetInteger( MyBase.GetField(fields.Contrato_ItSi,"Contrato_ItSi"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger( MyBase.GetField(fields.Contrato_ItSi,"Contrato_ItSi"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Int16 to match the SmallInt parameter, in the same way as Empresa_ItSi.
	''' </summary>
	Public Overridable Property Item_ItSi() As System.Int16
		Get
			Return MyBase.GetShort( MyBase.GetField(fields.Item_ItSi,"Item_ItSi"))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort( MyBase.GetField(fields.Item_ItSi,"Item_ItSi"), Value)
		End Set
	End Property
	
	''' <summary>
	''' The string key columns are Obra_ItSi, Ins_ItSi, Serv_ItSi and ItemPl_ItSi; all four are
	''' checked for Nothing by ValidaDadosNotNull before Info-based writes.
	''' </summary>
	Public Overridable Property Obra_ItSi() As System.String
		Get
			Return MyBase.GetString( MyBase.GetField(fields.Obra_ItSi,"Obra_ItSi"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString( MyBase.GetField(fields.Obra_ItSi,"Obra_ItSi"), Value)
		End Set
	End Property
	
	Public Overridable Property Ins_ItSi() As System.String
		Get
			Return MyBase.GetString( MyBase.GetField(fields.Ins_ItSi,"Ins_ItSi"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString( MyBase.GetField(fields.Ins_ItSi,"Ins_ItSi"), Value)
		End Set
	End Property
	
	Public Overridable Property Serv_ItSi() As System.String
		Get
			Return MyBase.GetString( MyBase.GetField(fields.Serv_ItSi,"Serv_ItSi"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString( MyBase.GetField(fields.Serv_ItSi,"Serv_ItSi"), Value)
		End Set
	End Property
	
	Public Overridable Property ItemPl_ItSi() As System.String
		Get
			Return MyBase.GetString( MyBase.GetField(fields.ItemPl_ItSi,"ItemPl_ItSi"))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString( MyBase.GetField(fields.ItemPl_ItSi,"ItemPl_ItSi"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Int32 key column, matching the Int parameter.
	''' </summary>
	Public Overridable Property Produto_ItSi() As System.Int32
		Get
			Return MyBase.GetInteger( MyBase.GetField(fields.Produto_ItSi,"Produto_ItSi"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger( MyBase.GetField(fields.Produto_ItSi,"Produto_ItSi"), Value)
		End Set
	End Property
	
	Public Overridable Property ContratoPl_ItSi() As System.Int32
		Get
			Return MyBase.GetInteger( MyBase.GetField(fields.ContratoPl_ItSi,"ContratoPl_ItSi"))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger( MyBase.GetField(fields.ContratoPl_ItSi,"ContratoPl_ItSi"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Double, matching the adDouble parameter; Porc_ItSi is always copied by AddNew(info) and
	''' GetInfoData, with no null check.
	''' </summary>
	Public Overridable Property Porc_ItSi() As System.Double
		Get
			Return MyBase.GetDouble( MyBase.GetField(fields.Porc_ItSi,"Porc_ItSi"))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble( MyBase.GetField(fields.Porc_ItSi,"Porc_ItSi"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Of the typed columns, Total_ItSi is the only one whose null state AddNew(info) and
	''' GetInfoData check before copying.
	''' </summary>
	Public Overridable Property Total_ItSi() As System.Double
		Get
			Return MyBase.GetDouble( MyBase.GetField(fields.Total_ItSi,"Total_ItSi"))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble( MyBase.GetField(fields.Total_ItSi,"Total_ItSi"), Value)
		End Set
	End Property
	

#End Region	

#Region "String Properties"

	''' <summary>
	''' The s_ properties add null handling on top of the typed ones. A null column reads as an
	''' empty string, and assigning an empty string nulls the column. Any other text is converted by
	''' the base helper and assigned through the typed property. In VB, comparing Nothing with
	''' String.Empty using = is True, so assigning Nothing also nulls the column.
	''' </summary>
	Public Overridable Property s_Empresa_ItSi() As System.String
		Get
			If Me.IsColumnNull("Empresa_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString( MyBase.GetField(fields.Empresa_ItSi,"Empresa_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            ' Example: s_Empresa_ItSi = "" calls SetColumnNull, and reading s_Empresa_ItSi
            ' afterwards returns "" because IsColumnNull is then true.
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_ItSi")
            Else
                Empresa_ItSi = MyBase.SetShortAsString(Value)
            End If
		End Set
	End Property
	
	''' <summary>
	''' Same null mapping as s_Empresa_ItSi, converting through the integer helpers instead of the
	''' short ones.
	''' </summary>
	Public Overridable Property s_Contrato_ItSi() As System.String
		Get
			If Me.IsColumnNull("Contrato_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString( MyBase.GetField(fields.Contrato_ItSi,"Contrato_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Contrato_ItSi")
            Else
                Contrato_ItSi = MyBase.SetIntegerAsString(Value)
            End If
		End Set
	End Property
	
	Public Overridable Property s_Item_ItSi() As System.String
		Get
			If Me.IsColumnNull("Item_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString( MyBase.GetField(fields.Item_ItSi,"Item_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Item_ItSi")
            Else
                Item_ItSi = MyBase.SetShortAsString(Value)
            End If
		End Set
	End Property
	
	''' <summary>
	''' For a text column this mapping means an empty string can never be stored through
	''' s_Obra_ItSi, because it becomes a null. Assign Obra_ItSi directly to keep an empty value.
	''' </summary>
	Public Overridable Property s_Obra_ItSi() As System.String
		Get
			If Me.IsColumnNull("Obra_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString( MyBase.GetField(fields.Obra_ItSi,"Obra_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Obra_ItSi")
            Else
                Obra_ItSi = MyBase.SetStringAsString(Value)
            End If
		End Set
	End Property
	
	Public Overridable Property s_Ins_ItSi() As System.String
		Get
			If Me.IsColumnNull("Ins_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString( MyBase.GetField(fields.Ins_ItSi,"Ins_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Ins_ItSi")
            Else
                Ins_ItSi = MyBase.SetStringAsString(Value)
            End If
		End Set
	End Property
	
	Public Overridable Property s_Serv_ItSi() As System.String
		Get
			If Me.IsColumnNull("Serv_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString( MyBase.GetField(fields.Serv_ItSi,"Serv_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Serv_ItSi")
            Else
                Serv_ItSi = MyBase.SetStringAsString(Value)
            End If
		End Set
	End Property
	
	Public Overridable Property s_ItemPl_ItSi() As System.String
		Get
			If Me.IsColumnNull("ItemPl_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString( MyBase.GetField(fields.ItemPl_ItSi,"ItemPl_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ItemPl_ItSi")
            Else
                ItemPl_ItSi = MyBase.SetStringAsString(Value)
            End If
		End Set
	End Property
	
	''' <summary>
	''' Integer text conversion, with the same rule that empty input sets null.
	''' </summary>
	Public Overridable Property s_Produto_ItSi() As System.String
		Get
			If Me.IsColumnNull("Produto_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString( MyBase.GetField(fields.Produto_ItSi,"Produto_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Produto_ItSi")
            Else
                Produto_ItSi = MyBase.SetIntegerAsString(Value)
            End If
		End Set
	End Property
	
	Public Overridable Property s_ContratoPl_ItSi() As System.String
		Get
			If Me.IsColumnNull("ContratoPl_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString( MyBase.GetField(fields.ContratoPl_ItSi,"ContratoPl_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("ContratoPl_ItSi")
            Else
                ContratoPl_ItSi = MyBase.SetIntegerAsString(Value)
            End If
		End Set
	End Property
	
	''' <summary>
	''' Double text conversion; the exact text format returned is decided by GetDoubleAsString and
	''' SetDoubleAsString in the base class.
	''' </summary>
	Public Overridable Property s_Porc_ItSi() As System.String
		Get
			If Me.IsColumnNull("Porc_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString( MyBase.GetField(fields.Porc_ItSi,"Porc_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Porc_ItSi")
            Else
                Porc_ItSi = MyBase.SetDoubleAsString(Value)
            End If
		End Set
	End Property
	
	''' <summary>
	''' Same as s_Porc_ItSi, for the other double column.
	''' </summary>
	Public Overridable Property s_Total_ItSi() As System.String
		Get
			If Me.IsColumnNull("Total_ItSi") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString( MyBase.GetField(fields.Total_ItSi,"Total_ItSi"))
			End If
		End Get
		Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull("Total_ItSi")
            Else
                Total_ItSi = MyBase.SetDoubleAsString(Value)
            End If
		End Set
	End Property
	

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this entity's Query. The first read of a column property asks
    ''' TearOff for a new WhereParameter, which is registered at once, and the result is cached.
    ''' Later reads return that same object without adding another condition. WhereClauseReset
    ''' empties the caches and flushes the query's where list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Takes a BusinessEntity rather than the concrete class, so the clause depends only on
        ''' Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Only the tear-off object itself is cached. Each read of one of its column properties
        ''' registers a new condition, so reading TearOff.Empresa_ItSi twice adds two conditions,
        ''' while reading Where.Empresa_ItSi twice adds one.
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
		''' Calling code sets the value and operator on the returned WhereParameter. Because the
		''' object is cached and already registered, changes made after the first read still reach
		''' the query.
		''' </summary>
		Public ReadOnly Property Empresa_ItSi() As WhereParameter
			Get
				If _Empresa_ItSi_W Is Nothing Then
					_Empresa_ItSi_W = TearOff.Empresa_ItSi
				End If
				Return _Empresa_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Contrato_ItSi() As WhereParameter
			Get
				If _Contrato_ItSi_W Is Nothing Then
					_Contrato_ItSi_W = TearOff.Contrato_ItSi
				End If
				Return _Contrato_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Item_ItSi() As WhereParameter
			Get
				If _Item_ItSi_W Is Nothing Then
					_Item_ItSi_W = TearOff.Item_ItSi
				End If
				Return _Item_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Obra_ItSi() As WhereParameter
			Get
				If _Obra_ItSi_W Is Nothing Then
					_Obra_ItSi_W = TearOff.Obra_ItSi
				End If
				Return _Obra_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Ins_ItSi() As WhereParameter
			Get
				If _Ins_ItSi_W Is Nothing Then
					_Ins_ItSi_W = TearOff.Ins_ItSi
				End If
				Return _Ins_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Serv_ItSi() As WhereParameter
			Get
				If _Serv_ItSi_W Is Nothing Then
					_Serv_ItSi_W = TearOff.Serv_ItSi
				End If
				Return _Serv_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property ItemPl_ItSi() As WhereParameter
			Get
				If _ItemPl_ItSi_W Is Nothing Then
					_ItemPl_ItSi_W = TearOff.ItemPl_ItSi
				End If
				Return _ItemPl_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Produto_ItSi() As WhereParameter
			Get
				If _Produto_ItSi_W Is Nothing Then
					_Produto_ItSi_W = TearOff.Produto_ItSi
				End If
				Return _Produto_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property ContratoPl_ItSi() As WhereParameter
			Get
				If _ContratoPl_ItSi_W Is Nothing Then
					_ContratoPl_ItSi_W = TearOff.ContratoPl_ItSi
				End If
				Return _ContratoPl_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Porc_ItSi() As WhereParameter
			Get
				If _Porc_ItSi_W Is Nothing Then
					_Porc_ItSi_W = TearOff.Porc_ItSi
				End If
				Return _Porc_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Total_ItSi() As WhereParameter
			Get
				If _Total_ItSi_W Is Nothing Then
					_Total_ItSi_W = TearOff.Total_ItSi
				End If
				Return _Total_ItSi_W
			End Get
		End Property
		

        ''' <summary>
        ''' The caches are cleared before the flush. A cached parameter left in place after
        ''' FlushWhereParameters would be returned again without being registered, and the condition
        ''' would silently drop out of the next query.
        ''' </summary>
        Public Sub WhereClauseReset()

		_Empresa_ItSi_W = Nothing
		_Contrato_ItSi_W = Nothing
		_Item_ItSi_W = Nothing
		_Obra_ItSi_W = Nothing
		_Ins_ItSi_W = Nothing
		_Serv_ItSi_W = Nothing
		_ItemPl_ItSi_W = Nothing
		_Produto_ItSi_W = Nothing
		_ContratoPl_ItSi_W = Nothing
		_Porc_ItSi_W = Nothing
		_Total_ItSi_W = Nothing
			' Flushes all where parameters held by the entity's Query, including any added through
			' TearOff directly and not cached here.
			Me._entity.Query.FlushWhereParameters()

        End Sub
	
		Private _Empresa_ItSi_W As WhereParameter = Nothing
		Private _Contrato_ItSi_W As WhereParameter = Nothing
		Private _Item_ItSi_W As WhereParameter = Nothing
		Private _Obra_ItSi_W As WhereParameter = Nothing
		Private _Ins_ItSi_W As WhereParameter = Nothing
		Private _Serv_ItSi_W As WhereParameter = Nothing
		Private _ItemPl_ItSi_W As WhereParameter = Nothing
		Private _Produto_ItSi_W As WhereParameter = Nothing
		Private _ContratoPl_ItSi_W As WhereParameter = Nothing
		Private _Porc_ItSi_W As WhereParameter = Nothing
		Private _Total_ItSi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Read by the nested TearOffWhereParameter through _clause._entity; VB lets a nested class
        ''' reach the private members of its containing class.
        ''' </summary>
        Private _entity As BusinessEntity
	
		''' <summary>
		''' A factory that creates and registers a condition every time a property is read, with no
		''' caching and no check for duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter
	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_ItSi() As WhereParameter
				Get
					' Combines the column name constant, a parameter obtained from the Parameters
					' factory and the EQUAL operator. The condition is then registered under
					' QuerySource, and the same object is returned so the caller can set its
					' value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ItSi, Parameters.Empresa_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_ItSi, Parameters.Contrato_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_ItSi, Parameters.Item_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ItSi, Parameters.Obra_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_ItSi, Parameters.Ins_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_ItSi, Parameters.Serv_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPl_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemPl_ItSi, Parameters.ItemPl_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_ItSi, Parameters.Produto_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoPl_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoPl_ItSi, Parameters.ContratoPl_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Porc_ItSi, Parameters.Porc_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Total_ItSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Total_ItSi, Parameters.Total_ItSi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
    End Class

	''' <summary>
	''' Created once per entity. Conditions registered through it stay on Query across loads until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause but registers AggregateParameter objects, with no operator and no
    ''' query source. Cached per column until AggregateClauseReset is called.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' As with the where tear-off, each read of a column property on this object adds another
		''' aggregate parameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		
		Private _tearOff As TearOffAggregateParameter
		
		''' <summary>
		''' The first read registers the aggregate parameter and later reads return the cached
		''' object, so settings applied to it afterwards still reach the query.
		''' </summary>
		Public ReadOnly Property Empresa_ItSi() As AggregateParameter
			Get
				If _Empresa_ItSi_W Is Nothing Then
					_Empresa_ItSi_W = TearOff.Empresa_ItSi
				End If
				Return _Empresa_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Contrato_ItSi() As AggregateParameter
			Get
				If _Contrato_ItSi_W Is Nothing Then
					_Contrato_ItSi_W = TearOff.Contrato_ItSi
				End If
				Return _Contrato_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Item_ItSi() As AggregateParameter
			Get
				If _Item_ItSi_W Is Nothing Then
					_Item_ItSi_W = TearOff.Item_ItSi
				End If
				Return _Item_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Obra_ItSi() As AggregateParameter
			Get
				If _Obra_ItSi_W Is Nothing Then
					_Obra_ItSi_W = TearOff.Obra_ItSi
				End If
				Return _Obra_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Ins_ItSi() As AggregateParameter
			Get
				If _Ins_ItSi_W Is Nothing Then
					_Ins_ItSi_W = TearOff.Ins_ItSi
				End If
				Return _Ins_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Serv_ItSi() As AggregateParameter
			Get
				If _Serv_ItSi_W Is Nothing Then
					_Serv_ItSi_W = TearOff.Serv_ItSi
				End If
				Return _Serv_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property ItemPl_ItSi() As AggregateParameter
			Get
				If _ItemPl_ItSi_W Is Nothing Then
					_ItemPl_ItSi_W = TearOff.ItemPl_ItSi
				End If
				Return _ItemPl_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Produto_ItSi() As AggregateParameter
			Get
				If _Produto_ItSi_W Is Nothing Then
					_Produto_ItSi_W = TearOff.Produto_ItSi
				End If
				Return _Produto_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property ContratoPl_ItSi() As AggregateParameter
			Get
				If _ContratoPl_ItSi_W Is Nothing Then
					_ContratoPl_ItSi_W = TearOff.ContratoPl_ItSi
				End If
				Return _ContratoPl_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Porc_ItSi() As AggregateParameter
			Get
				If _Porc_ItSi_W Is Nothing Then
					_Porc_ItSi_W = TearOff.Porc_ItSi
				End If
				Return _Porc_ItSi_W
			End Get
		End Property
		
		Public ReadOnly Property Total_ItSi() As AggregateParameter
			Get
				If _Total_ItSi_W Is Nothing Then
					_Total_ItSi_W = TearOff.Total_ItSi
				End If
				Return _Total_ItSi_W
			End Get
		End Property
		

        ''' <summary>
        ''' Clears the caches before flushing, so the next read creates and registers a new
        ''' aggregate parameter rather than returning one the query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_Empresa_ItSi_W = Nothing
		_Contrato_ItSi_W = Nothing
		_Item_ItSi_W = Nothing
		_Obra_ItSi_W = Nothing
		_Ins_ItSi_W = Nothing
		_Serv_ItSi_W = Nothing
		_ItemPl_ItSi_W = Nothing
		_Produto_ItSi_W = Nothing
		_ContratoPl_ItSi_W = Nothing
		_Porc_ItSi_W = Nothing
		_Total_ItSi_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub

		Private _Empresa_ItSi_W As AggregateParameter = Nothing
		Private _Contrato_ItSi_W As AggregateParameter = Nothing
		Private _Item_ItSi_W As AggregateParameter = Nothing
		Private _Obra_ItSi_W As AggregateParameter = Nothing
		Private _Ins_ItSi_W As AggregateParameter = Nothing
		Private _Serv_ItSi_W As AggregateParameter = Nothing
		Private _ItemPl_ItSi_W As AggregateParameter = Nothing
		Private _Produto_ItSi_W As AggregateParameter = Nothing
		Private _ContratoPl_ItSi_W As AggregateParameter = Nothing
		Private _Porc_ItSi_W As AggregateParameter = Nothing
		Private _Total_ItSi_W As AggregateParameter = Nothing
	
        ''' <summary>
        ''' Reached by TearOffAggregateParameter through _clause._entity to call
        ''' Query.AddAggregateParameter.
        ''' </summary>
        Private _entity As BusinessEntity
	
		''' <summary>
		''' Like TearOffWhereParameter, it adds a new aggregate parameter on every property read.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter
	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Empresa_ItSi() As AggregateParameter
				Get
					' The variable is named where but holds an AggregateParameter built from the
					' column constant and a Parameters entry; AddAggregateParameter takes no table
					' name.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ItSi, Parameters.Empresa_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_ItSi, Parameters.Contrato_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_ItSi, Parameters.Item_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ItSi, Parameters.Obra_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_ItSi, Parameters.Ins_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_ItSi, Parameters.Serv_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPl_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemPl_ItSi, Parameters.ItemPl_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_ItSi, Parameters.Produto_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratoPl_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoPl_ItSi, Parameters.ContratoPl_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_ItSi, Parameters.Porc_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Total_ItSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Total_ItSi, Parameters.Total_ItSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
    End Class

	''' <summary>
	''' Lazily created and reused for the entity's lifetime, in the same way as Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
#End Region	

	''' <summary>
	''' CreateParameters fills the command with all eleven column parameters. For each one, the
	''' column list gets its name without the @ sign in brackets, and the values list gets a ?
	''' marker. The ? markers are positional, so values bind in the order the parameters were
	''' appended.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New Command()
		Dim columns As New StringBuilder
		Dim values As New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Create the Parameters
		Me.CreateParameters(cmd)
		
		' Both column names and markers come from the same collection, which keeps the column list
		' and the ? positions aligned whatever order CreateParameters uses.
		For Each param As UAUADODB.Parameter In cmd.Parameters
				columns.Append("[")
				columns.Append(param.Name.Replace("@", ""))
				columns.Append("],")
				values.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma. With eleven parameters the values part
		' is eleven ? marks separated by ten commas. CreateParameters always appends eleven
		' parameters, so neither builder is empty when it is trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length-1), values.ToString(0, values.Length-1))
		
 
		Return cmd
		
	End Function
	
	''' <summary>
	''' The same eleven parameters are appended, and the SQL text comes from the base GetSQLUpdate
	''' given that collection. The base class therefore decides which columns are SET and which form
	''' the WHERE clause.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Create the Parameters
		Me.CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
 		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Only the nine key columns are appended, with Porc_ItSi and Total_ItSi left out. Their
	''' declarations come first, then the DELETE with the predicate from GetWherePrimaryKey, in the
	''' same layout as LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_ItSi)
		cmd.Parameters.Append(Parameters.Contrato_ItSi)
		cmd.Parameters.Append(Parameters.Item_ItSi)
		cmd.Parameters.Append(Parameters.Obra_ItSi)
		cmd.Parameters.Append(Parameters.Ins_ItSi)
		cmd.Parameters.Append(Parameters.Serv_ItSi)
		cmd.Parameters.Append(Parameters.ItemPl_ItSi)
		cmd.Parameters.Append(Parameters.Produto_ItSi)
		cmd.Parameters.Append(Parameters.ContratoPl_ItSi)
		' CommandText is replaced by the declaration text first, and the DELETE is appended to it
		' on the next line; swapping these two assignments would lose the DELETE.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
 
		Return cmd
		
	End Function

	''' <summary>
	''' The order here sets the column order of the INSERT and which ? each value binds to. It also
	''' decides what GetSQLUpdate receives, so reorder with care.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
	
		cmd.Parameters.Append(Parameters.Empresa_ItSi)
		cmd.Parameters.Append(Parameters.Contrato_ItSi)
		cmd.Parameters.Append(Parameters.Item_ItSi)
		cmd.Parameters.Append(Parameters.Obra_ItSi)
		cmd.Parameters.Append(Parameters.Ins_ItSi)
		cmd.Parameters.Append(Parameters.Serv_ItSi)
		cmd.Parameters.Append(Parameters.ItemPl_ItSi)
		cmd.Parameters.Append(Parameters.Produto_ItSi)
		cmd.Parameters.Append(Parameters.ContratoPl_ItSi)
		cmd.Parameters.Append(Parameters.Porc_ItSi)
		cmd.Parameters.Append(Parameters.Total_ItSi)
	End Sub
	
	''' <summary>
	''' Dim primarykey_field(8) creates nine elements, indexes 0 to 8, one per key column. The names
	''' are in ordinal string order, which puts ContratoPl_ItSi before Contrato_ItSi because "P"
	''' sorts before "_". They match the argument order of LoadByPrimaryKey and Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Dim primarykey_field(8) As String
		
		primarykey_field(0) = "ContratoPl_ItSi"
		primarykey_field(1) = "Contrato_ItSi"
		primarykey_field(2) = "Empresa_ItSi"
		primarykey_field(3) = "Ins_ItSi"
		primarykey_field(4) = "ItemPl_ItSi"
		primarykey_field(5) = "Item_ItSi"
		primarykey_field(6) = "Obra_ItSi"
		primarykey_field(7) = "Produto_ItSi"
		primarykey_field(8) = "Serv_ItSi"
		Return primarykey_field
		
	End Function

#Region "System.Runtime.InteropServices.Parameters"
		
	''' <summary>
	''' Each Shared property calls CriaADODBAParameter on every read instead of returning a stored
	''' field. The @ name given here is what GetInsertCommand and AddJoinCondition strip to recover
	''' the column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _	
	Public class Parameters
	
		Public Shared ReadOnly Property Empresa_ItSi As UAUADODB.Parameter
			Get
				' The integer and smallint parameters pass 0 as the size argument; the VarChar
				' ones below pass the column width.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ItSi", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Contrato_ItSi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_ItSi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Item_ItSi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_ItSi", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Obra_ItSi As UAUADODB.Parameter
			Get
				' The VarChar widths given are 5 for Obra_ItSi, 10 for Ins_ItSi and Serv_ItSi, and
				' 50 for ItemPl_ItSi.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_ItSi", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property Ins_ItSi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_ItSi", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
	
		Public Shared ReadOnly Property Serv_ItSi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_ItSi", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
	
		Public Shared ReadOnly Property ItemPl_ItSi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemPl_ItSi", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
	
		Public Shared ReadOnly Property Produto_ItSi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Produto_ItSi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property ContratoPl_ItSi As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContratoPl_ItSi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Porc_ItSi As UAUADODB.Parameter
			Get
				' Unlike the other columns, this one uses the ADODB adDouble type with two numeric
				' arguments, 18 and 17, instead of a SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@Porc_ItSi", UAUADODB.DataTypeEnum.adDouble, 18, 17)
			End Get
		End Property
	
		Public Shared ReadOnly Property Total_ItSi As UAUADODB.Parameter
			Get
				' Same overload as Porc_ItSi, with 18 and 6 as the numeric arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@Total_ItSi", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
	End Class
#End Region	
	
#Region "System.Runtime.InteropServices.ColumnNames"
	''' <summary>
	''' These constants are the keys used by the where, aggregate and join tear-offs. A
	''' JoinCondition is found by this exact text, so renaming one here changes which entry the join
	''' lookups match.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _	
	Public class ColumnNames

		Public Const Empresa_ItSi As String = "Empresa_ItSi"
		Public Const Contrato_ItSi As String = "Contrato_ItSi"
		Public Const Item_ItSi As String = "Item_ItSi"
		Public Const Obra_ItSi As String = "Obra_ItSi"
		Public Const Ins_ItSi As String = "Ins_ItSi"
		Public Const Serv_ItSi As String = "Serv_ItSi"
		Public Const ItemPl_ItSi As String = "ItemPl_ItSi"
		Public Const Produto_ItSi As String = "Produto_ItSi"
		Public Const ContratoPl_ItSi As String = "ContratoPl_ItSi"
		Public Const Porc_ItSi As String = "Porc_ItSi"
		Public Const Total_ItSi As String = "Total_ItSi"
		 
	End Class
#End Region	



	''' <summary>
	''' Private and only reached through the fields instance, one Field property per column.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_ItSi As Field
		Public Property Contrato_ItSi As Field
		Public Property Item_ItSi As Field
		Public Property Obra_ItSi As Field
		Public Property Ins_ItSi As Field
		Public Property Serv_ItSi As Field
		Public Property ItemPl_ItSi As Field
		Public Property Produto_ItSi As Field
		Public Property ContratoPl_ItSi As Field
		Public Property Porc_ItSi As Field
		Public Property Total_ItSi As Field
		
		
	End Class
	
	''' <summary>
	''' Positions the cursor by walking forward from the first row, so the cost grows with Index. An
	''' Index at or above RowCount walks RowCount - 1 steps and ends on the last row. An Index of
	''' zero or below stays on the first row. Example: with 5 rows, Item(3) rewinds and moves 3
	''' times to the fourth row, while Item(7) moves 4 times and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
        ' With no rows, RowCount is 0, so any Index of 0 or more takes this branch. The loop runs
        ' from 0 to -2 and does nothing, and only Rewind is called.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Calling MoveNext RowCount - 1 times from the first row leaves the cursor on the
            ' last row.
            For DeslocarAte_UltimaPosicao As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For DeslocarAte As Integer = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End If
	End Sub

    ''' <summary>
    ''' SetJoins is called only when the proxy is first created. Any joins added to it therefore
    ''' stay attached to Query for later loads on the same entity.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


#Region "Classe customizadas - Implementacao"

    ''' <summary>
    ''' The bare Throw rethrows the original exception with its stack trace, so ValidaDadosNotNull's
    ''' exception reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensContSiInfo As ItensContSiInfo)
        Try
            ValidaDadosNotNull(objItensContSiInfo)
        Catch ex As Exception
            Throw 'Repassar a exceção gerada
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal ContratoPl_ItSi As Integer, ByVal Contrato_ItSi As Integer, ByVal Empresa_ItSi As Short, ByVal Ins_ItSi As String, ByVal ItemPl_ItSi As String, ByVal Item_ItSi As Short, ByVal Obra_ItSi As String, ByVal Produto_ItSi As Integer, ByVal Serv_ItSi As String)

        'Aqui, deve ter uma validação que verifica se os dados da classe já existirem nas
        'tabelas estrangeiras. Caso existir, isto é, a chave primária desta tabela
        'está sendo usada nas outras tabelas, este delete não deve ser executado pois
        'violará as regras de integridade referencial.
        '-> RETIRADA CONSISTÊNCIA NA CAMADA D.A.L.
    End Sub


    ''' <summary>
    ''' Only the four string key fields are checked, and only for Nothing; an empty string passes,
    ''' and numeric and double fields are not checked. The names of all missing fields are collected
    ''' before one exception is thrown. For example, if Obra_ItSi and ItemPl_ItSi are Nothing, the
    ''' exception receives "Obra_ItSi,ItemPl_ItSi," with the trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensContSiInfo As ItensContSiInfo)

        'Esta funcao verifica campos texto cujo valor nao pode ser NULL
        'Se algum destes campos for NULL, a funcao dispara uma exceção.

        Dim campos As String = ""

        Try
            If objItensContSiInfo.Obra_ItSi Is Nothing Then
                campos += "Obra_ItSi,"
            End If
            If objItensContSiInfo.Ins_ItSi Is Nothing Then
                campos += "Ins_ItSi,"
            End If
            If objItensContSiInfo.Serv_ItSi Is Nothing Then
                campos += "Serv_ItSi,"
            End If
            If objItensContSiInfo.ItemPl_ItSi Is Nothing Then
                campos += "ItemPl_ItSi,"
            End If
            ' Throwing after every check lets one exception report every missing field instead of
            ' only the first.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If

        Catch ex As Exception
            Throw 'Repassar a exceção gerada
        End Try

    End Sub


    ''' <summary>
    ''' Works as an insert-or-update on the loaded rows. With rows present, FindByPrimaryKey
    ''' positions the cursor, and EOF after the search means no match, so a row is added. Otherwise
    ''' the matched row becomes the target and all its columns, including the keys with equal
    ''' values, are overwritten. With no rows loaded, no search is made and a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensContSiInfo As ItensContSiInfo)

        Try
            ValidaDados(objItensContSiInfo)

            'Se já existir um registro identico, não será incluido novamente  porem
            'será atualizado com os novos dados

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objItensContSiInfo)

                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Empresa_ItSi = objItensContSiInfo.Empresa_ItSi
            Contrato_ItSi = objItensContSiInfo.Contrato_ItSi
            Item_ItSi = objItensContSiInfo.Item_ItSi
            Obra_ItSi = objItensContSiInfo.Obra_ItSi
            Ins_ItSi = objItensContSiInfo.Ins_ItSi
            Serv_ItSi = objItensContSiInfo.Serv_ItSi
            ItemPl_ItSi = objItensContSiInfo.ItemPl_ItSi
            Produto_ItSi = objItensContSiInfo.Produto_ItSi
            ContratoPl_ItSi = objItensContSiInfo.ContratoPl_ItSi
            Porc_ItSi = objItensContSiInfo.Porc_ItSi
            ' A null Total_ItSi in the source is carried over as a column null rather than as the
            ' default Double. The other columns are copied as plain values with no null check.
            If objItensContSiInfo.IsColumnNull(objItensContSiInfo.ColumnNames().Total_ItSi) Then
              Me.SetColumnNull(objItensContSiInfo.ColumnNames().Total_ItSi)
            Else
                
             Total_ItSi = objItensContSiInfo.Total_ItSi
            End If


        Catch ex As Exception
            Throw 'Repassar a exceção gerada
        End Try
    End Sub

    ''' <summary>
    ''' Validates the same four text fields before passing the Info object to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objItensContSiInfo As ItensContSiInfo)
        Try
            ValidaDados(objItensContSiInfo)
            MyBase.Insert(objItensContSiInfo)

        Catch ex As Exception
            Throw 'Repassar a exceção gerada
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, followed by the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objItensContSiInfo As ItensContSiInfo)
        Try
            ValidaDados(objItensContSiInfo)
            MyBase.Alter(objItensContSiInfo)

        Catch ex As Exception
            Throw 'Repassar a exceção gerada
        End Try
    End Sub

    ''' <summary>
    ''' Only the nine key fields are set on the temporary Info, and Porc_ItSi and Total_ItSi keep
    ''' their defaults. The work is then passed to the Info overload, so both Delete paths remove
    ''' the in-memory row in the same way.
    ''' </summary>
    Public Sub Delete(ByVal ContratoPl_ItSi As Integer, ByVal Contrato_ItSi As Integer, ByVal Empresa_ItSi As Short, ByVal Ins_ItSi As String, ByVal ItemPl_ItSi As String, ByVal Item_ItSi As Short, ByVal Obra_ItSi As String, ByVal Produto_ItSi As Integer, ByVal Serv_ItSi As String)

        Try
            ValidaDELETE(ContratoPl_ItSi, Contrato_ItSi, Empresa_ItSi, Ins_ItSi, ItemPl_ItSi, Item_ItSi, Obra_ItSi, Produto_ItSi, Serv_ItSi)
			dim aux_objInfo as ItensContSiInfo = new ItensContSiInfo

			aux_objInfo.Empresa_ItSi = Empresa_ItSi
			aux_objInfo.Contrato_ItSi = Contrato_ItSi
			aux_objInfo.Item_ItSi = Item_ItSi
			aux_objInfo.Obra_ItSi = Obra_ItSi
			aux_objInfo.Ins_ItSi = Ins_ItSi
			aux_objInfo.Serv_ItSi = Serv_ItSi
			aux_objInfo.ItemPl_ItSi = ItemPl_ItSi
			aux_objInfo.Produto_ItSi = Produto_ItSi
			aux_objInfo.ContratoPl_ItSi = ContratoPl_ItSi

			Me.Delete(aux_objInfo)
        Catch ex As Exception
            Throw 'Repassar a exceção gerada

        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first. If rows are loaded, it saves the cursor position and
    ''' filter, finds the same key in memory, and removes and accepts that row alone. It then
    ''' restores the saved position and filter, so the caller's cursor and filter are unchanged.
    ''' </summary>
    Public Sub Delete(ByVal objItensContSiInfo As ItensContSiInfo)

        Try
            ValidaDELETE(objItensContSiInfo.ContratoPl_ItSi, objItensContSiInfo.Contrato_ItSi, objItensContSiInfo.Empresa_ItSi, objItensContSiInfo.Ins_ItSi, objItensContSiInfo.ItemPl_ItSi, objItensContSiInfo.Item_ItSi, objItensContSiInfo.Obra_ItSi, objItensContSiInfo.Produto_ItSi, objItensContSiInfo.Serv_ItSi)
            MyBase.Delete(objItensContSiInfo)

            If Me.RowCount <> 0 Then

                ' Must come before FindByPrimaryKey, because the search moves the cursor and the
                ' caller's position would otherwise be lost.
                Me.ArmazenarPosicaoEFiltro()
                ' A key-only copy is used for the search, so only the nine key values decide which
                ' row is matched.
                Dim objItensContSiKeyInfo As ItensContSiInfo = New ItensContSiInfo
                objItensContSiKeyInfo.Empresa_ItSi = objItensContSiInfo.Empresa_ItSi
                objItensContSiKeyInfo.Contrato_ItSi = objItensContSiInfo.Contrato_ItSi
                objItensContSiKeyInfo.Item_ItSi = objItensContSiInfo.Item_ItSi
                objItensContSiKeyInfo.Obra_ItSi = objItensContSiInfo.Obra_ItSi
                objItensContSiKeyInfo.Ins_ItSi = objItensContSiInfo.Ins_ItSi
                objItensContSiKeyInfo.Serv_ItSi = objItensContSiInfo.Serv_ItSi
                objItensContSiKeyInfo.ItemPl_ItSi = objItensContSiInfo.ItemPl_ItSi
                objItensContSiKeyInfo.Produto_ItSi = objItensContSiInfo.Produto_ItSi
                objItensContSiKeyInfo.ContratoPl_ItSi = objItensContSiInfo.ContratoPl_ItSi
                Me.FindByPrimaryKey(objItensContSiKeyInfo)

                ' If the key is not among the loaded rows, nothing is removed locally and only the
                ' database delete took effect.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting only the current row keeps this removal from being sent again as a
                    ' pending change, and leaves the other rows' changes untouched.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception


            Throw 'Repassar a exceção gerada
        End Try
    End Sub

    Public Function GetInfoData() As ItensContSiInfo


        Dim objetoRetorno As ItensContSiInfo
        objetoRetorno = New ItensContSiInfo

        ' This test is false when there is no current row, that is, when EOF or BOF is set. In
        ' that case a default ItensContSiInfo is returned with nothing copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objetoRetorno.Empresa_ItSi = Empresa_ItSi
            objetoRetorno.Contrato_ItSi = Contrato_ItSi
            objetoRetorno.Item_ItSi = Item_ItSi
            objetoRetorno.Obra_ItSi = Obra_ItSi
            objetoRetorno.Ins_ItSi = Ins_ItSi
            objetoRetorno.Serv_ItSi = Serv_ItSi
            objetoRetorno.ItemPl_ItSi = ItemPl_ItSi
            objetoRetorno.Produto_ItSi = Produto_ItSi
            objetoRetorno.ContratoPl_ItSi = ContratoPl_ItSi
            objetoRetorno.Porc_ItSi = Porc_ItSi
            ' When Total_ItSi is null, the returned object's Total_ItSi keeps its default value.
            ' Callers can use IsColumnNull on it, as AddNew(info) does, to tell a null from a
            ' stored value.
            If Not Me.IsColumnNull("Total_ItSi") Then
            objetoRetorno.Total_ItSi = Total_ItSi

            End If


        End If

        Return objetoRetorno

    End Function

#End Region


#Region "ComClass"

     ''' <summary>
     ''' The ColumnNames constants are ComVisible(False), so COM clients cannot see them. This class
     ''' exposes the same names as read-only properties, through the interface ComClass provides.
     ''' </summary>
     <ComClass()> _
    Public Class ItensContSiColumnNames

        Public ReadOnly Property Empresa_ItSi() As String
            Get
                Return "Empresa_ItSi"
            End Get
        End Property

        Public ReadOnly Property Contrato_ItSi() As String
            Get
                Return "Contrato_ItSi"
            End Get
        End Property

        Public ReadOnly Property Item_ItSi() As String
            Get
                Return "Item_ItSi"
            End Get
        End Property

        Public ReadOnly Property Obra_ItSi() As String
            Get
                Return "Obra_ItSi"
            End Get
        End Property

        Public ReadOnly Property Ins_ItSi() As String
            Get
                Return "Ins_ItSi"
            End Get
        End Property

        Public ReadOnly Property Serv_ItSi() As String
            Get
                Return "Serv_ItSi"
            End Get
        End Property

        Public ReadOnly Property ItemPl_ItSi() As String
            Get
                Return "ItemPl_ItSi"
            End Get
        End Property

        Public ReadOnly Property Produto_ItSi() As String
            Get
                Return "Produto_ItSi"
            End Get
        End Property

        Public ReadOnly Property ContratoPl_ItSi() As String
            Get
                Return "ContratoPl_ItSi"
            End Get
        End Property

        Public ReadOnly Property Porc_ItSi() As String
            Get
                Return "Porc_ItSi"
            End Get
        End Property

        Public ReadOnly Property Total_ItSi() As String
            Get
                Return "Total_ItSi"
            End Get
        End Property

    End Class
#End Region

#Region "ClassificacaoJoinClass"
    ''' <summary>
    ''' Wraps one JoinParameter, which may be shared with other wrappers. Its tear-off looks
    ''' conditions up by column name and reuses an existing entry instead of adding a second one.
    ''' The per-column properties cache what the tear-off returns, so repeated reads give the same
    ''' JoinCondition object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		''' <summary>
		''' Unlike the where tear-off, this one is keyed by column name. Reading
		''' TearOff.Empresa_ItSi repeatedly returns the same entry and never duplicates it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

        Private _tearOff As TearOffJoinParameter

		
		Public ReadOnly Property Empresa_ItSi() As JoinCondition
			Get
				If _Empresa_ItSi_J Is Nothing Then
					_Empresa_ItSi_J = TearOff.Empresa_ItSi
				End If
				Return _Empresa_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property Contrato_ItSi() As JoinCondition
			Get
				If _Contrato_ItSi_J Is Nothing Then
					_Contrato_ItSi_J = TearOff.Contrato_ItSi
				End If
				Return _Contrato_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property Item_ItSi() As JoinCondition
			Get
				If _Item_ItSi_J Is Nothing Then
					_Item_ItSi_J = TearOff.Item_ItSi
				End If
				Return _Item_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property Obra_ItSi() As JoinCondition
			Get
				If _Obra_ItSi_J Is Nothing Then
					_Obra_ItSi_J = TearOff.Obra_ItSi
				End If
				Return _Obra_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property Ins_ItSi() As JoinCondition
			Get
				If _Ins_ItSi_J Is Nothing Then
					_Ins_ItSi_J = TearOff.Ins_ItSi
				End If
				Return _Ins_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property Serv_ItSi() As JoinCondition
			Get
				If _Serv_ItSi_J Is Nothing Then
					_Serv_ItSi_J = TearOff.Serv_ItSi
				End If
				Return _Serv_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property ItemPl_ItSi() As JoinCondition
			Get
				If _ItemPl_ItSi_J Is Nothing Then
					_ItemPl_ItSi_J = TearOff.ItemPl_ItSi
				End If
				Return _ItemPl_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property Produto_ItSi() As JoinCondition
			Get
				If _Produto_ItSi_J Is Nothing Then
					_Produto_ItSi_J = TearOff.Produto_ItSi
				End If
				Return _Produto_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property ContratoPl_ItSi() As JoinCondition
			Get
				If _ContratoPl_ItSi_J Is Nothing Then
					_ContratoPl_ItSi_J = TearOff.ContratoPl_ItSi
				End If
				Return _ContratoPl_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property Porc_ItSi() As JoinCondition
			Get
				If _Porc_ItSi_J Is Nothing Then
					_Porc_ItSi_J = TearOff.Porc_ItSi
				End If
				Return _Porc_ItSi_J
			End Get
		End Property
		
		Public ReadOnly Property Total_ItSi() As JoinCondition
			Get
				If _Total_ItSi_J Is Nothing Then
					_Total_ItSi_J = TearOff.Total_ItSi
				End If
				Return _Total_ItSi_J
			End Get
		End Property
		
		

        ''' <summary>
        ''' Forwards to the JoinParameter, which holds the columns to return from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared JoinConditions dictionary and then every cached field. A cached
        ''' condition left in place would be returned again although the dictionary no longer holds
        ''' it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_ItSi_J = Nothing
            Me._Contrato_ItSi_J = Nothing
            Me._Item_ItSi_J = Nothing
            Me._Obra_ItSi_J = Nothing
            Me._Ins_ItSi_J = Nothing
            Me._Serv_ItSi_J = Nothing
            Me._ItemPl_ItSi_J = Nothing
            Me._Produto_ItSi_J = Nothing
            Me._ContratoPl_ItSi_J = Nothing
            Me._Porc_ItSi_J = Nothing
            Me._Total_ItSi_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the condition key from the parameter name without the @ sign. Without a
        ''' FromJoinClause the key is the bare column name; with one it is "[alias].[column]". For
        ''' example, alias C with Parameters.Obra_ItSi gives "[C].[Obra_ItSi]". An existing key
        ''' returns its stored condition, and the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
            Dim aux_Coluna As String
            If FromJoinClause Is Nothing Then
                aux_Coluna = ColumnParameter.Name.Replace("@", "")
            Else
                aux_Coluna ="[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If
            Dim aux As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(aux_Coluna) Then

                aux = Me._joinparameter.JoinConditions(aux_Coluna)

            Else

                ' A new condition passes Nothing as its last argument, where the tear-off passes
                ' "ItensContSi".
                aux = New JoinCondition(aux_Coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(aux)

            End If
            Return aux

        End Function


		  Private _Empresa_ItSi_J As JoinCondition = Nothing
		  Private _Contrato_ItSi_J As JoinCondition = Nothing
		  Private _Item_ItSi_J As JoinCondition = Nothing
		  Private _Obra_ItSi_J As JoinCondition = Nothing
		  Private _Ins_ItSi_J As JoinCondition = Nothing
		  Private _Serv_ItSi_J As JoinCondition = Nothing
		  Private _ItemPl_ItSi_J As JoinCondition = Nothing
		  Private _Produto_ItSi_J As JoinCondition = Nothing
		  Private _ContratoPl_ItSi_J As JoinCondition = Nothing
		  Private _Porc_ItSi_J As JoinCondition = Nothing
		  Private _Total_ItSi_J As JoinCondition = Nothing


        ''' <summary>
        ''' The same JoinParameter may sit behind several JoinClause wrappers made by JoinsProxy, so
        ''' conditions added here are visible through all of them.
        ''' </summary>
        Private _joinparameter as JoinParameter
	
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Empresa_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.Empresa_ItSi)
					Else
						' A new condition uses EQUAL, an empty string third argument and
						' "ItensContSi" as its last argument, and is added to the shared
						' JoinParameter before it is returned.
						aux = New JoinCondition(ColumnNames.Empresa_ItSi, Parameters.Empresa_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property Contrato_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.Contrato_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.Contrato_ItSi, Parameters.Contrato_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property Item_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.Item_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.Item_ItSi, Parameters.Item_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property Obra_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.Obra_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.Obra_ItSi, Parameters.Obra_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property Ins_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ins_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.Ins_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.Ins_ItSi, Parameters.Ins_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property Serv_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.Serv_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.Serv_ItSi, Parameters.Serv_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property ItemPl_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemPl_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.ItemPl_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.ItemPl_ItSi, Parameters.ItemPl_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property Produto_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Produto_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.Produto_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.Produto_ItSi, Parameters.Produto_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property ContratoPl_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContratoPl_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.ContratoPl_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.ContratoPl_ItSi, Parameters.ContratoPl_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property Porc_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Porc_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.Porc_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.Porc_ItSi, Parameters.Porc_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
			Public ReadOnly Property Total_ItSi() As JoinCondition
				Get
					Dim aux As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Total_ItSi) Then
						aux = Me._clause.JoinConditions(ColumnNames.Total_ItSi)
					Else
						aux = New JoinCondition(ColumnNames.Total_ItSi, Parameters.Total_ItSi, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensContSi")
						Me._clause.AddJoinCondition(aux)
					End If

					Return aux
				End Get
			End Property
		
		

			''' <summary>
			''' The JoinParameter shared with the enclosing JoinClause; all lookups and additions go
			''' to its JoinConditions.
			''' </summary>
			Private _clause as JoinParameter
		End Class

    End Class
#End Region


#Region "ListaJoinClass"
	''' <summary>
	''' Adds an indexer by alias over the inherited join list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _	
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Each read builds a new JoinClause around the stored JoinParameter. Cached fields in one
		''' wrapper are not shared with another read, but the conditions in the JoinParameter are.
		''' An unknown alias returns Nothing, so check the result before using it.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region


End Class
