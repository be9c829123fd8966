' Maps the Comissao table onto an entity backed by an ADO recordset. Typed and string-valued
' column properties read and write the current row. The Where, Aggregate and Joins builders
' register query conditions on the inherited Query object. Rows load through LoadAll or
' LoadByPrimaryKey into LoadFromSql. The ComissaoInfo-based AddNew, Insert, Alter and Delete
' overloads validate their input and then defer to the base class, whose insert, update and delete
' hooks are overridden here. All commands draw their parameters from the Parameters class, with
' Num_com as the identity key that CreateParameters appends last and that the insert fills through
' SCOPE_IDENTITY().
Option Strict Off
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract entity for the Comissao table; Delete(info) instantiates the derived Comissao type.
''' Every SQL statement built in this class takes its table name from QuerySource, which the
''' constructor sets.
''' </summary>
Public MustInherit Class _Comissao
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is used as the table name in the SELECT, INSERT and DELETE text built below,
		' and as the source under which WHERE parameters are registered, so changing it retargets
		' all of them at once.
		Me.QuerySource = "Comissao"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class with no validation and no copying, unlike
	''' AddNew(info), which validates and fills every column.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

        Dim param As ListDictionary = Nothing


		' A Nothing parameter dictionary and no WHERE clause mean every row of the table is
		' loaded; the Boolean is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, param, CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_com As Int32) As Boolean

        Dim param As ListDictionary = New ListDictionary()
        Dim _Where As String = ""

        param.Add(Parameters.Num_com, Num_com)

        Dim _params As String = UAUADODBUtil.CriaDeclaracaoParametros(param)

        ' _Where is still empty at this point, so the SELECT text ends at "WHERE ". The predicate
        ' is assigned on the next step and is only joined on in the LoadFromSql call.
        _params &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _Where

        _Where = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(_params & _Where, param, CommandTypeEnum.adCmdText)

	End Function

	Public Function ColumnNamesCOM() As ComissaoColumnNames
		' A Static local in an instance method lives per instance in VB. Each entity therefore
		' creates one ComissaoColumnNames on its first call and returns that same object on later
		' calls.
		Static columnNamesInstance As ComissaoColumnNames
		If columnNamesInstance Is Nothing Then
			columnNamesInstance = New ComissaoColumnNames()
		End If
		Return columnNamesInstance
	End Function

#Region "Class Property Declarations"
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot together with the
	''' column name to GetField, so every slot must stay paired with the matching name string.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' The typed accessors act on the recordset's current row. Their values change whenever the
	''' cursor moves through Item, Rewind, MoveNext or FindByPrimaryKey.
	''' </summary>
	Public Overridable Property Descr_com() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_com, "Descr_com"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_com, "Descr_com"), value)
		End Set
	End Property

	Public Overridable Property Padrao_com() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Padrao_com, "Padrao_com"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Padrao_com, "Padrao_com"), value)
		End Set
	End Property

	''' <summary>
	''' DataCad_com, Descr_com and UsrCad_com are the columns that ValidaDadosNotNull checks on the
	''' incoming info before AddNew(info), Insert or Alter proceed.
	''' </summary>
	Public Overridable Property DataCad_com() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_com, "DataCad_com"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_com, "DataCad_com"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_com() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_com, "UsrCad_com"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_com, "UsrCad_com"), value)
		End Set
	End Property

	Public Overridable Property ValidarTotComissao_com() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ValidarTotComissao_com, "ValidarTotComissao_com"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ValidarTotComissao_com, "ValidarTotComissao_com"), value)
		End Set
	End Property

	''' <summary>
	''' Identity and primary key. GetInsertCommand leaves it out of the inserted column list, so a
	''' value assigned here before an insert is not written to that statement.
	''' </summary>
	Public Overridable Property Num_com() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_com, "Num_com"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_com, "Num_com"), value)
		End Set
	End Property

	Public Overridable Property NumCfc_com() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCfc_com, "NumCfc_com"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumCfc_com, "NumCfc_com"), value)
		End Set
	End Property

	Public Overridable Property DataInicio_com() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_com, "DataInicio_com"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_com, "DataInicio_com"), value)
		End Set
	End Property

	Public Overridable Property DataTermino_com() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_com, "DataTermino_com"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_com, "DataTermino_com"), value)
		End Set
	End Property

	Public Overridable Property AtInat_com() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_com, "AtInat_com"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_com, "AtInat_com"), value)
		End Set
	End Property

	''' <summary>
	''' The Int16 range of both range columns matches the SmallInt type their parameters declare in
	''' Parameters.
	''' </summary>
	Public Overridable Property FaixaInicial_com() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.FaixaInicial_com, "FaixaInicial_com"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.FaixaInicial_com, "FaixaInicial_com"), value)
		End Set
	End Property

	Public Overridable Property FaixaFinal_com() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.FaixaFinal_com, "FaixaFinal_com"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.FaixaFinal_com, "FaixaFinal_com"), value)
		End Set
	End Property

	Public Overridable Property Excepcional_com() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Excepcional_com, "Excepcional_com"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Excepcional_com, "Excepcional_com"), value)
		End Set
	End Property

	Public Overridable Property BloquearBonificacao_com() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.BloquearBonificacao_com, "BloquearBonificacao_com"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.BloquearBonificacao_com, "BloquearBonificacao_com"), value)
		End Set
	End Property


#End Region

#Region "String Property Declarations"
	''' <summary>
	''' String view of Descr_com: a NULL column reads as String.Empty, and writing String.Empty
	''' stores NULL. A zero-length description therefore cannot be stored through this property.
	''' </summary>
	public Overridable Property s_Descr_com() As String
		Get
			' The null check runs before the AsString helper, so the helper is only reached when
			' the field holds a value.
			If Me.IsColumnNull(ColumnNames.Descr_com) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_com, "Descr_com"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column.
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.Descr_com)
			Else
				' Non-empty text goes through SetStringAsString and is then assigned through the
				' typed property, so both setter paths end in the same SetString call.
				Me.Descr_com = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The numeric and date s_ properties follow the same pattern. The getter formats through the
	''' base Get…AsString helper, and the setter converts through the matching Set…AsString helper
	''' before assigning the typed property, so text parsing follows those helpers' rules.
	''' </summary>
	public Overridable Property s_Padrao_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.Padrao_com) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Padrao_com, "Padrao_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.Padrao_com)
			Else
				Me.Padrao_com = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_DataCad_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_com) Then
				Return String.Empty
			Else
				' The date text comes from GetDateTimeAsString, and s_DataCad_com's setter
				' converts back through SetDateTimeAsString, so a read value can be written back
				' through the same pair.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_com, "DataCad_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.DataCad_com)
			Else
				Me.DataCad_com = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_UsrCad_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_com) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_com, "UsrCad_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.UsrCad_com)
			Else
				Me.UsrCad_com = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_ValidarTotComissao_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.ValidarTotComissao_com) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ValidarTotComissao_com, "ValidarTotComissao_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.ValidarTotComissao_com)
			Else
				Me.ValidarTotComissao_com = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writing String.Empty here nulls the key column of the current row, the same way as for any
	''' other column.
	''' </summary>
	public Overridable Property s_Num_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_com) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_com, "Num_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.Num_com)
			Else
				Me.Num_com = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_NumCfc_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCfc_com) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCfc_com, "NumCfc_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.NumCfc_com)
			Else
				Me.NumCfc_com = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_DataInicio_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataInicio_com) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_com, "DataInicio_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.DataInicio_com)
			Else
				Me.DataInicio_com = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_DataTermino_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataTermino_com) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_com, "DataTermino_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.DataTermino_com)
			Else
				Me.DataTermino_com = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_AtInat_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.AtInat_com) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_com, "AtInat_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.AtInat_com)
			Else
				Me.AtInat_com = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_FaixaInicial_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.FaixaInicial_com) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.FaixaInicial_com, "FaixaInicial_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.FaixaInicial_com)
			Else
				Me.FaixaInicial_com = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_FaixaFinal_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.FaixaFinal_com) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.FaixaFinal_com, "FaixaFinal_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.FaixaFinal_com)
			Else
				Me.FaixaFinal_com = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_Excepcional_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.Excepcional_com) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Excepcional_com, "Excepcional_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.Excepcional_com)
			Else
				Me.Excepcional_com = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	public Overridable Property s_BloquearBonificacao_com() As String
		Get
			If Me.IsColumnNull(ColumnNames.BloquearBonificacao_com) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.BloquearBonificacao_com, "BloquearBonificacao_com"))
			End If
		End Get
		Set(ByVal Value As String)
			If value = String.Empty Then
				Me.SetColumnNull(ColumnNames.BloquearBonificacao_com)
			Else
				Me.BloquearBonificacao_com = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


#End Region	

#Region "Where Clause"
	''' <summary>
	''' Lazily builds one WhereParameter per column. A column property's first read goes through
	''' TearOff, which registers the parameter on the entity's Query; the property then caches it so
	''' later reads return and modify that same parameter. WhereClauseReset clears the cache and the
	''' query's parameters together.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per clause. Unlike the cached column properties of WhereClause, each read
		''' of a TearOff column property builds and registers a new parameter, so reading it twice
		''' adds two conditions on the same column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Descr_com() As WhereParameter
				Get
					' Each condition starts with the Equal operand and the column's parameter from
					' Parameters, and is registered under the entity's QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_com, Parameters.Descr_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Padrao_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Padrao_com, Parameters.Padrao_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_com, Parameters.DataCad_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_com, Parameters.UsrCad_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValidarTotComissao_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValidarTotComissao_com, Parameters.ValidarTotComissao_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_com, Parameters.Num_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCfc_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCfc_com, Parameters.NumCfc_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_com, Parameters.DataInicio_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_com, Parameters.DataTermino_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_com, Parameters.AtInat_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaInicial_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FaixaInicial_com, Parameters.FaixaInicial_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaFinal_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FaixaFinal_com, Parameters.FaixaFinal_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Excepcional_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Excepcional_com, Parameters.Excepcional_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BloquearBonificacao_com() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BloquearBonificacao_com, Parameters.BloquearBonificacao_com, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Returning the cached parameter means configuring Where.Descr_com twice edits one
		''' condition instead of adding a second.
		''' </summary>
		Public ReadOnly Property Descr_com() As WhereParameter 
			Get
				If _Descr_com_W Is Nothing Then
					_Descr_com_W = TearOff.Descr_com
				End If
				Return _Descr_com_W
			End Get
		End Property

		Public ReadOnly Property Padrao_com() As WhereParameter 
			Get
				If _Padrao_com_W Is Nothing Then
					_Padrao_com_W = TearOff.Padrao_com
				End If
				Return _Padrao_com_W
			End Get
		End Property

		Public ReadOnly Property DataCad_com() As WhereParameter 
			Get
				If _DataCad_com_W Is Nothing Then
					_DataCad_com_W = TearOff.DataCad_com
				End If
				Return _DataCad_com_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_com() As WhereParameter 
			Get
				If _UsrCad_com_W Is Nothing Then
					_UsrCad_com_W = TearOff.UsrCad_com
				End If
				Return _UsrCad_com_W
			End Get
		End Property

		Public ReadOnly Property ValidarTotComissao_com() As WhereParameter 
			Get
				If _ValidarTotComissao_com_W Is Nothing Then
					_ValidarTotComissao_com_W = TearOff.ValidarTotComissao_com
				End If
				Return _ValidarTotComissao_com_W
			End Get
		End Property

		Public ReadOnly Property Num_com() As WhereParameter 
			Get
				If _Num_com_W Is Nothing Then
					_Num_com_W = TearOff.Num_com
				End If
				Return _Num_com_W
			End Get
		End Property

		Public ReadOnly Property NumCfc_com() As WhereParameter 
			Get
				If _NumCfc_com_W Is Nothing Then
					_NumCfc_com_W = TearOff.NumCfc_com
				End If
				Return _NumCfc_com_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_com() As WhereParameter 
			Get
				If _DataInicio_com_W Is Nothing Then
					_DataInicio_com_W = TearOff.DataInicio_com
				End If
				Return _DataInicio_com_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_com() As WhereParameter 
			Get
				If _DataTermino_com_W Is Nothing Then
					_DataTermino_com_W = TearOff.DataTermino_com
				End If
				Return _DataTermino_com_W
			End Get
		End Property

		Public ReadOnly Property AtInat_com() As WhereParameter 
			Get
				If _AtInat_com_W Is Nothing Then
					_AtInat_com_W = TearOff.AtInat_com
				End If
				Return _AtInat_com_W
			End Get
		End Property

		Public ReadOnly Property FaixaInicial_com() As WhereParameter 
			Get
				If _FaixaInicial_com_W Is Nothing Then
					_FaixaInicial_com_W = TearOff.FaixaInicial_com
				End If
				Return _FaixaInicial_com_W
			End Get
		End Property

		Public ReadOnly Property FaixaFinal_com() As WhereParameter 
			Get
				If _FaixaFinal_com_W Is Nothing Then
					_FaixaFinal_com_W = TearOff.FaixaFinal_com
				End If
				Return _FaixaFinal_com_W
			End Get
		End Property

		Public ReadOnly Property Excepcional_com() As WhereParameter 
			Get
				If _Excepcional_com_W Is Nothing Then
					_Excepcional_com_W = TearOff.Excepcional_com
				End If
				Return _Excepcional_com_W
			End Get
		End Property

		Public ReadOnly Property BloquearBonificacao_com() As WhereParameter 
			Get
				If _BloquearBonificacao_com_W Is Nothing Then
					_BloquearBonificacao_com_W = TearOff.BloquearBonificacao_com
				End If
				Return _BloquearBonificacao_com_W
			End Get
		End Property

		Private _Descr_com_W As WhereParameter = Nothing
		Private _Padrao_com_W As WhereParameter = Nothing
		Private _DataCad_com_W As WhereParameter = Nothing
		Private _UsrCad_com_W As WhereParameter = Nothing
		Private _ValidarTotComissao_com_W As WhereParameter = Nothing
		Private _Num_com_W As WhereParameter = Nothing
		Private _NumCfc_com_W As WhereParameter = Nothing
		Private _DataInicio_com_W As WhereParameter = Nothing
		Private _DataTermino_com_W As WhereParameter = Nothing
		Private _AtInat_com_W As WhereParameter = Nothing
		Private _FaixaInicial_com_W As WhereParameter = Nothing
		Private _FaixaFinal_com_W As WhereParameter = Nothing
		Private _Excepcional_com_W As WhereParameter = Nothing
		Private _BloquearBonificacao_com_W As WhereParameter = Nothing

			''' <summary>
			''' Clearing only the cache would leave the old conditions in Query, and flushing only
			''' Query would leave the cache pointing at unregistered parameters. Both are done here,
			''' so the next property read registers a new parameter.
			''' </summary>
			Public Sub WhereClauseReset()

			_Descr_com_W = Nothing
			_Padrao_com_W = Nothing
			_DataCad_com_W = Nothing
			_UsrCad_com_W = Nothing
			_ValidarTotComissao_com_W = Nothing
			_Num_com_W = Nothing
			_NumCfc_com_W = Nothing
			_DataInicio_com_W = Nothing
			_DataTermino_com_W = Nothing
			_AtInat_com_W = Nothing
			_FaixaInicial_com_W = Nothing
			_FaixaFinal_com_W = Nothing
			_Excepcional_com_W = Nothing
			_BloquearBonificacao_com_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' One WhereClause per entity, created on first read and shared by every caller of this
    ''' property.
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
	''' Uses the same caching scheme as WhereClause, but parameters go to
	''' Query.AddAggregateParameter and carry neither an operand nor a table source.
	''' </summary>
	<ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
				return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Descr_com() As AggregateParameter
				Get
					' Each read of a TearOff aggregate property adds another AggregateParameter to
					' Query. Only the cached properties of AggregateClause avoid duplicates.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_com, Parameters.Descr_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Padrao_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Padrao_com, Parameters.Padrao_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_com, Parameters.DataCad_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_com, Parameters.UsrCad_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValidarTotComissao_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValidarTotComissao_com, Parameters.ValidarTotComissao_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_com, Parameters.Num_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCfc_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCfc_com, Parameters.NumCfc_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_com, Parameters.DataInicio_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_com, Parameters.DataTermino_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_com, Parameters.AtInat_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaInicial_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FaixaInicial_com, Parameters.FaixaInicial_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaFinal_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FaixaFinal_com, Parameters.FaixaFinal_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Excepcional_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Excepcional_com, Parameters.Excepcional_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BloquearBonificacao_com() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BloquearBonificacao_com, Parameters.BloquearBonificacao_com)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The parameter stays cached for this clause until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Descr_com() As AggregateParameter 
			Get
				If _Descr_com_W Is Nothing Then
					_Descr_com_W = TearOff.Descr_com
				End If
				Return _Descr_com_W
			End Get
		End Property

		Public ReadOnly Property Padrao_com() As AggregateParameter 
			Get
				If _Padrao_com_W Is Nothing Then
					_Padrao_com_W = TearOff.Padrao_com
				End If
				Return _Padrao_com_W
			End Get
		End Property

		Public ReadOnly Property DataCad_com() As AggregateParameter 
			Get
				If _DataCad_com_W Is Nothing Then
					_DataCad_com_W = TearOff.DataCad_com
				End If
				Return _DataCad_com_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_com() As AggregateParameter 
			Get
				If _UsrCad_com_W Is Nothing Then
					_UsrCad_com_W = TearOff.UsrCad_com
				End If
				Return _UsrCad_com_W
			End Get
		End Property

		Public ReadOnly Property ValidarTotComissao_com() As AggregateParameter 
			Get
				If _ValidarTotComissao_com_W Is Nothing Then
					_ValidarTotComissao_com_W = TearOff.ValidarTotComissao_com
				End If
				Return _ValidarTotComissao_com_W
			End Get
		End Property

		Public ReadOnly Property Num_com() As AggregateParameter 
			Get
				If _Num_com_W Is Nothing Then
					_Num_com_W = TearOff.Num_com
				End If
				Return _Num_com_W
			End Get
		End Property

		Public ReadOnly Property NumCfc_com() As AggregateParameter 
			Get
				If _NumCfc_com_W Is Nothing Then
					_NumCfc_com_W = TearOff.NumCfc_com
				End If
				Return _NumCfc_com_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_com() As AggregateParameter 
			Get
				If _DataInicio_com_W Is Nothing Then
					_DataInicio_com_W = TearOff.DataInicio_com
				End If
				Return _DataInicio_com_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_com() As AggregateParameter 
			Get
				If _DataTermino_com_W Is Nothing Then
					_DataTermino_com_W = TearOff.DataTermino_com
				End If
				Return _DataTermino_com_W
			End Get
		End Property

		Public ReadOnly Property AtInat_com() As AggregateParameter 
			Get
				If _AtInat_com_W Is Nothing Then
					_AtInat_com_W = TearOff.AtInat_com
				End If
				Return _AtInat_com_W
			End Get
		End Property

		Public ReadOnly Property FaixaInicial_com() As AggregateParameter 
			Get
				If _FaixaInicial_com_W Is Nothing Then
					_FaixaInicial_com_W = TearOff.FaixaInicial_com
				End If
				Return _FaixaInicial_com_W
			End Get
		End Property

		Public ReadOnly Property FaixaFinal_com() As AggregateParameter 
			Get
				If _FaixaFinal_com_W Is Nothing Then
					_FaixaFinal_com_W = TearOff.FaixaFinal_com
				End If
				Return _FaixaFinal_com_W
			End Get
		End Property

		Public ReadOnly Property Excepcional_com() As AggregateParameter 
			Get
				If _Excepcional_com_W Is Nothing Then
					_Excepcional_com_W = TearOff.Excepcional_com
				End If
				Return _Excepcional_com_W
			End Get
		End Property

		Public ReadOnly Property BloquearBonificacao_com() As AggregateParameter 
			Get
				If _BloquearBonificacao_com_W Is Nothing Then
					_BloquearBonificacao_com_W = TearOff.BloquearBonificacao_com
				End If
				Return _BloquearBonificacao_com_W
			End Get
		End Property

		Private _Descr_com_W As AggregateParameter = Nothing
		Private _Padrao_com_W As AggregateParameter = Nothing
		Private _DataCad_com_W As AggregateParameter = Nothing
		Private _UsrCad_com_W As AggregateParameter = Nothing
		Private _ValidarTotComissao_com_W As AggregateParameter = Nothing
		Private _Num_com_W As AggregateParameter = Nothing
		Private _NumCfc_com_W As AggregateParameter = Nothing
		Private _DataInicio_com_W As AggregateParameter = Nothing
		Private _DataTermino_com_W As AggregateParameter = Nothing
		Private _AtInat_com_W As AggregateParameter = Nothing
		Private _FaixaInicial_com_W As AggregateParameter = Nothing
		Private _FaixaFinal_com_W As AggregateParameter = Nothing
		Private _Excepcional_com_W As AggregateParameter = Nothing
		Private _BloquearBonificacao_com_W As AggregateParameter = Nothing

			''' <summary>
			''' Nulls every cached aggregate parameter and then flushes the query's aggregate list,
			''' so the cache and Query agree and the next read registers a new parameter.
			''' </summary>
			Public Sub AggregateClauseReset()

		_Descr_com_W = Nothing
		_Padrao_com_W = Nothing
		_DataCad_com_W = Nothing
		_UsrCad_com_W = Nothing
		_ValidarTotComissao_com_W = Nothing
		_Num_com_W = Nothing
		_NumCfc_com_W = Nothing
		_DataInicio_com_W = Nothing
		_DataTermino_com_W = Nothing
		_AtInat_com_W = Nothing
		_FaixaInicial_com_W = Nothing
		_FaixaFinal_com_W = Nothing
		_Excepcional_com_W = Nothing
		_BloquearBonificacao_com_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    ''' <summary>
    ''' One AggregateClause per entity, created on first read.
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
	''' Builds the INSERT from the parameters that CreateParameters appends. Num_com is skipped in
	''' the column and value lists and reused as the output target of SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' Each call builds a new Command with its own parameter list, so commands built earlier
		' are not altered.
		Dim cmd As Command = New CommandClass
		Dim params As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		' Column names come from the parameter names with the @ removed, so "@Descr_com" becomes
		' "[Descr_com],". Each kept column gets one positional "?" marker.
		For Each param As Parameter In cmd.Parameters

			If param.Name <> Parameters.Num_com.Name Then
				params.Append("[" & param.Name.Replace("@","") & "],")
				values.Append( "?,")
			End If
		Next
 		

        Dim p As Parameter = New ParameterClass
        ' Looks up the key parameter by name and makes it an output parameter, so it can receive
        ' the identity value that the statement's trailing SELECT assigns.
        p = cmd.Parameters(Parameters.Num_com.Name)
        p.Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) trims the trailing comma: thirteen columns give a 26-character
		' "?," string, cut to 25. The "?" after SELECT binds by position to the last parameter,
		' Num_com, because CreateParameters appends it last.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
				" SELECT {3} = SCOPE_IDENTITY()  ", New Object(){ Me.QuerySource, params.ToString(0 ,params.Length - 1), values.ToString(0 ,values.Length - 1), "?"} )

		Return cmd

	End Function	

	''' <summary>
	''' Uses the same parameter set and order as the insert. GetSQLUpdate builds the statement text
	''' from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function	

	''' <summary>
	''' Only the key parameter is appended, so the row is chosen by Num_com alone. As in
	''' LoadByPrimaryKey, the declaration text from CriaDeclaracaoParametros comes first and the
	''' DELETE is appended after it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim where As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_com)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)		

		With cmd
			' The predicate comes from GetWherePrimaryKey and is added to the text after the
			' parameter declaration.
			.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		End With
		
		Return cmd

	End Function	

	''' <summary>
	''' Appends one parameter per column in a fixed order, with Num_com last. The insert's trailing
	''' placeholder depends on that position, so any new column must be appended before the key.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)

		cmd.Parameters.Append(Parameters.Descr_com)

		cmd.Parameters.Append(Parameters.Padrao_com)

		cmd.Parameters.Append(Parameters.DataCad_com)

		cmd.Parameters.Append(Parameters.UsrCad_com)

		cmd.Parameters.Append(Parameters.ValidarTotComissao_com)

		cmd.Parameters.Append(Parameters.NumCfc_com)

		cmd.Parameters.Append(Parameters.DataInicio_com)

		cmd.Parameters.Append(Parameters.DataTermino_com)

		cmd.Parameters.Append(Parameters.AtInat_com)

		cmd.Parameters.Append(Parameters.FaixaInicial_com)

		cmd.Parameters.Append(Parameters.FaixaFinal_com)

		cmd.Parameters.Append(Parameters.Excepcional_com)

		cmd.Parameters.Append(Parameters.BloquearBonificacao_com)

		' Must remain the final Append; GetInsertCommand binds its trailing "?" to whichever
		' parameter sits last.
		cmd.Parameters.Append(Parameters.Num_com)

	End Sub	

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Num_com is the only key field, and GetIdentityField below reports the same column as the
		' identity.
		Return New String() {"Num_com"}
	End Function	

	Protected Overrides Function GetIdentityField() As String
		Return "Num_com"
	End Function	

	''' <summary>
	''' Positions the recordset on the zero-based row Index by rewinding and stepping forward. With
	''' RowCount 3, Index 1 stops on the second row and Index 0 or below on the first. Index 3 or
	''' more steps 2 times and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With RowCount 0, any Index of 0 or more takes this branch. The loop bounds 0 To -2 then
		' run no steps, leaving only the Rewind.
		If (Index >= Me.RowCount) Then
			Me.Rewind()
			' Runs RowCount - 1 steps from the first row, which lands on the last row; with 5 rows
			' it moves 4 times.
			For i as Int32 = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return

		End If
		If (Index <= 0) Then
			Me.Rewind()
			Return
		End If
		Me.Rewind()
		' Index steps from the first row reach zero-based position Index, so Index 2 on a 5-row
		' set moves twice and stops on the third row.
		For i as Int32 = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub	

	''' <summary>
	''' Single validation entry used by AddNew(info), Insert and Alter. It runs the not-null check
	''' and rethrows whatever that check raises.
	''' </summary>
	Private Sub ValidaDados(ByVal objComissaoInfo As ComissaoInfo)
		Try
			ValidaDadosNotNull(objComissaoInfo)
		Catch ex As Exception
			' Throw without an argument rethrows the same exception with its original stack trace.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_com As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objComissaoInfo As ComissaoInfo)
		' Collects the names of missing required fields into one comma-terminated string instead
		' of failing on the first. For example, it yields "Descr_com,UsrCad_com," when both
		' strings are Nothing.
		Dim campos As String = ""
		Try
			If objComissaoInfo.Descr_com Is Nothing Then
				campos &= "Descr_com,"
			End If
			If objComissaoInfo.DataCad_com = "#12:00:00 AM#" Then
				campos &= "DataCad_com,"
			End If
			If objComissaoInfo.UsrCad_com Is Nothing Then
				campos &= "UsrCad_com,"
			End If
			' ExceptionValoresInvalidos is raised only when at least one name was collected. An
			' info with every checked field present passes without effect.
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub AddNew(ByVal objComissaoInfo As ComissaoInfo)
		Try
			ValidaDados(objComissaoInfo)
			' With rows loaded, FindByPrimaryKey positions on the row matching the info's key. EOF
			' means no match, so a new row is added; otherwise the matching row stays current and
			' is overwritten by the assignments below. With no rows loaded, a new row is always
			' added.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objComissaoInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Num_com is not assigned here. An existing row keeps its key, and a new row's key is
			' left to the identity column.
			Me.Descr_com = objComissaoInfo.Descr_com
			Me.Padrao_com = objComissaoInfo.Padrao_com
			Me.DataCad_com = objComissaoInfo.DataCad_com
			Me.UsrCad_com = objComissaoInfo.UsrCad_com
			' The five nullable columns are set to NULL when the info marks them null, instead of
			' taking the info's default value. The other columns are copied unconditionally.
			If objComissaoInfo.IsColumnNull(objComissaoInfo.ColumnNames().ValidarTotComissao_com) Then
				MyBase.SetColumnNull(objComissaoInfo.ColumnNames().ValidarTotComissao_com)
			Else
				Me.ValidarTotComissao_com = objComissaoInfo.ValidarTotComissao_com
			End If
			Me.NumCfc_com = objComissaoInfo.NumCfc_com
			If objComissaoInfo.IsColumnNull(objComissaoInfo.ColumnNames().DataInicio_com) Then
				MyBase.SetColumnNull(objComissaoInfo.ColumnNames().DataInicio_com)
			Else
				Me.DataInicio_com = objComissaoInfo.DataInicio_com
			End If
			If objComissaoInfo.IsColumnNull(objComissaoInfo.ColumnNames().DataTermino_com) Then
				MyBase.SetColumnNull(objComissaoInfo.ColumnNames().DataTermino_com)
			Else
				Me.DataTermino_com = objComissaoInfo.DataTermino_com
			End If
			Me.AtInat_com = objComissaoInfo.AtInat_com
			If objComissaoInfo.IsColumnNull(objComissaoInfo.ColumnNames().FaixaInicial_com) Then
				MyBase.SetColumnNull(objComissaoInfo.ColumnNames().FaixaInicial_com)
			Else
				Me.FaixaInicial_com = objComissaoInfo.FaixaInicial_com
			End If
			If objComissaoInfo.IsColumnNull(objComissaoInfo.ColumnNames().FaixaFinal_com) Then
				MyBase.SetColumnNull(objComissaoInfo.ColumnNames().FaixaFinal_com)
			Else
				Me.FaixaFinal_com = objComissaoInfo.FaixaFinal_com
			End If
			Me.Excepcional_com = objComissaoInfo.Excepcional_com
			Me.BloquearBonificacao_com = objComissaoInfo.BloquearBonificacao_com
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Function Insert(ByVal objComissaoInfo As ComissaoInfo) As Integer
		Try
			' Validation runs before the base insert, so a missing required field stops the call
			' before any SQL is executed.
			ValidaDados(objComissaoInfo)
			MyBase.Insert(objComissaoInfo)
			' Returns the info's Num_com as it stands after the base insert. The insert command's
			' output parameter is the one that receives SCOPE_IDENTITY().
			Return objComissaoInfo.Num_com
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Overloads Sub Alter(ByVal objComissaoInfo As ComissaoInfo)
		Try
			' Alter applies the same required-field check as Insert before the base update runs.
			ValidaDados(objComissaoInfo)
			MyBase.Alter(objComissaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal Num_com As Integer)
		Try
			ValidaDELETE(Num_com)
			' Wraps the key in a blank ComissaoInfo with only Num_com set, so both delete paths
			' share the overload below.
			Dim info As ComissaoInfo = New ComissaoInfo()
			info.Num_com = Num_com
			Delete(info)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objComissaoInfo As ComissaoInfo)
		Dim objComissao As Comissao = New Comissao()
		Try
			ValidaDELETE(objComissaoInfo.Num_com)
			' The database delete runs first. The local recordset is touched afterwards, and only
			' when rows are loaded.
			MyBase.Delete(objComissaoInfo)
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor, so the caller's position and filter are saved
				' first and restored at the end.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim info As ComissaoInfo = New ComissaoInfo()
				info.Num_com = objComissaoInfo.Num_com
				MyBase.FindByPrimaryKey(info)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' The matching row is removed from the local recordset and AcceptChanges is
					' applied to that same row, keeping the loaded set in step with the database
					' delete.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new ComissaoInfo. A blank info is returned when the
	''' recordset is at BOF or EOF, i.e. has no current row. For the nullable columns a NULL
	''' leaves the info's field at its default.
	''' </summary>
	Public Function GetInfoData() As ComissaoInfo
		Dim info As ComissaoInfo = New ComissaoInfo()
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			' Columns without a null check are copied directly. Num_com is included, so the
			' returned info carries the key that Delete(info) and the not-null-checked Alter path
			' need.
			info.Descr_com = Me.Descr_com
			info.Padrao_com = Me.Padrao_com
			info.DataCad_com = Me.DataCad_com
			info.UsrCad_com = Me.UsrCad_com
			If Not MyBase.IsColumnNull(ColumnNames.ValidarTotComissao_com) Then
				info.ValidarTotComissao_com = Me.ValidarTotComissao_com
			End If
			info.Num_com = Me.Num_com
			info.NumCfc_com = Me.NumCfc_com
			If Not MyBase.IsColumnNull(ColumnNames.DataInicio_com) Then
				info.DataInicio_com = Me.DataInicio_com
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataTermino_com) Then
				info.DataTermino_com = Me.DataTermino_com
			End If
			info.AtInat_com = Me.AtInat_com
			If Not MyBase.IsColumnNull(ColumnNames.FaixaInicial_com) Then
				info.FaixaInicial_com = Me.FaixaInicial_com
			End If
			If Not MyBase.IsColumnNull(ColumnNames.FaixaFinal_com) Then
				info.FaixaFinal_com = Me.FaixaFinal_com
			End If
			info.Excepcional_com = Me.Excepcional_com
			info.BloquearBonificacao_com = Me.BloquearBonificacao_com
		End If
		Return info
	End Function

	''' <summary>
	''' Per-column Field holders that the typed properties pass to GetField alongside the column
	''' name.
	''' </summary>
	Private Class MyFields

		Public Property Descr_com As Field
		Public Property Padrao_com As Field
		Public Property DataCad_com As Field
		Public Property UsrCad_com As Field
		Public Property ValidarTotComissao_com As Field
		Public Property Num_com As Field
		Public Property NumCfc_com As Field
		Public Property DataInicio_com As Field
		Public Property DataTermino_com As Field
		Public Property AtInat_com As Field
        Public Property FaixaInicial_com As Field
        Public Property FaixaFinal_com As Field
        Public Property Excepcional_com As Field
        Public Property BloquearBonificacao_com As Field
	End Class


	''' <summary>
	''' Created once by the Joins property and registered with Query at that moment.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Proxy to join condition into 'Joins' property.
    ''' </summary>
	<ComVisible(False)>
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Wraps the stored JoinParameter in a new JoinClause on every read and returns Nothing for
		''' an unknown alias, so callers must test the result. Each read makes a new wrapper, so the
		''' JoinClause's cached conditions do not carry over between reads. Duplicates are still
		''' avoided because TearOffJoinParameter checks the underlying JoinConditions.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If (MyBase.Contains(JoinedAlias)) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins is Nothing) Then
				_joins = new JoinsProxy()
				' SetJoins runs only on the first read, so Query and this property share one list
				' for the entity's lifetime.
				Me.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property
	

	<ComVisible(False)>
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		
		''' <summary>
		''' Per-wrapper cache of the conditions returned by the column properties.
		''' ClearJoinConditions resets it together with the underlying dictionary.
		''' </summary>
		Private _Descr_com_J As JoinCondition = Nothing
		Private _Padrao_com_J As JoinCondition = Nothing
		Private _DataCad_com_J As JoinCondition = Nothing
		Private _UsrCad_com_J As JoinCondition = Nothing
		Private _ValidarTotComissao_com_J As JoinCondition = Nothing
		Private _Num_com_J As JoinCondition = Nothing
		Private _NumCfc_com_J As JoinCondition = Nothing
		Private _DataInicio_com_J As JoinCondition = Nothing
		Private _DataTermino_com_J As JoinCondition = Nothing
		Private _AtInat_com_J As JoinCondition = Nothing
		Private _FaixaInicial_com_J As JoinCondition = Nothing
		Private _FaixaFinal_com_J As JoinCondition = Nothing
		Private _Excepcional_com_J As JoinCondition = Nothing
		Private _BloquearBonificacao_com_J As JoinCondition = Nothing

		''' <summary>
		''' Adds a result column to SELECT clause wich will be load on 'Tablename_To_Join'.
		''' 'Tablename_To_Join' is a table already added on join statement.
		''' </summary>
		''' <param name="ColumnName"></param>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Clear result column.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clear all conditions applied on ON statements.
		''' </summary>
		Protected  Sub ClearJoinConditions()
			' The dictionary is cleared along with the cache, so a later column read creates a new
			' condition instead of returning one that was removed.
			Me._joinparameter.JoinConditions.Clear()
			Me._Descr_com_J = Nothing
			Me._Padrao_com_J = Nothing
			Me._DataCad_com_J = Nothing
			Me._UsrCad_com_J = Nothing
			Me._ValidarTotComissao_com_J = Nothing
			Me._Num_com_J = Nothing
			Me._NumCfc_com_J = Nothing
			Me._DataInicio_com_J = Nothing
			Me._DataTermino_com_J = Nothing
			Me._AtInat_com_J = Nothing
			Me._FaixaInicial_com_J = Nothing
			Me._FaixaFinal_com_J = Nothing
			Me._Excepcional_com_J = Nothing
			Me._BloquearBonificacao_com_J = Nothing
		End Sub
		
		''' <summary>
		''' Adds a condition on join statement
		''' </summary>
		''' <param name="FromJoinClause">This parameter identifies the table name wich has the ColumnParameter.</param>
		''' <param name="ColumnParameter">Column parameter</param>
		''' <param name="Operand">Operand to be applied on result ON TableName.Column OPERAND SourceTable.Column</param>
		''' <returns><see cref="JoinCondition">JoinCondition</see></returns>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' The key depends on the first argument. With no FromJoinClause it is the bare column
			' name, such as "Num_com"; with a clause whose alias is C it becomes "[C].[Num_com]".
			' An existing condition under that key is returned unchanged, so a repeated call
			' neither duplicates it nor applies a new Operand.
			Dim FromTable As String
		
			If (FromJoinClause Is Nothing) Then
				FromTable = ColumnParameter.Name.Replace("@","")
			else
				FromTable = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			If (Me._joinparameter.JoinConditions.ContainsKey(FromTable)) Then
				Return Me._joinparameter.JoinConditions(FromTable)
			End If

			' The new condition is stored under the key just built, so the ContainsKey check above
			' finds it on the next call with the same arguments.
			Dim cond As JoinCondition = new JoinCondition( FromTable, ColumnParameter, "", Operand, false, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition( cond)

			Return cond
		End Function
		
		''' <summary>
		''' Alias for Descr_com column parameter.
		''' </summary>
		Public ReadOnly Property Descr_com As JoinCondition
			Get
				' The first read fetches through TearOff, which itself reuses any condition
				' already stored for the column, so the cache and the dictionary hold the same
				' object.
				If (Me._Descr_com_J  Is Nothing) Then
					Me._Descr_com_J  = Me.TearOff.Descr_com
				End If
				Return Me._Descr_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for Padrao_com column parameter.
		''' </summary>
		Public ReadOnly Property Padrao_com As JoinCondition
			Get
				If (Me._Padrao_com_J  Is Nothing) Then
					Me._Padrao_com_J  = Me.TearOff.Padrao_com
				End If
				Return Me._Padrao_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for DataCad_com column parameter.
		''' </summary>
		Public ReadOnly Property DataCad_com As JoinCondition
			Get
				If (Me._DataCad_com_J  Is Nothing) Then
					Me._DataCad_com_J  = Me.TearOff.DataCad_com
				End If
				Return Me._DataCad_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for UsrCad_com column parameter.
		''' </summary>
		Public ReadOnly Property UsrCad_com As JoinCondition
			Get
				If (Me._UsrCad_com_J  Is Nothing) Then
					Me._UsrCad_com_J  = Me.TearOff.UsrCad_com
				End If
				Return Me._UsrCad_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for ValidarTotComissao_com column parameter.
		''' </summary>
		Public ReadOnly Property ValidarTotComissao_com As JoinCondition
			Get
				If (Me._ValidarTotComissao_com_J  Is Nothing) Then
					Me._ValidarTotComissao_com_J  = Me.TearOff.ValidarTotComissao_com
				End If
				Return Me._ValidarTotComissao_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for Num_com column parameter.
		''' </summary>
		Public ReadOnly Property Num_com As JoinCondition
			Get
				If (Me._Num_com_J  Is Nothing) Then
					Me._Num_com_J  = Me.TearOff.Num_com
				End If
				Return Me._Num_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for NumCfc_com column parameter.
		''' </summary>
		Public ReadOnly Property NumCfc_com As JoinCondition
			Get
				If (Me._NumCfc_com_J  Is Nothing) Then
					Me._NumCfc_com_J  = Me.TearOff.NumCfc_com
				End If
				Return Me._NumCfc_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for DataInicio_com column parameter.
		''' </summary>
		Public ReadOnly Property DataInicio_com As JoinCondition
			Get
				If (Me._DataInicio_com_J  Is Nothing) Then
					Me._DataInicio_com_J  = Me.TearOff.DataInicio_com
				End If
				Return Me._DataInicio_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for DataTermino_com column parameter.
		''' </summary>
		Public ReadOnly Property DataTermino_com As JoinCondition
			Get
				If (Me._DataTermino_com_J  Is Nothing) Then
					Me._DataTermino_com_J  = Me.TearOff.DataTermino_com
				End If
				Return Me._DataTermino_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for AtInat_com column parameter.
		''' </summary>
		Public ReadOnly Property AtInat_com As JoinCondition
			Get
				If (Me._AtInat_com_J  Is Nothing) Then
					Me._AtInat_com_J  = Me.TearOff.AtInat_com
				End If
				Return Me._AtInat_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for FaixaInicial_com column parameter.
		''' </summary>
		Public ReadOnly Property FaixaInicial_com As JoinCondition
			Get
				If (Me._FaixaInicial_com_J  Is Nothing) Then
					Me._FaixaInicial_com_J  = Me.TearOff.FaixaInicial_com
				End If
				Return Me._FaixaInicial_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for FaixaFinal_com column parameter.
		''' </summary>
		Public ReadOnly Property FaixaFinal_com As JoinCondition
			Get
				If (Me._FaixaFinal_com_J  Is Nothing) Then
					Me._FaixaFinal_com_J  = Me.TearOff.FaixaFinal_com
				End If
				Return Me._FaixaFinal_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for Excepcional_com column parameter.
		''' </summary>
		Public ReadOnly Property Excepcional_com As JoinCondition
			Get
				If (Me._Excepcional_com_J  Is Nothing) Then
					Me._Excepcional_com_J  = Me.TearOff.Excepcional_com
				End If
				Return Me._Excepcional_com_J
			End Get
		End Property

		''' <summary>
		''' Alias for BloquearBonificacao_com column parameter.
		''' </summary>
		Public ReadOnly Property BloquearBonificacao_com As JoinCondition
			Get
				If (Me._BloquearBonificacao_com_J  Is Nothing) Then
					Me._BloquearBonificacao_com_J  = Me.TearOff.BloquearBonificacao_com
				End If
				Return Me._BloquearBonificacao_com_J
			End Get
		End Property
    
		''' <summary>
		''' Provides column conditions keyed by plain column name in the JoinParameter's dictionary.
		''' Each property returns the stored condition if one exists; otherwise it creates an Equal
		''' condition tagged with the Comissao table and adds it.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Descr_com() As JoinCondition
				Get
					' The lookup uses the bare column name, the same key AddJoinCondition builds
					' when FromJoinClause is Nothing. Both routes therefore find each other's
					' condition for this column.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_com) Then
						Return Me._clause.JoinConditions(ColumnNames.Descr_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.Descr_com, Parameters.Descr_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Padrao_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Padrao_com) Then
						Return Me._clause.JoinConditions(ColumnNames.Padrao_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.Padrao_com, Parameters.Padrao_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_com) Then
						Return Me._clause.JoinConditions(ColumnNames.DataCad_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.DataCad_com, Parameters.DataCad_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_com) Then
						Return Me._clause.JoinConditions(ColumnNames.UsrCad_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.UsrCad_com, Parameters.UsrCad_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValidarTotComissao_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValidarTotComissao_com) Then
						Return Me._clause.JoinConditions(ColumnNames.ValidarTotComissao_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.ValidarTotComissao_com, Parameters.ValidarTotComissao_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_com) Then
						Return Me._clause.JoinConditions(ColumnNames.Num_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.Num_com, Parameters.Num_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCfc_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCfc_com) Then
						Return Me._clause.JoinConditions(ColumnNames.NumCfc_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.NumCfc_com, Parameters.NumCfc_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_com) Then
						Return Me._clause.JoinConditions(ColumnNames.DataInicio_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.DataInicio_com, Parameters.DataInicio_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_com) Then
						Return Me._clause.JoinConditions(ColumnNames.DataTermino_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.DataTermino_com, Parameters.DataTermino_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_com) Then
						Return Me._clause.JoinConditions(ColumnNames.AtInat_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.AtInat_com, Parameters.AtInat_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaInicial_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.FaixaInicial_com) Then
						Return Me._clause.JoinConditions(ColumnNames.FaixaInicial_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.FaixaInicial_com, Parameters.FaixaInicial_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaFinal_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.FaixaFinal_com) Then
						Return Me._clause.JoinConditions(ColumnNames.FaixaFinal_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.FaixaFinal_com, Parameters.FaixaFinal_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Excepcional_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Excepcional_com) Then
						Return Me._clause.JoinConditions(ColumnNames.Excepcional_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.Excepcional_com, Parameters.Excepcional_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BloquearBonificacao_com() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.BloquearBonificacao_com) Then
						Return Me._clause.JoinConditions(ColumnNames.BloquearBonificacao_com)
					End If

					Dim where As JoinCondition = new JoinCondition(ColumnNames.BloquearBonificacao_com, Parameters.BloquearBonificacao_com, "", WhereParameter.Operand.Equal, false, Nothing, "Comissao")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' One tear-off per JoinClause, bound to that clause's JoinParameter, so its
					' conditions land in the same dictionary the clause clears.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	#Region "ComissaoColumnNames"
	''' <summary>
	''' COM-exposed instance form of the column names, returned by ColumnNamesCOM. Its values must
	''' match the ColumnNames constants that the rest of this class uses.
	''' </summary>
	<ComClass()>
	Public Class ComissaoColumnNames
		Public Sub New()

		End Sub

		Public ReadOnly Property Descr_com() As String
			Get
				Return "Descr_com"
			End Get
		End Property

		Public ReadOnly Property Padrao_com() As String
			Get
				Return "Padrao_com"
			End Get
		End Property

		Public ReadOnly Property DataCad_com() As String
			Get
				Return "DataCad_com"
			End Get
		End Property

		Public ReadOnly Property UsrCad_com() As String
			Get
				Return "UsrCad_com"
			End Get
		End Property

		Public ReadOnly Property ValidarTotComissao_com() As String
			Get
				Return "ValidarTotComissao_com"
			End Get
		End Property

		Public ReadOnly Property Num_com() As String
			Get
				Return "Num_com"
			End Get
		End Property

		Public ReadOnly Property NumCfc_com() As String
			Get
				Return "NumCfc_com"
			End Get
		End Property

		Public ReadOnly Property DataInicio_com() As String
			Get
				Return "DataInicio_com"
			End Get
		End Property

		Public ReadOnly Property DataTermino_com() As String
			Get
				Return "DataTermino_com"
			End Get
		End Property

		Public ReadOnly Property AtInat_com() As String
			Get
				Return "AtInat_com"
			End Get
		End Property

		Public ReadOnly Property FaixaInicial_com() As String
			Get
				Return "FaixaInicial_com"
			End Get
		End Property

		Public ReadOnly Property FaixaFinal_com() As String
			Get
				Return "FaixaFinal_com"
			End Get
		End Property

		Public ReadOnly Property Excepcional_com() As String
			Get
				Return "Excepcional_com"
			End Get
		End Property

		Public ReadOnly Property BloquearBonificacao_com() As String
			Get
				Return "BloquearBonificacao_com"
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' Column names used for null checks, the WHERE and aggregate builders and join keys. Each
	''' value equals the parameter name without its @ prefix, which GetInsertCommand relies on when
	''' it derives column names.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const Descr_com As String = "Descr_com"
		Public Const Padrao_com As String = "Padrao_com"
		Public Const DataCad_com As String = "DataCad_com"
		Public Const UsrCad_com As String = "UsrCad_com"
		Public Const ValidarTotComissao_com As String = "ValidarTotComissao_com"
		Public Const Num_com As String = "Num_com"
		Public Const NumCfc_com As String = "NumCfc_com"
		Public Const DataInicio_com As String = "DataInicio_com"
		Public Const DataTermino_com As String = "DataTermino_com"
		Public Const AtInat_com As String = "AtInat_com"
		Public Const FaixaInicial_com As String = "FaixaInicial_com"
		Public Const FaixaFinal_com As String = "FaixaFinal_com"
		Public Const Excepcional_com As String = "Excepcional_com"
		Public Const BloquearBonificacao_com As String = "BloquearBonificacao_com"
	End Class

	''' <summary>
	''' Every property read calls CriaADODBAParameter again, so each command assembled above appends
	''' parameters obtained from separate calls. The names carry the @ prefix that GetInsertCommand
	''' strips.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 
	
		Public Shared ReadOnly Property Descr_com As Parameter
			Get
				' Lengths are declared only for the two VarChar columns, 50 here and 8 for
				' UsrCad_com. The fixed-size types pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_com", SqlDbType.VarChar, 50) 
			End Get
		End Property

		Public Shared ReadOnly Property Padrao_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Padrao_com", SqlDbType.TinyInt, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_com", SqlDbType.DateTime, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_com", SqlDbType.VarChar, 8) 
			End Get
		End Property

		Public Shared ReadOnly Property ValidarTotComissao_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValidarTotComissao_com", SqlDbType.TinyInt, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property Num_com As Parameter
			Get
				' An Int parameter. GetInsertCommand switches it to output after fetching it by
				' this name from the command.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_com", SqlDbType.Int, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property NumCfc_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCfc_com", SqlDbType.Int, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property DataInicio_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_com", SqlDbType.DateTime, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property DataTermino_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_com", SqlDbType.DateTime, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_com", SqlDbType.TinyInt, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property FaixaInicial_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FaixaInicial_com", SqlDbType.SmallInt, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property FaixaFinal_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FaixaFinal_com", SqlDbType.SmallInt, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property Excepcional_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Excepcional_com", SqlDbType.TinyInt, 0) 
			End Get
		End Property

		Public Shared ReadOnly Property BloquearBonificacao_com As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@BloquearBonificacao_com", SqlDbType.TinyInt, 0) 
			End Get
		End Property

	End Class	
End Class
