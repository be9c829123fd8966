' Maps rows of the EstoqueTemp table onto a SqlClientEntity. Typed and string-form properties read
' and write the current row's columns, and the insert, update and delete commands are built from
' one shared set of parameter definitions. Rows are loaded through LoadAll or LoadByPrimaryKey,
' and both use the QuerySource table name set in the constructor. The nested Where, Aggregate and
' Join clause classes add parameters to the entity's Query, and each caches one parameter per
' column so that repeated access reuses it. The Where and Aggregate TearOff classes instead create
' a new parameter on every access. The AddNew, Insert, Alter and Delete overloads that take an
' EstoqueTempInfo first check the required text fields, and AddNew and Delete keep the loaded rows
' in step by finding the row through its eleven key columns.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so these members are reached through a derived class. The row data and
''' navigation live in the SqlClientEntity base; this class adds the column mapping, the key
''' definition and the command text for the EstoqueTemp table.
''' </summary>
Public MustInherit Class _EstoqueTemp
    Inherits SqlClientEntity

    Public Sub New() 
        ' QuerySource is the table name from which every query and command here is built. LoadAll,
        ' LoadByPrimaryKey, the insert, update and delete commands and every WhereParameter
        ' registration read it, so it is set before any of them can run.
        Me.QuerySource = "EstoqueTemp"
    End Sub

	''' <summary>
	''' Overrides only to forward to the base. This keeps the no-argument AddNew available next to
	''' the Overloads AddNew that takes an EstoqueTempInfo.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

    ''' <summary>
    ''' Loads every row of the table. Unlike LoadByPrimaryKey, it passes no parameters and does not
    ''' put brackets around the table name.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

	''' <summary>
	''' Loads the row that matches all eleven key columns. Each argument is stored in a
	''' ListDictionary under a newly built parameter definition for its column. The three value
	''' columns Qtde_tmp, Preco_tmp and CompPrecoReal_tmp play no part. The result is whatever
	''' LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Comp_tmp As String, ByVal Contrato_tmp As Integer, ByVal Empresa_tmp As Short, ByVal EstSai_tmp As Byte, ByVal InsumoProc_tmp As String, ByVal Ins_tmp As String, ByVal Item_tmp As String, ByVal Mes_tmp As System.DateTime, ByVal NumProc_tmp As Integer, ByVal Obra_tmp As String, ByVal Prod_tmp As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' The entries are added in the table's column order, not in the order of the signature or
		' of GetPrimaryKeyFields. GetDeleteCommand appends its key parameters in this same order.
		parms.Add(Parameters.Empresa_tmp, Empresa_tmp)
		parms.Add(Parameters.Obra_tmp, Obra_tmp)
		parms.Add(Parameters.Item_tmp, Item_tmp)
		parms.Add(Parameters.Mes_tmp, Mes_tmp)
		parms.Add(Parameters.Comp_tmp, Comp_tmp)
		parms.Add(Parameters.Prod_tmp, Prod_tmp)
		parms.Add(Parameters.Contrato_tmp, Contrato_tmp)
		parms.Add(Parameters.Ins_tmp, Ins_tmp)
		parms.Add(Parameters.NumProc_tmp, NumProc_tmp)
		parms.Add(Parameters.InsumoProc_tmp, InsumoProc_tmp)
		parms.Add(Parameters.EstSai_tmp, EstSai_tmp)
		' The parameter text is built before the SELECT is appended. The statement therefore
		' starts with whatever CriaDeclaracaoParametros returns, and the query text follows it.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
		' The base supplies the key condition text. The parms dictionary passed to LoadFromSql
		' with it carries the values for that condition.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		sql += wherePrimaryKey
		Return MyBase.LoadFromSql(sql, parms)
	End Function


    ''' <summary>
    ''' Holds one cache slot per column. Every typed property hands its slot to GetField together
    ''' with the column name. The field is private and created with the entity, so each instance has
    ''' its own set of slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private rg As EstoqueTempColumnNames
    
    ''' <summary>
    ''' Creates the names object on the first call and returns the same one afterwards, so each
    ''' entity hands out a single EstoqueTempColumnNames instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As EstoqueTempColumnNames
        If rg Is Nothing Then
            rg = New EstoqueTempColumnNames
        End If
        Return rg
    End Function

	''' <summary>
	''' Each typed column accessor passes its cached slot from fields and its ColumnNames constant
	''' to GetField. It then calls the getter or setter for its type on the current row. The
	''' following typed properties repeat this pattern with the method pair that matches the column
	''' type.
	''' </summary>
	Public Overridable Property Empresa_tmp() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_tmp, ColumnNames.Empresa_tmp))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_tmp, ColumnNames.Empresa_tmp), Value)
		End Set
	End Property

	Public Overridable Property Obra_tmp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_tmp, ColumnNames.Obra_tmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_tmp, ColumnNames.Obra_tmp), Value)
		End Set
	End Property

	Public Overridable Property Item_tmp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_tmp, ColumnNames.Item_tmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Item_tmp, ColumnNames.Item_tmp), Value)
		End Set
	End Property

	''' <summary>
	''' Mes_tmp is a DateTime column and is declared as SqlDbType.DateTime in Parameters.
	''' ValidaDadosNotNull checks it against a literal, not against Nothing.
	''' </summary>
	Public Overridable Property Mes_tmp() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_tmp, ColumnNames.Mes_tmp))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Mes_tmp, ColumnNames.Mes_tmp), Value)
		End Set
	End Property

	Public Overridable Property Comp_tmp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Comp_tmp, ColumnNames.Comp_tmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Comp_tmp, ColumnNames.Comp_tmp), Value)
		End Set
	End Property

	''' <summary>
	''' Prod_tmp, Contrato_tmp and NumProc_tmp are Integer columns, declared as SqlDbType.Int in
	''' Parameters, and all three are part of the primary key.
	''' </summary>
	Public Overridable Property Prod_tmp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Prod_tmp, ColumnNames.Prod_tmp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Prod_tmp, ColumnNames.Prod_tmp), Value)
		End Set
	End Property

	Public Overridable Property Contrato_tmp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_tmp, ColumnNames.Contrato_tmp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_tmp, ColumnNames.Contrato_tmp), Value)
		End Set
	End Property

	Public Overridable Property Ins_tmp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ins_tmp, ColumnNames.Ins_tmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Ins_tmp, ColumnNames.Ins_tmp), Value)
		End Set
	End Property

	Public Overridable Property NumProc_tmp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_tmp, ColumnNames.NumProc_tmp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_tmp, ColumnNames.NumProc_tmp), Value)
		End Set
	End Property

	Public Overridable Property InsumoProc_tmp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.InsumoProc_tmp, ColumnNames.InsumoProc_tmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.InsumoProc_tmp, ColumnNames.InsumoProc_tmp), Value)
		End Set
	End Property

	''' <summary>
	''' EstSai_tmp is read and written as a Byte and declared as TinyInt in Parameters. Values
	''' outside 0 to 255 cannot pass through this property.
	''' </summary>
	Public Overridable Property EstSai_tmp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.EstSai_tmp, ColumnNames.EstSai_tmp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.EstSai_tmp, ColumnNames.EstSai_tmp), Value)
		End Set
	End Property

	''' <summary>
	''' Qtde_tmp, Preco_tmp and CompPrecoReal_tmp are the only columns outside the primary key.
	''' AddNew copies them, but they are never used to locate a row.
	''' </summary>
	Public Overridable Property Qtde_tmp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_tmp, ColumnNames.Qtde_tmp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Qtde_tmp, ColumnNames.Qtde_tmp), Value)
		End Set
	End Property

	Public Overridable Property Preco_tmp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_tmp, ColumnNames.Preco_tmp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_tmp, ColumnNames.Preco_tmp), Value)
		End Set
	End Property

	Public Overridable Property CompPrecoReal_tmp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.CompPrecoReal_tmp, ColumnNames.CompPrecoReal_tmp))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.CompPrecoReal_tmp, ColumnNames.CompPrecoReal_tmp), Value)
		End Set
	End Property

	''' <summary>
	''' String form of Empresa_tmp. A null column reads as an empty string, and assigning an empty
	''' string makes the column null, so setting "" and then reading returns "". Any other text is
	''' converted by SetShortAsString and stored through the typed Empresa_tmp setter.
	''' </summary>
	Public Overridable Property s_Empresa_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_tmp, ColumnNames.Empresa_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			' The VB = comparison treats Nothing as an empty string, so assigning either "" or
			' Nothing sets the column null. A string of spaces is not empty and goes to the
			' conversion.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_tmp)
			Else
				Me.Empresa_tmp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same null mapping as s_Empresa_tmp. For text columns the conversion keeps the value
	''' as text, so a non-empty string is stored through Obra_tmp.
	''' </summary>
	Public Overridable Property s_Obra_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_tmp, ColumnNames.Obra_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obra_tmp)
			Else
				Me.Obra_tmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Item_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_tmp, ColumnNames.Item_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Item_tmp)
			Else
				Me.Item_tmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text for the date column is converted by SetDateTimeAsString before it reaches the typed
	''' setter. An empty string still means null, not a default date.
	''' </summary>
	Public Overridable Property s_Mes_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Mes_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_tmp, ColumnNames.Mes_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Mes_tmp)
			Else
				Me.Mes_tmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Comp_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Comp_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_tmp, ColumnNames.Comp_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Comp_tmp)
			Else
				Me.Comp_tmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A non-empty value goes through SetIntegerAsString before Prod_tmp is set. s_Contrato_tmp and
	''' s_NumProc_tmp below do the same.
	''' </summary>
	Public Overridable Property s_Prod_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Prod_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_tmp, ColumnNames.Prod_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Prod_tmp)
			Else
				Me.Prod_tmp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_tmp, ColumnNames.Contrato_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_tmp)
			Else
				Me.Contrato_tmp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ins_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Ins_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_tmp, ColumnNames.Ins_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Ins_tmp)
			Else
				Me.Ins_tmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumProc_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_tmp, ColumnNames.NumProc_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumProc_tmp)
			Else
				Me.NumProc_tmp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsumoProc_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.InsumoProc_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoProc_tmp, ColumnNames.InsumoProc_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.InsumoProc_tmp)
			Else
				Me.InsumoProc_tmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A non-empty value is converted by SetByteAsString and then passed to the Byte setter of
	''' EstSai_tmp.
	''' </summary>
	Public Overridable Property s_EstSai_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EstSai_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.EstSai_tmp, ColumnNames.EstSai_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EstSai_tmp)
			Else
				Me.EstSai_tmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The three double columns use GetDoubleAsString and SetDoubleAsString, with the same
	''' empty-string-to-null rule as the other string forms.
	''' </summary>
	Public Overridable Property s_Qtde_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Qtde_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_tmp, ColumnNames.Qtde_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Qtde_tmp)
			Else
				Me.Qtde_tmp = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Preco_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Preco_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_tmp, ColumnNames.Preco_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Preco_tmp)
			Else
				Me.Preco_tmp = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' CompPrecoReal_tmp is the column that AddNew and GetInfoData treat as nullable. Assigning an
	''' empty string here is the way to make it null through a string property.
	''' </summary>
	Public Overridable Property s_CompPrecoReal_tmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CompPrecoReal_tmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.CompPrecoReal_tmp, ColumnNames.CompPrecoReal_tmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CompPrecoReal_tmp)
			Else
				Me.CompPrecoReal_tmp = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions on the owning entity's Query. Each column property creates its
    ''' WhereParameter on first access and returns that same object afterwards, so reading
    ''' Where.Obra_tmp twice adds one condition, not two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity whose Query and QuerySource each new parameter is registered with.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first access and then shared. The cached column properties below go through
		''' it, and callers can also use it directly when they need a second condition on a column
		''' already in use.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                	_tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Each property makes a new WhereParameter with the Equal operand and adds it to the query
		''' at once, with no caching. Two reads of TearOff.Item_tmp therefore register two separate
		''' conditions on Item_tmp.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' The parameter pairs the column name with the Parameters definition of the same
			''' column. It is registered under the entity's QuerySource before it is returned to the
			''' caller.
			''' </summary>
			Public ReadOnly Property Empresa_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_tmp, Parameters.Empresa_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_tmp, Parameters.Obra_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_tmp, Parameters.Item_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_tmp, Parameters.Mes_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_tmp, Parameters.Comp_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_tmp, Parameters.Prod_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_tmp, Parameters.Contrato_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_tmp, Parameters.Ins_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_tmp, Parameters.NumProc_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoProc_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoProc_tmp, Parameters.InsumoProc_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EstSai_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EstSai_tmp, Parameters.EstSai_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_tmp, Parameters.Qtde_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_tmp, Parameters.Preco_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CompPrecoReal_tmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CompPrecoReal_tmp, Parameters.CompPrecoReal_tmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Links back to the outer WhereClause so that these properties can reach its private
			''' _entity.
			''' </summary>
			Private _clause As WhereClause
		End Class
		
		''' <summary>
		''' The first access goes through TearOff and stores the result in _Empresa_tmp_W. Later
		''' accesses return that stored parameter without adding another. Every column property
		''' below repeats this pattern with its own field.
		''' </summary>
		Public ReadOnly Property Empresa_tmp() As WhereParameter 
			Get
				If _Empresa_tmp_W Is Nothing Then
					_Empresa_tmp_W = TearOff.Empresa_tmp
				End If
				Return _Empresa_tmp_W
			End Get
		End Property

		Public ReadOnly Property Obra_tmp() As WhereParameter 
			Get
				If _Obra_tmp_W Is Nothing Then
					_Obra_tmp_W = TearOff.Obra_tmp
				End If
				Return _Obra_tmp_W
			End Get
		End Property

		Public ReadOnly Property Item_tmp() As WhereParameter 
			Get
				If _Item_tmp_W Is Nothing Then
					_Item_tmp_W = TearOff.Item_tmp
				End If
				Return _Item_tmp_W
			End Get
		End Property

		Public ReadOnly Property Mes_tmp() As WhereParameter 
			Get
				If _Mes_tmp_W Is Nothing Then
					_Mes_tmp_W = TearOff.Mes_tmp
				End If
				Return _Mes_tmp_W
			End Get
		End Property

		Public ReadOnly Property Comp_tmp() As WhereParameter 
			Get
				If _Comp_tmp_W Is Nothing Then
					_Comp_tmp_W = TearOff.Comp_tmp
				End If
				Return _Comp_tmp_W
			End Get
		End Property

		Public ReadOnly Property Prod_tmp() As WhereParameter 
			Get
				If _Prod_tmp_W Is Nothing Then
					_Prod_tmp_W = TearOff.Prod_tmp
				End If
				Return _Prod_tmp_W
			End Get
		End Property

		Public ReadOnly Property Contrato_tmp() As WhereParameter 
			Get
				If _Contrato_tmp_W Is Nothing Then
					_Contrato_tmp_W = TearOff.Contrato_tmp
				End If
				Return _Contrato_tmp_W
			End Get
		End Property

		Public ReadOnly Property Ins_tmp() As WhereParameter 
			Get
				If _Ins_tmp_W Is Nothing Then
					_Ins_tmp_W = TearOff.Ins_tmp
				End If
				Return _Ins_tmp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_tmp() As WhereParameter 
			Get
				If _NumProc_tmp_W Is Nothing Then
					_NumProc_tmp_W = TearOff.NumProc_tmp
				End If
				Return _NumProc_tmp_W
			End Get
		End Property

		Public ReadOnly Property InsumoProc_tmp() As WhereParameter 
			Get
				If _InsumoProc_tmp_W Is Nothing Then
					_InsumoProc_tmp_W = TearOff.InsumoProc_tmp
				End If
				Return _InsumoProc_tmp_W
			End Get
		End Property

		Public ReadOnly Property EstSai_tmp() As WhereParameter 
			Get
				If _EstSai_tmp_W Is Nothing Then
					_EstSai_tmp_W = TearOff.EstSai_tmp
				End If
				Return _EstSai_tmp_W
			End Get
		End Property

		Public ReadOnly Property Qtde_tmp() As WhereParameter 
			Get
				If _Qtde_tmp_W Is Nothing Then
					_Qtde_tmp_W = TearOff.Qtde_tmp
				End If
				Return _Qtde_tmp_W
			End Get
		End Property

		Public ReadOnly Property Preco_tmp() As WhereParameter 
			Get
				If _Preco_tmp_W Is Nothing Then
					_Preco_tmp_W = TearOff.Preco_tmp
				End If
				Return _Preco_tmp_W
			End Get
		End Property

		Public ReadOnly Property CompPrecoReal_tmp() As WhereParameter 
			Get
				If _CompPrecoReal_tmp_W Is Nothing Then
					_CompPrecoReal_tmp_W = TearOff.CompPrecoReal_tmp
				End If
				Return _CompPrecoReal_tmp_W
			End Get
		End Property

		''' <summary>
		''' These fields cache the parameters handed out by the column properties. Nothing means the
		''' column has no cached condition yet.
		''' </summary>
		Private _Empresa_tmp_W As WhereParameter = Nothing
		Private _Obra_tmp_W As WhereParameter = Nothing
		Private _Item_tmp_W As WhereParameter = Nothing
		Private _Mes_tmp_W As WhereParameter = Nothing
		Private _Comp_tmp_W As WhereParameter = Nothing
		Private _Prod_tmp_W As WhereParameter = Nothing
		Private _Contrato_tmp_W As WhereParameter = Nothing
		Private _Ins_tmp_W As WhereParameter = Nothing
		Private _NumProc_tmp_W As WhereParameter = Nothing
		Private _InsumoProc_tmp_W As WhereParameter = Nothing
		Private _EstSai_tmp_W As WhereParameter = Nothing
		Private _Qtde_tmp_W As WhereParameter = Nothing
		Private _Preco_tmp_W As WhereParameter = Nothing
		Private _CompPrecoReal_tmp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and then flushes the query's where parameters. Both steps
		''' are needed. Clearing only the cache would let the next access add a second condition
		''' while the old one stays in the query. Flushing only would leave the properties returning
		''' parameters that were flushed from the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_tmp_W = Nothing
			_Obra_tmp_W = Nothing
			_Item_tmp_W = Nothing
			_Mes_tmp_W = Nothing
			_Comp_tmp_W = Nothing
			_Prod_tmp_W = Nothing
			_Contrato_tmp_W = Nothing
			_Ins_tmp_W = Nothing
			_NumProc_tmp_W = Nothing
			_InsumoProc_tmp_W = Nothing
			_EstSai_tmp_W = Nothing
			_Qtde_tmp_W = Nothing
			_Preco_tmp_W = Nothing
			_CompPrecoReal_tmp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first access with this entity as owner and then kept. All conditions added
    ''' through Where build up on the same WhereClause until WhereClauseReset.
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
    ''' Follows the WhereClause design for aggregate parameters. Each column property registers an
    ''' AggregateParameter with the Query on first access and caches it, and AggregateClauseReset
    ''' clears the cache and flushes the query's aggregate parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                	_tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Creates and registers a new AggregateParameter on every access. Unlike the where
		''' version, it passes neither an operand nor the QuerySource to the query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Pairs the column name with its Parameters definition and adds the result to the query's
		''' aggregate list before returning it.
		''' </summary>
		Public ReadOnly Property Empresa_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_tmp, Parameters.Empresa_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_tmp, Parameters.Obra_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_tmp, Parameters.Item_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Mes_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_tmp, Parameters.Mes_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Comp_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_tmp, Parameters.Comp_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Prod_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_tmp, Parameters.Prod_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_tmp, Parameters.Contrato_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ins_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_tmp, Parameters.Ins_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_tmp, Parameters.NumProc_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InsumoProc_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoProc_tmp, Parameters.InsumoProc_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EstSai_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EstSai_tmp, Parameters.EstSai_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_tmp, Parameters.Qtde_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_tmp, Parameters.Preco_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CompPrecoReal_tmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CompPrecoReal_tmp, Parameters.CompPrecoReal_tmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Back reference to the outer AggregateClause, used to reach its private _entity.
			''' </summary>
			Private _clause As AggregateClause
		End Class
		
		''' <summary>
		''' Cached in the same way as the WhereClause properties. _Empresa_tmp_W here holds an
		''' AggregateParameter and is separate from the where field of the same name.
		''' </summary>
		Public ReadOnly Property Empresa_tmp() As AggregateParameter 
			Get
				If _Empresa_tmp_W Is Nothing Then
					_Empresa_tmp_W = TearOff.Empresa_tmp
				End If
				Return _Empresa_tmp_W
			End Get
		End Property

		Public ReadOnly Property Obra_tmp() As AggregateParameter 
			Get
				If _Obra_tmp_W Is Nothing Then
					_Obra_tmp_W = TearOff.Obra_tmp
				End If
				Return _Obra_tmp_W
			End Get
		End Property

		Public ReadOnly Property Item_tmp() As AggregateParameter 
			Get
				If _Item_tmp_W Is Nothing Then
					_Item_tmp_W = TearOff.Item_tmp
				End If
				Return _Item_tmp_W
			End Get
		End Property

		Public ReadOnly Property Mes_tmp() As AggregateParameter 
			Get
				If _Mes_tmp_W Is Nothing Then
					_Mes_tmp_W = TearOff.Mes_tmp
				End If
				Return _Mes_tmp_W
			End Get
		End Property

		Public ReadOnly Property Comp_tmp() As AggregateParameter 
			Get
				If _Comp_tmp_W Is Nothing Then
					_Comp_tmp_W = TearOff.Comp_tmp
				End If
				Return _Comp_tmp_W
			End Get
		End Property

		Public ReadOnly Property Prod_tmp() As AggregateParameter 
			Get
				If _Prod_tmp_W Is Nothing Then
					_Prod_tmp_W = TearOff.Prod_tmp
				End If
				Return _Prod_tmp_W
			End Get
		End Property

		Public ReadOnly Property Contrato_tmp() As AggregateParameter 
			Get
				If _Contrato_tmp_W Is Nothing Then
					_Contrato_tmp_W = TearOff.Contrato_tmp
				End If
				Return _Contrato_tmp_W
			End Get
		End Property

		Public ReadOnly Property Ins_tmp() As AggregateParameter 
			Get
				If _Ins_tmp_W Is Nothing Then
					_Ins_tmp_W = TearOff.Ins_tmp
				End If
				Return _Ins_tmp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_tmp() As AggregateParameter 
			Get
				If _NumProc_tmp_W Is Nothing Then
					_NumProc_tmp_W = TearOff.NumProc_tmp
				End If
				Return _NumProc_tmp_W
			End Get
		End Property

		Public ReadOnly Property InsumoProc_tmp() As AggregateParameter 
			Get
				If _InsumoProc_tmp_W Is Nothing Then
					_InsumoProc_tmp_W = TearOff.InsumoProc_tmp
				End If
				Return _InsumoProc_tmp_W
			End Get
		End Property

		Public ReadOnly Property EstSai_tmp() As AggregateParameter 
			Get
				If _EstSai_tmp_W Is Nothing Then
					_EstSai_tmp_W = TearOff.EstSai_tmp
				End If
				Return _EstSai_tmp_W
			End Get
		End Property

		Public ReadOnly Property Qtde_tmp() As AggregateParameter 
			Get
				If _Qtde_tmp_W Is Nothing Then
					_Qtde_tmp_W = TearOff.Qtde_tmp
				End If
				Return _Qtde_tmp_W
			End Get
		End Property

		Public ReadOnly Property Preco_tmp() As AggregateParameter 
			Get
				If _Preco_tmp_W Is Nothing Then
					_Preco_tmp_W = TearOff.Preco_tmp
				End If
				Return _Preco_tmp_W
			End Get
		End Property

		Public ReadOnly Property CompPrecoReal_tmp() As AggregateParameter 
			Get
				If _CompPrecoReal_tmp_W Is Nothing Then
					_CompPrecoReal_tmp_W = TearOff.CompPrecoReal_tmp
				End If
				Return _CompPrecoReal_tmp_W
			End Get
		End Property

		''' <summary>
		''' Nothing means the column has no cached aggregate yet. AggregateClauseReset returns every
		''' field to that state.
		''' </summary>
		Private _Empresa_tmp_W As AggregateParameter = Nothing
		Private _Obra_tmp_W As AggregateParameter = Nothing
		Private _Item_tmp_W As AggregateParameter = Nothing
		Private _Mes_tmp_W As AggregateParameter = Nothing
		Private _Comp_tmp_W As AggregateParameter = Nothing
		Private _Prod_tmp_W As AggregateParameter = Nothing
		Private _Contrato_tmp_W As AggregateParameter = Nothing
		Private _Ins_tmp_W As AggregateParameter = Nothing
		Private _NumProc_tmp_W As AggregateParameter = Nothing
		Private _InsumoProc_tmp_W As AggregateParameter = Nothing
		Private _EstSai_tmp_W As AggregateParameter = Nothing
		Private _Qtde_tmp_W As AggregateParameter = Nothing
		Private _Preco_tmp_W As AggregateParameter = Nothing
		Private _CompPrecoReal_tmp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and the query's aggregate parameters together, for the same reason
		''' WhereClauseReset does both.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_tmp_W = Nothing
			_Obra_tmp_W = Nothing
			_Item_tmp_W = Nothing
			_Mes_tmp_W = Nothing
			_Comp_tmp_W = Nothing
			_Prod_tmp_W = Nothing
			_Contrato_tmp_W = Nothing
			_Ins_tmp_W = Nothing
			_NumProc_tmp_W = Nothing
			_InsumoProc_tmp_W = Nothing
			_EstSai_tmp_W = Nothing
			_Qtde_tmp_W = Nothing
			_Preco_tmp_W = Nothing
			_CompPrecoReal_tmp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity with this entity as owner, so aggregates build up on one clause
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

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
	''' name without its @ becomes a bracketed column and adds one ? marker, so columns and markers
	''' stay paired by position. With the 14 parameters, the text reads INSERT INTO [EstoqueTemp]
	''' ([Empresa_tmp],[Obra_tmp],...,[CompPrecoReal_tmp]) VALUES with 14 markers.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strCols As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim strParams As System.Text.StringBuilder = New System.Text.StringBuilder()


		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each parameter As Parameter In cmd.Parameters

			strCols.Append("[")
			' Only the @ is removed, so each parameter name after its @ must match the table's
			' column name exactly.
			strCols.Append(parameter.Name.Replace("@", ""))
			strCols.Append("],")
			strParams.Append("?,")

		Next

		' ToString(0, Length - 1) drops the comma left by the last loop pass, so "[A],[B],"
		' becomes "[A],[B]". This depends on CreateParameters appending at least one parameter,
		' which it always does.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCols.ToString(0, strCols.Length - 1), strParams.ToString(0, strParams.Length - 1))

		Return cmd

	End Function
	
	''' <summary>
	''' Uses the same 14 parameters in the same order as the insert. The statement text comes from
	''' GetSQLUpdate in the base, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function
	
	''' <summary>
	''' Appends only the eleven key parameters, in the same order as LoadByPrimaryKey. The value
	''' columns are not sent, and the condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim strSql As System.Text.StringBuilder = New System.Text.StringBuilder()
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_tmp)
		cmd.Parameters.Append(Parameters.Obra_tmp)
		cmd.Parameters.Append(Parameters.Item_tmp)
		cmd.Parameters.Append(Parameters.Mes_tmp)
		cmd.Parameters.Append(Parameters.Comp_tmp)
		cmd.Parameters.Append(Parameters.Prod_tmp)
		cmd.Parameters.Append(Parameters.Contrato_tmp)
		cmd.Parameters.Append(Parameters.Ins_tmp)
		cmd.Parameters.Append(Parameters.NumProc_tmp)
		cmd.Parameters.Append(Parameters.InsumoProc_tmp)
		cmd.Parameters.Append(Parameters.EstSai_tmp)
		' CommandText is assigned here and the DELETE is appended after it, so the text from
		' CriaDeclaracaoParametros always comes first.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" 
		cmd.CommandText += " WHERE " & Me.GetWherePrimaryKey()

		Return cmd
		
	End Function	
	
	''' <summary>
	''' Appends all 14 column parameters in table order. GetInsertCommand takes its column list from
	''' this order, so moving or removing a line changes the INSERT columns. A new column needs a
	''' matching entry in Parameters whose name matches the column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_tmp)
		cmd.Parameters.Append(Parameters.Obra_tmp)
		cmd.Parameters.Append(Parameters.Item_tmp)
		cmd.Parameters.Append(Parameters.Mes_tmp)
		cmd.Parameters.Append(Parameters.Comp_tmp)
		cmd.Parameters.Append(Parameters.Prod_tmp)
		cmd.Parameters.Append(Parameters.Contrato_tmp)
		cmd.Parameters.Append(Parameters.Ins_tmp)
		cmd.Parameters.Append(Parameters.NumProc_tmp)
		cmd.Parameters.Append(Parameters.InsumoProc_tmp)
		cmd.Parameters.Append(Parameters.EstSai_tmp)
		cmd.Parameters.Append(Parameters.Qtde_tmp)
		cmd.Parameters.Append(Parameters.Preco_tmp)
		cmd.Parameters.Append(Parameters.CompPrecoReal_tmp)
	End Sub
	
	''' <summary>
	''' Names the eleven key columns in alphabetical order and leaves out the three value columns.
	''' The same eleven appear in LoadByPrimaryKey, GetDeleteCommand and both Delete overloads, so a
	''' change to the key must be made in all of them.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){ _
				"Comp_tmp" _
				, "Contrato_tmp" _
				, "Empresa_tmp" _
				, "EstSai_tmp" _
				, "InsumoProc_tmp" _
				, "Ins_tmp" _
				, "Item_tmp" _
				, "Mes_tmp" _
				, "NumProc_tmp" _
				, "Obra_tmp" _
				, "Prod_tmp" _
				}
	End Function
	
	Public Sub Item(ByVal Index As Integer)

		' An index at or beyond RowCount is not an error. The loop makes one move per row after
		' the first, so the cursor ends on the last row. With 5 rows and Index 7, it rewinds and
		' moves 4 times.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()

			For i As Integer = 0 To Me.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		ElseIf Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		' Otherwise the cursor rewinds and moves Index times. For example, Index 3 lands on the
		' fourth row, with the first row counted as 0.
		MyBase.Rewind()
		For i As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

#Region "Parameters"
    ''' <summary>
    ''' Shared factories for the ADO parameter definitions. Each property calls CriaADODBAParameter
    ''' on every access instead of keeping a stored object, so each command that appends them gets
    ''' the result of a separate call. The name after the @ also serves as the column name in
    ''' GetInsertCommand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
		
		Public Shared ReadOnly Property Empresa_tmp() As UAUADODB.Parameter
			Get
				' The numeric and date columns pass 0 as the size argument, and the VarChar
				' columns pass their length.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_tmp", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Obra_tmp() As UAUADODB.Parameter
			Get
				' Obra_tmp is limited to 5 characters, Item_tmp to 50, and Comp_tmp, Ins_tmp and
				' InsumoProc_tmp to 10.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_tmp", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property Item_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_tmp", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
	
		Public Shared ReadOnly Property Mes_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_tmp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Comp_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_tmp", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
	
		Public Shared ReadOnly Property Prod_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_tmp", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Contrato_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_tmp", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Ins_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_tmp", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumProc_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_tmp", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property InsumoProc_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InsumoProc_tmp", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
	
		Public Shared ReadOnly Property EstSai_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EstSai_tmp", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Qtde_tmp() As UAUADODB.Parameter
			Get
				' The three double columns use the overload that takes an ADO DataTypeEnum instead
				' of an SqlDbType, with two extra numeric arguments. CompPrecoReal_tmp passes
				' different values from Qtde_tmp and Preco_tmp.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_tmp", UAUADODB.DataTypeEnum.adDouble, 30, CShort(18))
			End Get
		End Property
	
		Public Shared ReadOnly Property Preco_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_tmp", UAUADODB.DataTypeEnum.adDouble, 30, CShort(18))
			End Get
		End Property
	
		Public Shared ReadOnly Property CompPrecoReal_tmp() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CompPrecoReal_tmp", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
    End Class
#End Region	

    ''' <summary>
    ''' Instance properties that return the same strings as the ColumnNames constants. This class is
    ''' marked ComClass and is handed out by ColumnNamesCOM, while ColumnNames is ComVisible(False),
    ''' so the two lists must be kept identical.
    ''' </summary>
    <ComClass()> _
    Public Class EstoqueTempColumnNames
		
		Public ReadOnly Property Empresa_tmp As String
			Get
				Return "Empresa_tmp"
			End Get
		End Property

		Public ReadOnly Property Obra_tmp As String
			Get
				Return "Obra_tmp"
			End Get
		End Property

		Public ReadOnly Property Item_tmp As String
			Get
				Return "Item_tmp"
			End Get
		End Property

		Public ReadOnly Property Mes_tmp As String
			Get
				Return "Mes_tmp"
			End Get
		End Property

		Public ReadOnly Property Comp_tmp As String
			Get
				Return "Comp_tmp"
			End Get
		End Property

		Public ReadOnly Property Prod_tmp As String
			Get
				Return "Prod_tmp"
			End Get
		End Property

		Public ReadOnly Property Contrato_tmp As String
			Get
				Return "Contrato_tmp"
			End Get
		End Property

		Public ReadOnly Property Ins_tmp As String
			Get
				Return "Ins_tmp"
			End Get
		End Property

		Public ReadOnly Property NumProc_tmp As String
			Get
				Return "NumProc_tmp"
			End Get
		End Property

		Public ReadOnly Property InsumoProc_tmp As String
			Get
				Return "InsumoProc_tmp"
			End Get
		End Property

		Public ReadOnly Property EstSai_tmp As String
			Get
				Return "EstSai_tmp"
			End Get
		End Property

		Public ReadOnly Property Qtde_tmp As String
			Get
				Return "Qtde_tmp"
			End Get
		End Property

		Public ReadOnly Property Preco_tmp As String
			Get
				Return "Preco_tmp"
			End Get
		End Property

		Public ReadOnly Property CompPrecoReal_tmp As String
			Get
				Return "CompPrecoReal_tmp"
			End Get
		End Property

    End Class

    ''' <summary>
    ''' Constants used by the typed properties, the clause classes and IsColumnNull. Each value
    ''' equals the matching parameter name without its @.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
		Public Const Empresa_tmp As String = "Empresa_tmp"
		Public Const Obra_tmp As String = "Obra_tmp"
		Public Const Item_tmp As String = "Item_tmp"
		Public Const Mes_tmp As String = "Mes_tmp"
		Public Const Comp_tmp As String = "Comp_tmp"
		Public Const Prod_tmp As String = "Prod_tmp"
		Public Const Contrato_tmp As String = "Contrato_tmp"
		Public Const Ins_tmp As String = "Ins_tmp"
		Public Const NumProc_tmp As String = "NumProc_tmp"
		Public Const InsumoProc_tmp As String = "InsumoProc_tmp"
		Public Const EstSai_tmp As String = "EstSai_tmp"
		Public Const Qtde_tmp As String = "Qtde_tmp"
		Public Const Preco_tmp As String = "Preco_tmp"
		Public Const CompPrecoReal_tmp As String = "CompPrecoReal_tmp"
	End Class

	''' <summary>
	''' A holder of one Field reference per column with no logic of its own. Every slot starts as
	''' Nothing, and the typed properties pass these slots to GetField.
	''' </summary>
	Private Class MyFields
		Private _Empresa_tmp As UAUADODB.Field
		Private _Obra_tmp As UAUADODB.Field
		Private _Item_tmp As UAUADODB.Field
		Private _Mes_tmp As UAUADODB.Field
		Private _Comp_tmp As UAUADODB.Field
		Private _Prod_tmp As UAUADODB.Field
		Private _Contrato_tmp As UAUADODB.Field
		Private _Ins_tmp As UAUADODB.Field
		Private _NumProc_tmp As UAUADODB.Field
		Private _InsumoProc_tmp As UAUADODB.Field
		Private _EstSai_tmp As UAUADODB.Field
		Private _Qtde_tmp As UAUADODB.Field
		Private _Preco_tmp As UAUADODB.Field
		Private _CompPrecoReal_tmp As UAUADODB.Field

		Public Property Empresa_tmp() As UAUADODB.Field
			Get
				Return _Empresa_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_tmp = Value
			End Set
		End Property

		Public Property Obra_tmp() As UAUADODB.Field
			Get
				Return _Obra_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_tmp = Value
			End Set
		End Property

		Public Property Item_tmp() As UAUADODB.Field
			Get
				Return _Item_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Item_tmp = Value
			End Set
		End Property

		Public Property Mes_tmp() As UAUADODB.Field
			Get
				Return _Mes_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Mes_tmp = Value
			End Set
		End Property

		Public Property Comp_tmp() As UAUADODB.Field
			Get
				Return _Comp_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Comp_tmp = Value
			End Set
		End Property

		Public Property Prod_tmp() As UAUADODB.Field
			Get
				Return _Prod_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Prod_tmp = Value
			End Set
		End Property

		Public Property Contrato_tmp() As UAUADODB.Field
			Get
				Return _Contrato_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Contrato_tmp = Value
			End Set
		End Property

		Public Property Ins_tmp() As UAUADODB.Field
			Get
				Return _Ins_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Ins_tmp = Value
			End Set
		End Property

		Public Property NumProc_tmp() As UAUADODB.Field
			Get
				Return _NumProc_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProc_tmp = Value
			End Set
		End Property

		Public Property InsumoProc_tmp() As UAUADODB.Field
			Get
				Return _InsumoProc_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_InsumoProc_tmp = Value
			End Set
		End Property

		Public Property EstSai_tmp() As UAUADODB.Field
			Get
				Return _EstSai_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EstSai_tmp = Value
			End Set
		End Property

		Public Property Qtde_tmp() As UAUADODB.Field
			Get
				Return _Qtde_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Qtde_tmp = Value
			End Set
		End Property

		Public Property Preco_tmp() As UAUADODB.Field
			Get
				Return _Preco_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Preco_tmp = Value
			End Set
		End Property

		Public Property CompPrecoReal_tmp() As UAUADODB.Field
			Get
				Return _CompPrecoReal_tmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CompPrecoReal_tmp = Value
			End Set
		End Property
	End Class


#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter of the entity's joins and exposes its conditions per column. The
	''' column properties cache the JoinCondition they get, and the TearOff lookups reuse any
	''' condition already stored in JoinConditions under the same column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
	
		Public Sub New(ByVal JParameter As JoinParameter)
		
			Me._joinparameter = JParameter
			
		End Sub

		''' <summary>
		''' Built from the wrapped JoinParameter, not from this clause, so its lookups and additions
		''' work on the same JoinConditions dictionary as AddJoinCondition.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	
		''' <summary>
		''' Passes the column name straight to the join parameter so that the joined table's column
		''' is added to the results. ClearResultColumn calls the matching clear method.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
		
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			
		End Sub
	
		Public Sub ClearResultColumn()
		
			Me._joinparameter.ClearResultColumnFromJoinedTable()
			
		End Sub
	
		''' <summary>
		''' Empties the join parameter's conditions and the cached properties together, for the same
		''' reason WhereClauseReset does: a cached condition left behind would no longer be in the
		''' dictionary. It is Protected, so only derived clauses can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
		
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_tmp_J = Nothing
			Me._Obra_tmp_J = Nothing
			Me._Item_tmp_J = Nothing
			Me._Mes_tmp_J = Nothing
			Me._Comp_tmp_J = Nothing
			Me._Prod_tmp_J = Nothing
			Me._Contrato_tmp_J = Nothing
			Me._Ins_tmp_J = Nothing
			Me._NumProc_tmp_J = Nothing
			Me._InsumoProc_tmp_J = Nothing
			Me._EstSai_tmp_J = Nothing
			Me._Qtde_tmp_J = Nothing
			Me._Preco_tmp_J = Nothing
			Me._CompPrecoReal_tmp_J = Nothing
				
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim strLeft As String
			Dim JOC As JoinCondition

			If FromJoinClause Is Nothing Then

				strLeft = ColumnParameter.Name.Replace("@", "")

			Else
		
				strLeft = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			
			End If

			' If the key already exists, the stored condition is returned unchanged and the
			' Operand argument is not applied to it. Repeated calls with the same column and
			' source alias therefore never add a duplicate.
			If Me._joinparameter.JoinConditions.ContainsKey(strLeft) Then
			
				JOC = Me._joinparameter.JoinConditions(strLeft)
				
			Else

				' Unlike the TearOff properties, this passes Nothing as the last argument instead
				' of "EstoqueTemp".
				JOC = New JoinCondition(strLeft, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JOC)

			End If
			
			Return JOC
			
		End Function

			
	
		''' <summary>
		''' Each property returns the condition stored under the bare column name, or creates one
		''' with Equal and the table name EstoqueTemp and adds it. Because the key is the bare name,
		''' a condition made here and one made by AddJoinCondition with no FromJoinClause share the
		''' same key and the same entry.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' The lookup and the add use ColumnNames.Empresa_tmp as the key, so a second read
			''' finds the condition that the first read stored. The other column properties below do
			''' the same with their own column name.
			''' </summary>
			Public ReadOnly Property Empresa_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Empresa_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Empresa_tmp, Parameters.Empresa_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property Obra_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Obra_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Obra_tmp, Parameters.Obra_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property Item_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Item_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Item_tmp, Parameters.Item_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property Mes_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mes_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Mes_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Mes_tmp, Parameters.Mes_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property Comp_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Comp_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Comp_tmp, Parameters.Comp_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property Prod_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Prod_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Prod_tmp, Parameters.Prod_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property Contrato_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Contrato_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Contrato_tmp, Parameters.Contrato_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property Ins_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ins_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Ins_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Ins_tmp, Parameters.Ins_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property NumProc_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.NumProc_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.NumProc_tmp, Parameters.NumProc_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property InsumoProc_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoProc_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.InsumoProc_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.InsumoProc_tmp, Parameters.InsumoProc_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property EstSai_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.EstSai_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.EstSai_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.EstSai_tmp, Parameters.EstSai_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property Qtde_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Qtde_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Qtde_tmp, Parameters.Qtde_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property Preco_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Preco_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.Preco_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.Preco_tmp, Parameters.Preco_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property

			Public ReadOnly Property CompPrecoReal_tmp() As JoinCondition
				Get

						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CompPrecoReal_tmp) Then
						
							where = Me._clause.JoinConditions(ColumnNames.CompPrecoReal_tmp)
							
						Else

							where = New JoinCondition(ColumnNames.CompPrecoReal_tmp, Parameters.CompPrecoReal_tmp, "", WhereParameter.Operand.Equal, False, Nothing, "EstoqueTemp")
							Me._clause.AddJoinCondition(where)

						End If
						Return where
					
				End Get
			End Property


			''' <summary>
			''' The join parameter whose JoinConditions all these properties read and extend.
			''' </summary>
			Private _clause As JoinParameter
		End Class
	

	
		''' <summary>
		''' Caches the condition from TearOff in _Empresa_tmp_J. The cache lives only on this
		''' JoinClause, and JoinsProxy returns a new JoinClause on each lookup. A later lookup
		''' therefore starts with empty caches but still finds the same condition through
		''' JoinConditions.
		''' </summary>
		Public ReadOnly Property Empresa_tmp() As JoinCondition
			Get
				If _Empresa_tmp_J Is Nothing Then
					_Empresa_tmp_J = TearOff.Empresa_tmp
				End If
				Return _Empresa_tmp_J
			End Get
		End Property

		Public ReadOnly Property Obra_tmp() As JoinCondition
			Get
				If _Obra_tmp_J Is Nothing Then
					_Obra_tmp_J = TearOff.Obra_tmp
				End If
				Return _Obra_tmp_J
			End Get
		End Property

		Public ReadOnly Property Item_tmp() As JoinCondition
			Get
				If _Item_tmp_J Is Nothing Then
					_Item_tmp_J = TearOff.Item_tmp
				End If
				Return _Item_tmp_J
			End Get
		End Property

		Public ReadOnly Property Mes_tmp() As JoinCondition
			Get
				If _Mes_tmp_J Is Nothing Then
					_Mes_tmp_J = TearOff.Mes_tmp
				End If
				Return _Mes_tmp_J
			End Get
		End Property

		Public ReadOnly Property Comp_tmp() As JoinCondition
			Get
				If _Comp_tmp_J Is Nothing Then
					_Comp_tmp_J = TearOff.Comp_tmp
				End If
				Return _Comp_tmp_J
			End Get
		End Property

		Public ReadOnly Property Prod_tmp() As JoinCondition
			Get
				If _Prod_tmp_J Is Nothing Then
					_Prod_tmp_J = TearOff.Prod_tmp
				End If
				Return _Prod_tmp_J
			End Get
		End Property

		Public ReadOnly Property Contrato_tmp() As JoinCondition
			Get
				If _Contrato_tmp_J Is Nothing Then
					_Contrato_tmp_J = TearOff.Contrato_tmp
				End If
				Return _Contrato_tmp_J
			End Get
		End Property

		Public ReadOnly Property Ins_tmp() As JoinCondition
			Get
				If _Ins_tmp_J Is Nothing Then
					_Ins_tmp_J = TearOff.Ins_tmp
				End If
				Return _Ins_tmp_J
			End Get
		End Property

		Public ReadOnly Property NumProc_tmp() As JoinCondition
			Get
				If _NumProc_tmp_J Is Nothing Then
					_NumProc_tmp_J = TearOff.NumProc_tmp
				End If
				Return _NumProc_tmp_J
			End Get
		End Property

		Public ReadOnly Property InsumoProc_tmp() As JoinCondition
			Get
				If _InsumoProc_tmp_J Is Nothing Then
					_InsumoProc_tmp_J = TearOff.InsumoProc_tmp
				End If
				Return _InsumoProc_tmp_J
			End Get
		End Property

		Public ReadOnly Property EstSai_tmp() As JoinCondition
			Get
				If _EstSai_tmp_J Is Nothing Then
					_EstSai_tmp_J = TearOff.EstSai_tmp
				End If
				Return _EstSai_tmp_J
			End Get
		End Property

		Public ReadOnly Property Qtde_tmp() As JoinCondition
			Get
				If _Qtde_tmp_J Is Nothing Then
					_Qtde_tmp_J = TearOff.Qtde_tmp
				End If
				Return _Qtde_tmp_J
			End Get
		End Property

		Public ReadOnly Property Preco_tmp() As JoinCondition
			Get
				If _Preco_tmp_J Is Nothing Then
					_Preco_tmp_J = TearOff.Preco_tmp
				End If
				Return _Preco_tmp_J
			End Get
		End Property

		Public ReadOnly Property CompPrecoReal_tmp() As JoinCondition
			Get
				If _CompPrecoReal_tmp_J Is Nothing Then
					_CompPrecoReal_tmp_J = TearOff.CompPrecoReal_tmp
				End If
				Return _CompPrecoReal_tmp_J
			End Get
		End Property

		''' <summary>
		''' Per-column caches for this JoinClause instance. ClearJoinConditions resets them when it
		''' empties the dictionary.
		''' </summary>
		Private _Empresa_tmp_J As JoinCondition = Nothing
		Private _Obra_tmp_J As JoinCondition = Nothing
		Private _Item_tmp_J As JoinCondition = Nothing
		Private _Mes_tmp_J As JoinCondition = Nothing
		Private _Comp_tmp_J As JoinCondition = Nothing
		Private _Prod_tmp_J As JoinCondition = Nothing
		Private _Contrato_tmp_J As JoinCondition = Nothing
		Private _Ins_tmp_J As JoinCondition = Nothing
		Private _NumProc_tmp_J As JoinCondition = Nothing
		Private _InsumoProc_tmp_J As JoinCondition = Nothing
		Private _EstSai_tmp_J As JoinCondition = Nothing
		Private _Qtde_tmp_J As JoinCondition = Nothing
		Private _Preco_tmp_J As JoinCondition = Nothing
		Private _CompPrecoReal_tmp_J As JoinCondition = Nothing

		''' <summary>
		''' Set once in the constructor. AddJoinCondition also reads it from another JoinClause to
		''' get that clause's alias.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
    End Class

    ''' <summary>
    ''' Created on first access and registered with Query.SetJoins in the same step, so the query
    ''' sees the same proxy the caller uses. Later accesses return it without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
            
            	_joins = New JoinsProxy
				Query.SetJoins(_joins)
			End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' Indexer over ListJoinsParameter by joined alias. Each call returns a new JoinClause around
    ''' the stored join parameter, and an alias that is not present gives Nothing, so callers must
    ''' check for Nothing before using the result.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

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


    'Métodos Gerados
#Region "Métodos Gerados"
    ''' <summary>
    ''' Runs the not-null checks. The Try only rethrows with a bare Throw, so any
    ''' ExceptionValoresInvalidos reaches the caller with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEstoqueTempInfo As EstoqueTempInfo) 
        Try
            ValidaDadosNotNull(objEstoqueTempInfo)

        Catch ex As Exception            
            Throw        
        End Try
    End Sub

	Private Sub ValidaDELETE(ByVal Comp_tmp As String, ByVal Contrato_tmp As Integer, ByVal Empresa_tmp As Short, ByVal EstSai_tmp As Byte, ByVal InsumoProc_tmp As String, ByVal Ins_tmp As String, ByVal Item_tmp As String, ByVal Mes_tmp As System.DateTime, ByVal NumProc_tmp As Integer, ByVal Obra_tmp As String, ByVal Prod_tmp As Integer)
	End Sub

    ''' <summary>
    ''' Collects the name of each required text field that is Nothing, each followed by a comma, and
    ''' throws once after all the checks. With Obra_tmp and Ins_tmp both missing, the second
    ''' argument is "Obra_tmp,Ins_tmp,". Only reference-typed fields are tested for Nothing, because
    ''' the numeric key fields are value types.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEstoqueTempInfo As EstoqueTempInfo) 
        Dim strCampos As String
        strCampos = ""

        Try

	        ' Campos com valor Nulo não permitido
            
            If objEstoqueTempInfo.Obra_tmp Is Nothing Then
                strCampos += "Obra_tmp,"
            End If

            If objEstoqueTempInfo.Item_tmp Is Nothing Then
                strCampos += "Item_tmp,"
            End If

            ' Mes_tmp is a date, not a reference, so it is compared with a literal instead of
            ' tested with Is Nothing. A date equal to that literal is reported as missing.
            If objEstoqueTempInfo.Mes_tmp = "#12:00:00 AM#" Then
                strCampos += "Mes_tmp,"
            End If

            If objEstoqueTempInfo.Comp_tmp Is Nothing Then
                strCampos += "Comp_tmp,"
            End If

            If objEstoqueTempInfo.Ins_tmp Is Nothing Then
                strCampos += "Ins_tmp,"
            End If

            If objEstoqueTempInfo.InsumoProc_tmp Is Nothing Then
                strCampos += "InsumoProc_tmp,"
            End If
            

            ' An empty list means every checked field had a value, and the method returns without
            ' throwing.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)                
            End If

		Catch ex As Exception
            Throw
        End Try

    End Sub
        
    ''' <summary>
    ''' Adds a row to the loaded set from an info object, or overwrites an existing one. When rows
    ''' are loaded, FindByPrimaryKey puts the view on the row with the same key, and a new row is
    ''' added only if none is found; otherwise the assignments below overwrite the found row. When
    ''' no rows are loaded, it adds a row without searching.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEstoqueTempInfo As EstoqueTempInfo) 

        Try   		
            ValidaDados(objEstoqueTempInfo)            
            
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objEstoqueTempInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
                
			' Every column is copied from the info. Only CompPrecoReal_tmp is checked for null in
			' the info and mirrored with SetColumnNull; the other columns are always assigned
			' through their typed setters.
			Me.Empresa_tmp = objEstoqueTempInfo.Empresa_tmp
			Me.Obra_tmp = objEstoqueTempInfo.Obra_tmp
			Me.Item_tmp = objEstoqueTempInfo.Item_tmp
			Me.Mes_tmp = objEstoqueTempInfo.Mes_tmp
			Me.Comp_tmp = objEstoqueTempInfo.Comp_tmp
			Me.Prod_tmp = objEstoqueTempInfo.Prod_tmp
			Me.Contrato_tmp = objEstoqueTempInfo.Contrato_tmp
			Me.Ins_tmp = objEstoqueTempInfo.Ins_tmp
			Me.NumProc_tmp = objEstoqueTempInfo.NumProc_tmp
			Me.InsumoProc_tmp = objEstoqueTempInfo.InsumoProc_tmp
			Me.EstSai_tmp = objEstoqueTempInfo.EstSai_tmp
			Me.Qtde_tmp = objEstoqueTempInfo.Qtde_tmp
			Me.Preco_tmp = objEstoqueTempInfo.Preco_tmp
            If objEstoqueTempInfo.IsColumnNull(objEstoqueTempInfo.ColumnNames().CompPrecoReal_tmp) Then
                Me.SetColumnNull(objEstoqueTempInfo.ColumnNames().CompPrecoReal_tmp)
            Else		
				Me.CompPrecoReal_tmp = objEstoqueTempInfo.CompPrecoReal_tmp
			End If

		Catch ex As Exception
			Throw
		End Try
            
	End Sub        

	''' <summary>
	''' Checks the info before delegating, so an info missing a required text field is rejected
	''' before MyBase.Insert is called.
	''' </summary>
	Public Sub Insert(ByVal objEstoqueTempInfo As EstoqueTempInfo) 

        Try
		    ValidaDados(objEstoqueTempInfo)
                
		    MyBase.Insert(objEstoqueTempInfo)

		Catch ex As Exception
            Throw
        End Try
        
 	End Sub
	
	''' <summary>
	''' Applies the same check as Insert before the base update.
	''' </summary>
	Public Sub Alter(ByVal objEstoqueTempInfo As EstoqueTempInfo) 
        Try   		
		
            ValidaDados(objEstoqueTempInfo)
                
		    MyBase.Alter(objEstoqueTempInfo)

		Catch ex As Exception
			Throw
		End Try        
	End Sub        

	''' <summary>
	''' Packs the eleven key values into a new EstoqueTempInfo and delegates to the info overload.
	''' The three value columns keep the defaults of a new info object.
	''' </summary>
	Public Sub Delete(ByVal Comp_tmp As String, ByVal Contrato_tmp As Integer, ByVal Empresa_tmp As Short, ByVal EstSai_tmp As Byte, ByVal InsumoProc_tmp As String, ByVal Ins_tmp As String, ByVal Item_tmp As String, ByVal Mes_tmp As System.DateTime, ByVal NumProc_tmp As Integer, ByVal Obra_tmp As String, ByVal Prod_tmp As Integer) 
        Try
            ValidaDELETE(Comp_tmp, Contrato_tmp, Empresa_tmp, EstSai_tmp, InsumoProc_tmp, Ins_tmp, Item_tmp, Mes_tmp, NumProc_tmp, Obra_tmp, Prod_tmp)

            Dim objEstoqueTempInfo As EstoqueTempInfo
            objEstoqueTempInfo = New EstoqueTempInfo()
			
			objEstoqueTempInfo.Empresa_tmp = Empresa_tmp
			objEstoqueTempInfo.Obra_tmp = Obra_tmp
			objEstoqueTempInfo.Item_tmp = Item_tmp
			objEstoqueTempInfo.Mes_tmp = Mes_tmp
			objEstoqueTempInfo.Comp_tmp = Comp_tmp
			objEstoqueTempInfo.Prod_tmp = Prod_tmp
			objEstoqueTempInfo.Contrato_tmp = Contrato_tmp
			objEstoqueTempInfo.Ins_tmp = Ins_tmp
			objEstoqueTempInfo.NumProc_tmp = NumProc_tmp
			objEstoqueTempInfo.InsumoProc_tmp = InsumoProc_tmp
			objEstoqueTempInfo.EstSai_tmp = EstSai_tmp

            Delete(objEstoqueTempInfo)

		Catch ex As Exception
            Throw
        End Try
	End Sub

	
	''' <summary>
	''' Deletes the row through the base, then also removes the matching row from the loaded set if
	''' any rows are loaded. It saves the current position and filter, finds the row with
	''' FindByPrimaryKey using a key-only copy of the info, deletes it and accepts the change, and
	''' then restores the saved position.
	''' </summary>
	Public Sub Delete(ByVal objEstoqueTempInfo As EstoqueTempInfo)
        Dim objTemp As EstoqueTemp 
        objTemp = New EstoqueTemp()                 
        Try       
            ValidaDELETE(objEstoqueTempInfo.Comp_tmp, objEstoqueTempInfo.Contrato_tmp, objEstoqueTempInfo.Empresa_tmp, objEstoqueTempInfo.EstSai_tmp, objEstoqueTempInfo.InsumoProc_tmp, objEstoqueTempInfo.Ins_tmp, objEstoqueTempInfo.Item_tmp, objEstoqueTempInfo.Mes_tmp, objEstoqueTempInfo.NumProc_tmp, objEstoqueTempInfo.Obra_tmp, objEstoqueTempInfo.Prod_tmp)

		    MyBase.Delete(objEstoqueTempInfo)

		    ' With no rows loaded there is no local row to remove, so only the base delete takes
		    ' effect.
		    If (Me.RowCount <> 0) Then

			    ' Saved before FindByPrimaryKey moves the view, so RestaurarPosicaoFiltro can put
			    ' back the caller's position and filter whether or not a row was found.
			    Me.ArmazenarPosicaoEFiltro()

                ' The search info carries only the eleven key fields copied from the argument.
                Dim objEstoqueTempValuesInfo As EstoqueTempInfo
                objEstoqueTempValuesInfo = New EstoqueTempInfo()
			
			    objEstoqueTempValuesInfo.Empresa_tmp = objEstoqueTempInfo.Empresa_tmp
			    objEstoqueTempValuesInfo.Obra_tmp = objEstoqueTempInfo.Obra_tmp
			    objEstoqueTempValuesInfo.Item_tmp = objEstoqueTempInfo.Item_tmp
			    objEstoqueTempValuesInfo.Mes_tmp = objEstoqueTempInfo.Mes_tmp
			    objEstoqueTempValuesInfo.Comp_tmp = objEstoqueTempInfo.Comp_tmp
			    objEstoqueTempValuesInfo.Prod_tmp = objEstoqueTempInfo.Prod_tmp
			    objEstoqueTempValuesInfo.Contrato_tmp = objEstoqueTempInfo.Contrato_tmp
			    objEstoqueTempValuesInfo.Ins_tmp = objEstoqueTempInfo.Ins_tmp
			    objEstoqueTempValuesInfo.NumProc_tmp = objEstoqueTempInfo.NumProc_tmp
			    objEstoqueTempValuesInfo.InsumoProc_tmp = objEstoqueTempInfo.InsumoProc_tmp
			    objEstoqueTempValuesInfo.EstSai_tmp = objEstoqueTempInfo.EstSai_tmp


                MyBase.FindByPrimaryKey(objEstoqueTempValuesInfo)

                ' EOF after the search means no loaded row has this key, and the local set is left
                ' as it was.
                If (Not Me.DefaultView.EOF) Then

					' Both calls pass adAffectCurrent, so they act on the row the search found and
					' not on the whole view.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)

				End If

                Me.RestaurarPosicaoFiltro()

            End If            

		Catch ex As Exception
			Throw
		End Try
		
	End Sub


    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, that is when the
    ''' view is at BOF or EOF, the object keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As EstoqueTempInfo
        Dim objTemp As EstoqueTempInfo
        objTemp = New EstoqueTempInfo()                

		' Values are copied unless the view is at BOF or EOF.
		If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
			objTemp.Empresa_tmp = Me.Empresa_tmp
			objTemp.Obra_tmp = Me.Obra_tmp
			objTemp.Item_tmp = Me.Item_tmp
			objTemp.Mes_tmp = Me.Mes_tmp
			objTemp.Comp_tmp = Me.Comp_tmp
			objTemp.Prod_tmp = Me.Prod_tmp
			objTemp.Contrato_tmp = Me.Contrato_tmp
			objTemp.Ins_tmp = Me.Ins_tmp
			objTemp.NumProc_tmp = Me.NumProc_tmp
			objTemp.InsumoProc_tmp = Me.InsumoProc_tmp
			objTemp.EstSai_tmp = Me.EstSai_tmp
			objTemp.Qtde_tmp = Me.Qtde_tmp
			objTemp.Preco_tmp = Me.Preco_tmp
			' Only CompPrecoReal_tmp is checked for null, matching AddNew. A null there leaves the
			' info's default instead of going through the typed getter.
			If Not Me.IsColumnNull("CompPrecoReal_tmp") Then
				objTemp.CompPrecoReal_tmp = Me.CompPrecoReal_tmp
			End If
		End If

		Return objTemp
			    	
	End Function
#End Region

End Class
