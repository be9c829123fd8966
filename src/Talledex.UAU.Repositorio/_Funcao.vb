' Maps the Funcao table onto an ADO-recordset entity built on SqlClientEntity. The constructor
' sets QuerySource, and the SELECT, INSERT and DELETE text and each where registration in the
' class read that name. Typed properties read and write the current row through GetField, while
' the s_ properties turn SQL null into an empty string and back. The Where, Aggregate and Joins
' objects are created lazily on first read and push conditions into the shared base Query, so that
' state builds up until reset. The FuncaoInfo methods check required values first, then copy
' between the info object and the current row, or hand the object to the base Insert, Alter and
' Delete.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Info
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Imports System.Text

Imports Talledex.UAU.Entidades
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so callers use it through a derived type. LoadByPrimaryKey,
''' GetDeleteCommand, GetPrimaryKeyFields and the Delete overloads all treat Num_Func as the single
''' key column, and they must agree if the key ever changes.
''' </summary>
Public MustInherit Class _Funcao
	Inherits SqlClientEntity

		''' <summary>
		''' QuerySource must be set here before any load or command is built, because LoadAll,
		''' LoadByPrimaryKey, the command builders and each where parameter read it. The same text
		''' also appears as a literal in every JoinCondition that TearOffJoinParameter creates, so a
		''' table rename has to change both places.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "Funcao"
		End Sub

		''' <summary>
		''' Passes straight to the base. The FuncaoInfo overload further down is the one that
		''' validates the data and fills the new row.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Builds the text from QuerySource alone and passes a Nothing dictionary, because this
		''' statement has no placeholders. The Boolean result is whatever LoadFromSql reports.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			Dim parametros As ListDictionary = Nothing
			
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
			
		End Function

		Public Overridable Function LoadByPrimaryKey(ByVal Num_Func As Int32) As Boolean

			Dim parametros As ListDictionary = New ListDictionary()
			Dim sqlWhere As String = ""
			
			' The dictionary key is the parameter object returned by this read of
			' Parameters.Num_Func, and the value is the caller's Int32. For example,
			' LoadByPrimaryKey(42) pairs @Num_Func with 42.
			parametros.Add(_Funcao.Parameters.Num_Func, Num_Func)

			Dim _paramDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros) 
			Dim sqlFrom As String = "SELECT * FROM [" + Me.QuerySource + "] WHERE " 
			Dim sqlCommand As String = _paramDeclaration + sqlFrom

			' MyClass binds the call to the implementation this class sees, so an override of
			' GetWherePrimaryKey in a derived class does not change the WHERE text built here.
			' GetDeleteCommand uses the same binding.
			sqlWhere = MyClass.GetWherePrimaryKey() 

			Dim sqlAll As String = sqlCommand + sqlWhere
			
			Return MyBase.LoadFromSql(sqlAll, parametros, CommandTypeEnum.adCmdText)
			
		End Function

		''' <summary>
		''' The Static local lives as long as this entity instance. The first call creates one
		''' FuncaoColumnNames, and every later call on the same instance returns that same object,
		''' because nothing resets ts.
		''' </summary>
		Public Function ColumnNamesCOM() As FuncaoColumnNames
			Static ts As FuncaoColumnNames
			If ts Is Nothing Then
				ts = New FuncaoColumnNames()
			End If
			Return ts
		End Function

		#Region "ColumnNames"
		#Region "ColumnNames Class"
''' <summary>
''' Marked ComClass so COM clients receive the column names as read-only properties. ColumnNames
''' below holds the same strings as constants but is hidden from COM. Each property returns its own
''' name, so the two lists must be kept in step when a column is added or renamed.
''' </summary>
<ComClass()> Public Class FuncaoColumnNames
			Public ReadOnly Property Num_Func() As String
				Get
					Return "Num_Func"
				End Get
			End Property
			Public ReadOnly Property Descricao_Func() As String
				Get
					Return "Descricao_Func"
				End Get
			End Property
			Public ReadOnly Property CodCbo_Func() As String
				Get
					Return "CodCbo_Func"
				End Get
			End Property
			Public ReadOnly Property CodIRRF_Func() As String
				Get
					Return "CodIRRF_Func"
				End Get
			End Property
			Public ReadOnly Property Gerencia_Func() As String
				Get
					Return "Gerencia_Func"
				End Get
			End Property
			Public ReadOnly Property PorcSat_Func() As String
				Get
					Return "PorcSat_Func"
				End Get
			End Property
			Public ReadOnly Property Anexos_Func() As String
				Get
					Return "Anexos_Func"
				End Get
			End Property
			Public ReadOnly Property SalBase_Func() As String
				Get
					Return "SalBase_Func"
				End Get
			End Property
			Public ReadOnly Property UsrCad_Func() As String
				Get
					Return "UsrCad_Func"
				End Get
			End Property
			Public ReadOnly Property DataCad_Func() As String
				Get
					Return "DataCad_Func"
				End Get
			End Property
			Public ReadOnly Property UsrAlt_Func() As String
				Get
					Return "UsrAlt_Func"
				End Get
			End Property
			Public ReadOnly Property DataAlt_Func() As String
				Get
					Return "DataAlt_Func"
				End Get
			End Property
			Public ReadOnly Property AtInat_Func() As String
				Get
					Return "AtInat_Func"
				End Get
			End Property
End Class
		#End Region	

		''' <summary>
		''' Constant column names used throughout the class for recordset access and as keys for
		''' where, aggregate and join conditions. Each value must match the table's column name
		''' exactly, and it equals the matching Parameters name without its leading @, which is what
		''' GetInsertCommand and AddJoinCondition rely on when they strip the @.
		''' </summary>
		<ComVisible(False)> Public Class ColumnNames
			
				''' <summary>
				''' Num_Func is the one name returned by GetPrimaryKeyFields.
				''' </summary>
				Public Const Num_Func As String = "Num_Func"
				Public Const Descricao_Func As String = "Descricao_Func"
				Public Const CodCbo_Func As String = "CodCbo_Func"
				Public Const CodIRRF_Func As String = "CodIRRF_Func"
				Public Const Gerencia_Func As String = "Gerencia_Func"
				Public Const PorcSat_Func As String = "PorcSat_Func"
				Public Const Anexos_Func As String = "Anexos_Func"
				Public Const SalBase_Func As String = "SalBase_Func"
				Public Const UsrCad_Func As String = "UsrCad_Func"
				Public Const DataCad_Func As String = "DataCad_Func"
				Public Const UsrAlt_Func As String = "UsrAlt_Func"
				Public Const DataAlt_Func As String = "DataAlt_Func"
				Public Const AtInat_Func As String = "AtInat_Func"

		End Class
		#End Region	

		#Region "Properties" 
''' <summary>
''' Each property calls CriaADODBAParameter on every read, so nothing is cached here and each
''' command or condition gets whatever that call returns. The VarChar sizes 100, 10, 4 and 8 are the
''' lengths passed for the text columns, and 0 is passed for fixed-size types such as Int, TinyInt
''' and DateTime.
''' </summary>
<ComVisible(False)>	Public Class Parameters 
			
			''' <summary>
			''' This is the key parameter. LoadByPrimaryKey and GetDeleteCommand use it alone, and
			''' CreateParameters appends it first.
			''' </summary>
			Public Shared ReadOnly Property Num_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Num_Func", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Descricao_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Func", SqlDbType.VarChar, 100)
				End Get
			End Property

			Public Shared ReadOnly Property CodCbo_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodCbo_Func", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property CodIRRF_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodIRRF_Func", SqlDbType.VarChar, 4)
				End Get
			End Property

			Public Shared ReadOnly Property Gerencia_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Gerencia_Func", SqlDbType.TinyInt, 0)
				End Get
			End Property

			''' <summary>
			''' PorcSat_Func and SalBase_Func pass an ADO DataTypeEnum value instead of a SqlDbType,
			''' plus 18 and a fourth Short argument of 6. They back the Double properties
			''' PorcSat_Func and SalBase_Func below.
			''' </summary>
			Public Shared ReadOnly Property PorcSat_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@PorcSat_Func", DataTypeEnum.adDouble, 18, CType(6, Short))
				End Get
			End Property

			Public Shared ReadOnly Property Anexos_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Func", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property SalBase_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@SalBase_Func", DataTypeEnum.adDouble, 18, CType(6, Short))
				End Get
			End Property

			Public Shared ReadOnly Property UsrCad_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Func", SqlDbType.VarChar, 8)
				End Get
			End Property

			''' <summary>
			''' DataCad_Func and DataAlt_Func pass size 0 like the other fixed-size types and back
			''' the Date properties below.
			''' </summary>
			Public Shared ReadOnly Property DataCad_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Func", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property UsrAlt_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Func", SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property DataAlt_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Func", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property AtInat_Func As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AtInat_Func", SqlDbType.TinyInt, 0)
				End Get
			End Property

		End Class
		#End Region	

		#Region "ColumnProperties"
		''' <summary>
		''' Each typed property works on the recordset's current row. It hands GetField both the
		''' slot cached in fields and the column name, then converts with the matching Get or Set
		''' helper. What a getter returns for a null column comes from those base helpers. Where a
		''' column may be null, check IsColumnNull first, as GetInfoData does, or use the s_
		''' variant.
		''' </summary>
		Public Overridable Property Num_Func As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_Func, ColumnNames.Num_Func))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.Num_Func, ColumnNames.Num_Func), Value)
			End Set
		End Property
		Public Overridable Property Descricao_Func As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Descricao_Func, ColumnNames.Descricao_Func))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Descricao_Func, ColumnNames.Descricao_Func), Value)
			End Set
		End Property
		Public Overridable Property CodCbo_Func As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodCbo_Func, ColumnNames.CodCbo_Func))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodCbo_Func, ColumnNames.CodCbo_Func), Value)
			End Set
		End Property
		Public Overridable Property CodIRRF_Func As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodIRRF_Func, ColumnNames.CodIRRF_Func))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodIRRF_Func, ColumnNames.CodIRRF_Func), Value)
			End Set
		End Property
		''' <summary>
		''' Gerencia_Func, Anexos_Func and AtInat_Func are TinyInt columns held as Byte, so only
		''' values from 0 to 255 can be assigned through these properties.
		''' </summary>
		Public Overridable Property Gerencia_Func As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Gerencia_Func, ColumnNames.Gerencia_Func))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Gerencia_Func, ColumnNames.Gerencia_Func), Value)
			End Set
		End Property
		Public Overridable Property PorcSat_Func As Double
			Get
				' PorcSat_Func and SalBase_Func are Double on this side, and their parameters are
				' built with adDouble, so the same type carries the value into the generated
				' commands.
				Return MyBase.GetDouble(MyBase.GetField(fields.PorcSat_Func, ColumnNames.PorcSat_Func))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.PorcSat_Func, ColumnNames.PorcSat_Func), Value)
			End Set
		End Property
		Public Overridable Property Anexos_Func As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Func, ColumnNames.Anexos_Func))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Anexos_Func, ColumnNames.Anexos_Func), Value)
			End Set
		End Property
		Public Overridable Property SalBase_Func As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.SalBase_Func, ColumnNames.SalBase_Func))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.SalBase_Func, ColumnNames.SalBase_Func), Value)
			End Set
		End Property
		Public Overridable Property UsrCad_Func As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Func, ColumnNames.UsrCad_Func))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_Func, ColumnNames.UsrCad_Func), Value)
			End Set
		End Property
		''' <summary>
		''' DataCad_Func and DataAlt_Func are VB Date values. The default Date is what
		''' ValidaDadosNotNull treats as an unset DataCad_Func on the info object.
		''' </summary>
		Public Overridable Property DataCad_Func As Date
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Func, ColumnNames.DataCad_Func))
			End Get
			Set(ByVal Value As Date)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Func, ColumnNames.DataCad_Func), Value)
			End Set
		End Property
		Public Overridable Property UsrAlt_Func As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Func, ColumnNames.UsrAlt_Func))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrAlt_Func, ColumnNames.UsrAlt_Func), Value)
			End Set
		End Property
		Public Overridable Property DataAlt_Func As Date
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Func, ColumnNames.DataAlt_Func))
			End Get
			Set(ByVal Value As Date)
				MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Func, ColumnNames.DataAlt_Func), Value)
			End Set
		End Property
		Public Overridable Property AtInat_Func As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.AtInat_Func, ColumnNames.AtInat_Func))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.AtInat_Func, ColumnNames.AtInat_Func), Value)
			End Set
		End Property
		#End Region
		
		#Region "String Properties" 

		''' <summary>
		''' The s_ properties give a string view in which SQL null and the empty string are the same
		''' value. The getter returns String.Empty for a null column, and the setter turns
		''' String.Empty into null. VB string equality treats Nothing as empty, so assigning Nothing
		''' also stores null. Any other text goes through the matching SetXAsString helper and then
		''' the typed property. For example, s_Num_Func = "15" ends in Num_Func = 15.
		''' </summary>
		Public Overridable Property s_Num_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Func, ColumnNames.Num_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Num_Func)
				Else
					' Goes through the Overridable typed property instead of the field, so an
					' override of Num_Func in a derived class also sees writes made through the
					' string view.
					Me.Num_Func = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Descricao_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.Descricao_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Func, ColumnNames.Descricao_Func))
			End Get

			Set(ByVal Value As String)
				' Under the empty-string rule, a stored empty string cannot be written through
				' s_Descricao_Func. Writing "" gives null, and reading null gives "" back.
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Descricao_Func)
				Else
					Me.Descricao_Func = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodCbo_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.CodCbo_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCbo_Func, ColumnNames.CodCbo_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.CodCbo_Func)
				Else
					Me.CodCbo_Func = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodIRRF_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.CodIRRF_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIRRF_Func, ColumnNames.CodIRRF_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.CodIRRF_Func)
				Else
					Me.CodIRRF_Func = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Gerencia_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.Gerencia_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Gerencia_Func, ColumnNames.Gerencia_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Gerencia_Func)
				Else
					Me.Gerencia_Func = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' For the Double columns, the text is parsed by SetDoubleAsString and formatted by
		''' GetDoubleAsString. The accepted format, including the decimal separator, is whatever
		''' those base helpers use.
		''' </summary>
		Public Overridable Property s_PorcSat_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.PorcSat_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSat_Func, ColumnNames.PorcSat_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.PorcSat_Func)
				Else
					Me.PorcSat_Func = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Anexos_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Func, ColumnNames.Anexos_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Anexos_Func)
				Else
					Me.Anexos_Func = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_SalBase_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.SalBase_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.SalBase_Func, ColumnNames.SalBase_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.SalBase_Func)
				Else
					Me.SalBase_Func = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Func, ColumnNames.UsrCad_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_Func)
				Else
					Me.UsrCad_Func = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Date text goes through SetDateTimeAsString and GetDateTimeAsString in the same way, and
		''' "" clears the column to null.
		''' </summary>
		Public Overridable Property s_DataCad_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Func, ColumnNames.DataCad_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_Func)
				Else
					Me.DataCad_Func = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrAlt_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrAlt_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Func, ColumnNames.UsrAlt_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.UsrAlt_Func)
				Else
					Me.UsrAlt_Func = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataAlt_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.DataAlt_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Func, ColumnNames.DataAlt_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataAlt_Func)
				Else
					Me.DataAlt_Func = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_AtInat_Func As String
			Get
				If Me.IsColumnNull(ColumnNames.AtInat_Func) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_Func, ColumnNames.AtInat_Func))
			End Get

			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.AtInat_Func)
				Else
					Me.AtInat_Func = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property


		#End Region	

		#Region "Where Clause" 
    ''' <summary>
    ''' Holds one cached WhereParameter per column for the entity passed in. A column's first read
    ''' goes through TearOff, which registers a parameter with the entity's Query. Later reads
    ''' return the cached object, so setting a value on Where.Num_Func twice changes one condition
    ''' instead of adding a second.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' Takes the entity as BusinessEntity, so the Query and QuerySource used by the tear-off
        ''' properties are read through that type.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on the first read and kept for the life of this WhereClause. It holds only a
		''' back-reference to the clause.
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
		''' Unlike the cached properties of WhereClause, each read here builds a new WhereParameter
		''' with the Equal operand and registers it under QuerySource. Reading TearOff.Num_Func
		''' twice therefore adds two conditions on Num_Func. Read it directly when a column needs
		''' more than one condition.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Num_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_Func, Parameters.Num_Func, WhereParameter.Operand.Equal)
					' Reaches the entity through the enclosing WhereClause's private _entity,
					' which a nested class is allowed to read. The parameter is registered before
					' it is returned to the caller.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Descricao_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Descricao_Func, Parameters.Descricao_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodCbo_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodCbo_Func, Parameters.CodCbo_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodIRRF_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodIRRF_Func, Parameters.CodIRRF_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Gerencia_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Gerencia_Func, Parameters.Gerencia_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property PorcSat_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.PorcSat_Func, Parameters.PorcSat_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Anexos_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Anexos_Func, Parameters.Anexos_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property SalBase_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.SalBase_Func, Parameters.SalBase_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Func, Parameters.UsrCad_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_Func, Parameters.DataCad_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Func, Parameters.UsrAlt_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAlt_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Func, Parameters.DataAlt_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property AtInat_Func() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.AtInat_Func, Parameters.AtInat_Func, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			Private _clause As WhereClause
		End Class
		
		''' <summary>
		''' Fills _Num_Func_W from TearOff on the first read only, so a single parameter is
		''' registered per column until WhereClauseReset. Every cached where property below follows
		''' this pattern.
		''' </summary>
		Public ReadOnly Property Num_Func() As WhereParameter 
			Get
				If Me._Num_Func_W Is Nothing Then
					Me._Num_Func_W = TearOff.Num_Func
				End If
				Return Me._Num_Func_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Func() As WhereParameter 
			Get
				If Me._Descricao_Func_W Is Nothing Then
					Me._Descricao_Func_W = TearOff.Descricao_Func
				End If
				Return Me._Descricao_Func_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_Func() As WhereParameter 
			Get
				If Me._CodCbo_Func_W Is Nothing Then
					Me._CodCbo_Func_W = TearOff.CodCbo_Func
				End If
				Return Me._CodCbo_Func_W
			End Get
		End Property

		Public ReadOnly Property CodIRRF_Func() As WhereParameter 
			Get
				If Me._CodIRRF_Func_W Is Nothing Then
					Me._CodIRRF_Func_W = TearOff.CodIRRF_Func
				End If
				Return Me._CodIRRF_Func_W
			End Get
		End Property

		Public ReadOnly Property Gerencia_Func() As WhereParameter 
			Get
				If Me._Gerencia_Func_W Is Nothing Then
					Me._Gerencia_Func_W = TearOff.Gerencia_Func
				End If
				Return Me._Gerencia_Func_W
			End Get
		End Property

		Public ReadOnly Property PorcSat_Func() As WhereParameter 
			Get
				If Me._PorcSat_Func_W Is Nothing Then
					Me._PorcSat_Func_W = TearOff.PorcSat_Func
				End If
				Return Me._PorcSat_Func_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Func() As WhereParameter 
			Get
				If Me._Anexos_Func_W Is Nothing Then
					Me._Anexos_Func_W = TearOff.Anexos_Func
				End If
				Return Me._Anexos_Func_W
			End Get
		End Property

		Public ReadOnly Property SalBase_Func() As WhereParameter 
			Get
				If Me._SalBase_Func_W Is Nothing Then
					Me._SalBase_Func_W = TearOff.SalBase_Func
				End If
				Return Me._SalBase_Func_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Func() As WhereParameter 
			Get
				If Me._UsrCad_Func_W Is Nothing Then
					Me._UsrCad_Func_W = TearOff.UsrCad_Func
				End If
				Return Me._UsrCad_Func_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Func() As WhereParameter 
			Get
				If Me._DataCad_Func_W Is Nothing Then
					Me._DataCad_Func_W = TearOff.DataCad_Func
				End If
				Return Me._DataCad_Func_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Func() As WhereParameter 
			Get
				If Me._UsrAlt_Func_W Is Nothing Then
					Me._UsrAlt_Func_W = TearOff.UsrAlt_Func
				End If
				Return Me._UsrAlt_Func_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Func() As WhereParameter 
			Get
				If Me._DataAlt_Func_W Is Nothing Then
					Me._DataAlt_Func_W = TearOff.DataAlt_Func
				End If
				Return Me._DataAlt_Func_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Func() As WhereParameter 
			Get
				If Me._AtInat_Func_W Is Nothing Then
					Me._AtInat_Func_W = TearOff.AtInat_Func
				End If
				Return Me._AtInat_Func_W
			End Get
		End Property

		''' <summary>
		''' Cached where parameters, one per column. Nothing means this clause has registered no
		''' condition for that column since the last reset.
		''' </summary>
		Private _Num_Func_W As WhereParameter = Nothing
		Private _Descricao_Func_W As WhereParameter = Nothing
		Private _CodCbo_Func_W As WhereParameter = Nothing
		Private _CodIRRF_Func_W As WhereParameter = Nothing
		Private _Gerencia_Func_W As WhereParameter = Nothing
		Private _PorcSat_Func_W As WhereParameter = Nothing
		Private _Anexos_Func_W As WhereParameter = Nothing
		Private _SalBase_Func_W As WhereParameter = Nothing
		Private _UsrCad_Func_W As WhereParameter = Nothing
		Private _DataCad_Func_W As WhereParameter = Nothing
		Private _UsrAlt_Func_W As WhereParameter = Nothing
		Private _DataAlt_Func_W As WhereParameter = Nothing
		Private _AtInat_Func_W As WhereParameter = Nothing

			''' <summary>
			''' Clearing the caches and flushing the query belong together. A flush alone would
			''' leave the caches returning parameters registered before the flush. Clearing alone
			''' would leave the old conditions in the query while the next read registers new ones.
			''' </summary>
			Public Sub WhereClauseReset()

			_Num_Func_W = Nothing
			_Descricao_Func_W = Nothing
			_CodCbo_Func_W = Nothing
			_CodIRRF_Func_W = Nothing
			_Gerencia_Func_W = Nothing
			_PorcSat_Func_W = Nothing
			_Anexos_Func_W = Nothing
			_SalBase_Func_W = Nothing
			_UsrCad_Func_W = Nothing
			_DataCad_Func_W = Nothing
			_UsrAlt_Func_W = Nothing
			_DataAlt_Func_W = Nothing
			_AtInat_Func_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
    ''' <summary>
    ''' Set once by the constructor. It is the entity whose Query receives every parameter this
    ''' clause creates.
    ''' </summary>
    Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Built on the first read with Me as its entity and kept afterwards, so conditions set through
    ''' Where and their caches persist until WhereClauseReset is called.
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
    ''' Mirrors WhereClause for aggregates. The cached properties register one AggregateParameter
    ''' per column with Query.AddAggregateParameter on first read, while TearOff reads register a
    ''' new one each time. Unlike the where path, no QuerySource is passed with the parameter.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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
		''' Each read builds an AggregateParameter from the column name and its Parameters entry and
		''' adds it to the query, so reading the same column twice here adds it twice.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' The constructor call takes only the column name and the parameter. No operand or
			''' table name is given, in contrast to the where and join paths.
			''' </summary>
			Public ReadOnly Property Num_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_Func, Parameters.Num_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Descricao_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Func, Parameters.Descricao_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodCbo_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodCbo_Func, Parameters.CodCbo_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodIRRF_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodIRRF_Func, Parameters.CodIRRF_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Gerencia_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Gerencia_Func, Parameters.Gerencia_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property PorcSat_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.PorcSat_Func, Parameters.PorcSat_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Anexos_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Func, Parameters.Anexos_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property SalBase_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.SalBase_Func, Parameters.SalBase_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Func, Parameters.UsrCad_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Func, Parameters.DataCad_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Func, Parameters.UsrAlt_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAlt_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Func, Parameters.DataAlt_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property AtInat_Func() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_Func, Parameters.AtInat_Func)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
		
		''' <summary>
		''' The first read registers through TearOff and caches the result. Later reads return the
		''' same AggregateParameter without adding to the query again.
		''' </summary>
		Public ReadOnly Property Num_Func() As AggregateParameter 
			Get
				If Me._Num_Func_W Is Nothing Then
					Me._Num_Func_W = TearOff.Num_Func
				End If
				Return Me._Num_Func_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Func() As AggregateParameter 
			Get
				If Me._Descricao_Func_W Is Nothing Then
					Me._Descricao_Func_W = TearOff.Descricao_Func
				End If
				Return Me._Descricao_Func_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_Func() As AggregateParameter 
			Get
				If Me._CodCbo_Func_W Is Nothing Then
					Me._CodCbo_Func_W = TearOff.CodCbo_Func
				End If
				Return Me._CodCbo_Func_W
			End Get
		End Property

		Public ReadOnly Property CodIRRF_Func() As AggregateParameter 
			Get
				If Me._CodIRRF_Func_W Is Nothing Then
					Me._CodIRRF_Func_W = TearOff.CodIRRF_Func
				End If
				Return Me._CodIRRF_Func_W
			End Get
		End Property

		Public ReadOnly Property Gerencia_Func() As AggregateParameter 
			Get
				If Me._Gerencia_Func_W Is Nothing Then
					Me._Gerencia_Func_W = TearOff.Gerencia_Func
				End If
				Return Me._Gerencia_Func_W
			End Get
		End Property

		Public ReadOnly Property PorcSat_Func() As AggregateParameter 
			Get
				If Me._PorcSat_Func_W Is Nothing Then
					Me._PorcSat_Func_W = TearOff.PorcSat_Func
				End If
				Return Me._PorcSat_Func_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Func() As AggregateParameter 
			Get
				If Me._Anexos_Func_W Is Nothing Then
					Me._Anexos_Func_W = TearOff.Anexos_Func
				End If
				Return Me._Anexos_Func_W
			End Get
		End Property

		Public ReadOnly Property SalBase_Func() As AggregateParameter 
			Get
				If Me._SalBase_Func_W Is Nothing Then
					Me._SalBase_Func_W = TearOff.SalBase_Func
				End If
				Return Me._SalBase_Func_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Func() As AggregateParameter 
			Get
				If Me._UsrCad_Func_W Is Nothing Then
					Me._UsrCad_Func_W = TearOff.UsrCad_Func
				End If
				Return Me._UsrCad_Func_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Func() As AggregateParameter 
			Get
				If Me._DataCad_Func_W Is Nothing Then
					Me._DataCad_Func_W = TearOff.DataCad_Func
				End If
				Return Me._DataCad_Func_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Func() As AggregateParameter 
			Get
				If Me._UsrAlt_Func_W Is Nothing Then
					Me._UsrAlt_Func_W = TearOff.UsrAlt_Func
				End If
				Return Me._UsrAlt_Func_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Func() As AggregateParameter 
			Get
				If Me._DataAlt_Func_W Is Nothing Then
					Me._DataAlt_Func_W = TearOff.DataAlt_Func
				End If
				Return Me._DataAlt_Func_W
			End Get
		End Property

		Public ReadOnly Property AtInat_Func() As AggregateParameter 
			Get
				If Me._AtInat_Func_W Is Nothing Then
					Me._AtInat_Func_W = TearOff.AtInat_Func
				End If
				Return Me._AtInat_Func_W
			End Get
		End Property

		''' <summary>
		''' These reuse the _W suffix of the where caches but hold AggregateParameter objects, as
		''' separate fields of AggregateClause.
		''' </summary>
		Private _Num_Func_W As AggregateParameter = Nothing
		Private _Descricao_Func_W As AggregateParameter = Nothing
		Private _CodCbo_Func_W As AggregateParameter = Nothing
		Private _CodIRRF_Func_W As AggregateParameter = Nothing
		Private _Gerencia_Func_W As AggregateParameter = Nothing
		Private _PorcSat_Func_W As AggregateParameter = Nothing
		Private _Anexos_Func_W As AggregateParameter = Nothing
		Private _SalBase_Func_W As AggregateParameter = Nothing
		Private _UsrCad_Func_W As AggregateParameter = Nothing
		Private _DataCad_Func_W As AggregateParameter = Nothing
		Private _UsrAlt_Func_W As AggregateParameter = Nothing
		Private _DataAlt_Func_W As AggregateParameter = Nothing
		Private _AtInat_Func_W As AggregateParameter = Nothing

			''' <summary>
			''' Like WhereClauseReset, this drops each cached aggregate parameter and then flushes
			''' the query's aggregate list, so the next read of a column starts a fresh
			''' registration.
			''' </summary>
			Public Sub AggregateClauseReset()

		_Num_Func_W = Nothing
		_Descricao_Func_W = Nothing
		_CodCbo_Func_W = Nothing
		_CodIRRF_Func_W = Nothing
		_Gerencia_Func_W = Nothing
		_PorcSat_Func_W = Nothing
		_Anexos_Func_W = Nothing
		_SalBase_Func_W = Nothing
		_UsrCad_Func_W = Nothing
		_DataCad_Func_W = Nothing
		_UsrAlt_Func_W = Nothing
		_DataAlt_Func_W = Nothing
		_AtInat_Func_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
    Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Built once per entity on first read, with Me as the entity whose Query receives the
    ''' aggregate parameters.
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
	''' Builds a positional INSERT. CreateParameters appends the 13 column parameters, and the loop
	''' turns each name into a bracketed column and a ? marker in the same order. With only Num_Func
	''' and Descricao_Func, the text would be INSERT INTO [Funcao] ([Num_Func],[Descricao_Func])
	''' VALUES (?,?). Since ? markers bind by position, the column list and the values line up
	''' because both come from this single loop.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command
		Dim sbInsertKeys As New System.Text.StringBuilder
		Dim sbInsertParams As New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Must run before the loop, because the loop reads the column names from cmd.Parameters.
		CreateParameters(cmd)

  		' Replace strips every @ from the name, so @Num_Func becomes Num_Func. Each pass leaves a
  		' trailing comma in both builders.
  		For Each param As UAUADODB.Parameter In cmd.Parameters
				sbInsertKeys.Append("[")
				sbInsertKeys.Append(param.Name.Replace("@", ""))
				sbInsertKeys.Append("],")

				sbInsertParams.Append("?,")
  
		Next
		' ToString(0, Length - 1) drops the last comma from each builder. That needs at least one
		' parameter, since an empty builder would ask for length -1. CreateParameters appends 13,
		' so the empty case cannot arise here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbInsertKeys.ToString(0, sbInsertKeys.Length - 1), sbInsertParams.ToString(0, sbInsertParams.Length - 1))

			Return cmd
	End Function
	
	''' <summary>
	''' Uses the same 13 parameters in the same order as the insert. The statement text is left to
	''' GetSQLUpdate, which receives the filled collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
			
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' Called after CreateParameters because GetSQLUpdate builds the text from the collection
		' passed in.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
	
	''' <summary>
	''' Appends only the key parameter, then builds the declaration from CriaDeclaracaoParametros,
	''' followed by the DELETE and the key condition. This is the same shape LoadByPrimaryKey uses
	''' for its SELECT.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sbInsertKeys As New System.Text.StringBuilder
		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Num_Func)
		' This line assigns the text, and the next line appends to it. Swapping the two lines
		' would overwrite the DELETE with the bare declaration.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyClass.GetWherePrimaryKey()
			Return cmd
	End Function
	
	''' <summary>
	''' The append order sets the column order of the INSERT and the order GetSQLUpdate receives. A
	''' new column needs a line here, a Parameters entry, a ColumnNames constant and a MyFields slot
	''' to be handled like the others.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Num_Func)
		cmd.Parameters.Append(Parameters.Descricao_Func)
		cmd.Parameters.Append(Parameters.CodCbo_Func)
		cmd.Parameters.Append(Parameters.CodIRRF_Func)
		cmd.Parameters.Append(Parameters.Gerencia_Func)
		cmd.Parameters.Append(Parameters.PorcSat_Func)
		cmd.Parameters.Append(Parameters.Anexos_Func)
		cmd.Parameters.Append(Parameters.SalBase_Func)
		cmd.Parameters.Append(Parameters.UsrCad_Func)
		cmd.Parameters.Append(Parameters.DataCad_Func)
		cmd.Parameters.Append(Parameters.UsrAlt_Func)
		cmd.Parameters.Append(Parameters.DataAlt_Func)
		cmd.Parameters.Append(Parameters.AtInat_Func)
	End Sub
	
    ''' <summary>
    ''' Returns a one-element array, so the key is Num_Func alone, matching the single value that
    ''' LoadByPrimaryKey, GetDeleteCommand and Delete pass.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){ColumnNames.Num_Func}
    End Function

		#Region "Index"
		''' <summary>
		''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the
		''' cost grows with Index. With RowCount = 5, Index 2 rewinds and steps twice to reach the
		''' third row. Index 7 steps four times, which leaves the cursor on the last row. Index 0 or
		''' a negative value leaves it on the first row. With no rows, any Index only rewinds.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)

			If (Index >= Me.RowCount) Then
					
					Me.Rewind()
					' The bound RowCount - 2 makes the loop run RowCount - 1 times. With one row,
					' 0 To -1 runs no steps, and the cursor stays on that row.
					For i As Integer = 0 To RowCount - 2
						Me.MoveNext()
					Next

					Return
			End If
			
			' Reached only when Index is below RowCount, so a zero or negative value here just
			' rewinds.
			If (Index <= 0) Then
				Me.Rewind()
				Return
			End If
			
			Me.Rewind()
			' The range 0 To Index - 1 runs Index times. Index 1 moves from the first row to the
			' second.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End Sub
	#End Region
	
#Region "Join Clauses"

	''' <summary>
	''' Wraps one JoinParameter from the query's join list and caches a JoinCondition per column of
	''' this table. The conditions themselves live in the JoinParameter's JoinConditions dictionary,
	''' so two wrappers over the same JoinParameter read the same entries even though each has its
	''' own caches.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause
    Public Sub New(ByVal JParameter As JoinParameter)
      Me._joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' Created once per wrapper and bound to the same JoinParameter, so its dictionary checks also
    ''' see conditions added through AddJoinCondition.
    ''' </summary>
    Public ReadOnly Property TearOff() As TearOffJoinParameter
      Get

        If _tearOff Is Nothing Then
          _tearOff = New TearOffJoinParameter(Me._joinparameter)
        End If

        Return _tearOff
      End Get
    End Property
    ''' <summary>
    ''' AddResultColumn and ClearResultColumn pass straight to the wrapped JoinParameter's
    ''' result-column methods for the joined table.
    ''' </summary>
    Public Sub AddResultColumn(ByVal ColumnName As String)
      _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub
    Public Sub ClearResultColumn()
      _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub
    ''' <summary>
    ''' Empties the dictionary and every cached _J field together. Clearing only the dictionary
    ''' would let the cached properties keep returning conditions that are no longer in it.
    ''' </summary>
    Protected Sub ClearJoinConditions()
      _joinparameter.JoinConditions.Clear()
      _Num_Func_J = Nothing
      _Descricao_Func_J = Nothing
      _CodCbo_Func_J = Nothing
      _CodIRRF_Func_J = Nothing
      _Gerencia_Func_J = Nothing
      _PorcSat_Func_J = Nothing
      _Anexos_Func_J = Nothing
      _SalBase_Func_J = Nothing
      _UsrCad_Func_J = Nothing
      _DataCad_Func_J = Nothing
      _UsrAlt_Func_J = Nothing
      _DataAlt_Func_J = Nothing
      _AtInat_Func_J = Nothing
    End Sub
    ''' <summary>
    ''' Builds the condition's column text from the parameter name. With FromJoinClause Nothing,
    ''' Parameters.Num_Func gives Num_Func. With a clause whose JoinedAlias is F2, it gives
    ''' [F2].[Num_Func]. If that key is already in JoinConditions, the existing condition is
    ''' returned and the Operand argument is ignored, so a second call cannot change the first
    ''' call's operator.
    ''' </summary>
    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
      Dim clause As JoinCondition
      Dim ColumnName As String

      If FromJoinClause Is Nothing Then
        ColumnName = ColumnParameter.Name.Replace("@", "")
      Else
        ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
      End If

      If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
        clause = _joinparameter.JoinConditions(ColumnName)
      Else
        ' Passes an empty string and Nothing for the remaining arguments, including the last one,
        ' where the TearOff properties pass the table name.
        clause = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
        _joinparameter.AddJoinCondition(clause)
      End If

      Return clause
    End Function

    ''' <summary>
    ''' Cached after the first read, like the where and aggregate caches. TearOff also checks the
    ''' dictionary for the column name before it adds anything.
    ''' </summary>
    Public ReadOnly Property Num_Func() As JoinCondition
      Get
        If _Num_Func_J Is Nothing Then
            _Num_Func_J = TearOff.Num_Func
        End If
        Return _Num_Func_J
      End Get
    End Property
    Public ReadOnly Property Descricao_Func() As JoinCondition
      Get
        If _Descricao_Func_J Is Nothing Then
            _Descricao_Func_J = TearOff.Descricao_Func
        End If
        Return _Descricao_Func_J
      End Get
    End Property
    Public ReadOnly Property CodCbo_Func() As JoinCondition
      Get
        If _CodCbo_Func_J Is Nothing Then
            _CodCbo_Func_J = TearOff.CodCbo_Func
        End If
        Return _CodCbo_Func_J
      End Get
    End Property
    Public ReadOnly Property CodIRRF_Func() As JoinCondition
      Get
        If _CodIRRF_Func_J Is Nothing Then
            _CodIRRF_Func_J = TearOff.CodIRRF_Func
        End If
        Return _CodIRRF_Func_J
      End Get
    End Property
    Public ReadOnly Property Gerencia_Func() As JoinCondition
      Get
        If _Gerencia_Func_J Is Nothing Then
            _Gerencia_Func_J = TearOff.Gerencia_Func
        End If
        Return _Gerencia_Func_J
      End Get
    End Property
    Public ReadOnly Property PorcSat_Func() As JoinCondition
      Get
        If _PorcSat_Func_J Is Nothing Then
            _PorcSat_Func_J = TearOff.PorcSat_Func
        End If
        Return _PorcSat_Func_J
      End Get
    End Property
    Public ReadOnly Property Anexos_Func() As JoinCondition
      Get
        If _Anexos_Func_J Is Nothing Then
            _Anexos_Func_J = TearOff.Anexos_Func
        End If
        Return _Anexos_Func_J
      End Get
    End Property
    Public ReadOnly Property SalBase_Func() As JoinCondition
      Get
        If _SalBase_Func_J Is Nothing Then
            _SalBase_Func_J = TearOff.SalBase_Func
        End If
        Return _SalBase_Func_J
      End Get
    End Property
    Public ReadOnly Property UsrCad_Func() As JoinCondition
      Get
        If _UsrCad_Func_J Is Nothing Then
            _UsrCad_Func_J = TearOff.UsrCad_Func
        End If
        Return _UsrCad_Func_J
      End Get
    End Property
    Public ReadOnly Property DataCad_Func() As JoinCondition
      Get
        If _DataCad_Func_J Is Nothing Then
            _DataCad_Func_J = TearOff.DataCad_Func
        End If
        Return _DataCad_Func_J
      End Get
    End Property
    Public ReadOnly Property UsrAlt_Func() As JoinCondition
      Get
        If _UsrAlt_Func_J Is Nothing Then
            _UsrAlt_Func_J = TearOff.UsrAlt_Func
        End If
        Return _UsrAlt_Func_J
      End Get
    End Property
    Public ReadOnly Property DataAlt_Func() As JoinCondition
      Get
        If _DataAlt_Func_J Is Nothing Then
            _DataAlt_Func_J = TearOff.DataAlt_Func
        End If
        Return _DataAlt_Func_J
      End Get
    End Property
    Public ReadOnly Property AtInat_Func() As JoinCondition
      Get
        If _AtInat_Func_J Is Nothing Then
            _AtInat_Func_J = TearOff.AtInat_Func
        End If
        Return _AtInat_Func_J
      End Get
    End Property

    ''' <summary>
    ''' Per-wrapper caches. JoinsProxy builds a new wrapper on each indexer read, so these start as
    ''' Nothing each time.
    ''' </summary>
    Private _Num_Func_J As JoinCondition = Nothing
    Private _Descricao_Func_J As JoinCondition = Nothing
    Private _CodCbo_Func_J As JoinCondition = Nothing
    Private _CodIRRF_Func_J As JoinCondition = Nothing
    Private _Gerencia_Func_J As JoinCondition = Nothing
    Private _PorcSat_Func_J As JoinCondition = Nothing
    Private _Anexos_Func_J As JoinCondition = Nothing
    Private _SalBase_Func_J As JoinCondition = Nothing
    Private _UsrCad_Func_J As JoinCondition = Nothing
    Private _DataCad_Func_J As JoinCondition = Nothing
    Private _UsrAlt_Func_J As JoinCondition = Nothing
    Private _DataAlt_Func_J As JoinCondition = Nothing
    Private _AtInat_Func_J As JoinCondition = Nothing

    ''' <summary>
    ''' Each property looks up the plain column name in JoinConditions and returns the entry if
    ''' present. Otherwise it creates an Equal condition with the table name as the last argument
    ''' and adds it. The key Num_Func is the same string AddJoinCondition builds from
    ''' Parameters.Num_Func when FromJoinClause is Nothing, so both paths check for the same entry.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffJoinParameter
      Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
      End Sub

		
     	Public ReadOnly Property Num_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Func) Then
          clause = _clause.JoinConditions(ColumnNames.Num_Func)
        Else
          ' The last argument, Funcao, is the same text the constructor assigns to QuerySource, so
          ' both must change together.
          clause = New JoinCondition(ColumnNames.Num_Func, Parameters.Num_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property Descricao_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_Func) Then
          clause = _clause.JoinConditions(ColumnNames.Descricao_Func)
        Else
          clause = New JoinCondition(ColumnNames.Descricao_Func, Parameters.Descricao_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property CodCbo_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCbo_Func) Then
          clause = _clause.JoinConditions(ColumnNames.CodCbo_Func)
        Else
          clause = New JoinCondition(ColumnNames.CodCbo_Func, Parameters.CodCbo_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property CodIRRF_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIRRF_Func) Then
          clause = _clause.JoinConditions(ColumnNames.CodIRRF_Func)
        Else
          clause = New JoinCondition(ColumnNames.CodIRRF_Func, Parameters.CodIRRF_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property Gerencia_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Gerencia_Func) Then
          clause = _clause.JoinConditions(ColumnNames.Gerencia_Func)
        Else
          clause = New JoinCondition(ColumnNames.Gerencia_Func, Parameters.Gerencia_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property PorcSat_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcSat_Func) Then
          clause = _clause.JoinConditions(ColumnNames.PorcSat_Func)
        Else
          clause = New JoinCondition(ColumnNames.PorcSat_Func, Parameters.PorcSat_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property Anexos_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Func) Then
          clause = _clause.JoinConditions(ColumnNames.Anexos_Func)
        Else
          clause = New JoinCondition(ColumnNames.Anexos_Func, Parameters.Anexos_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property SalBase_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.SalBase_Func) Then
          clause = _clause.JoinConditions(ColumnNames.SalBase_Func)
        Else
          clause = New JoinCondition(ColumnNames.SalBase_Func, Parameters.SalBase_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property UsrCad_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Func) Then
          clause = _clause.JoinConditions(ColumnNames.UsrCad_Func)
        Else
          clause = New JoinCondition(ColumnNames.UsrCad_Func, Parameters.UsrCad_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property DataCad_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Func) Then
          clause = _clause.JoinConditions(ColumnNames.DataCad_Func)
        Else
          clause = New JoinCondition(ColumnNames.DataCad_Func, Parameters.DataCad_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property UsrAlt_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Func) Then
          clause = _clause.JoinConditions(ColumnNames.UsrAlt_Func)
        Else
          clause = New JoinCondition(ColumnNames.UsrAlt_Func, Parameters.UsrAlt_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property DataAlt_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Func) Then
          clause = _clause.JoinConditions(ColumnNames.DataAlt_Func)
        Else
          clause = New JoinCondition(ColumnNames.DataAlt_Func, Parameters.DataAlt_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property

     	Public ReadOnly Property AtInat_Func() As JoinCondition
      Get
        Dim clause As JoinCondition

        If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_Func) Then
          clause = _clause.JoinConditions(ColumnNames.AtInat_Func)
        Else
          clause = New JoinCondition(ColumnNames.AtInat_Func, Parameters.AtInat_Func, "", WhereParameter.Operand.Equal, False, Nothing, "Funcao")
          _clause.AddJoinCondition(clause)
        End If

        Return clause
        
      End Get
    End Property


      Private _clause As JoinParameter
    End Class
	''' <summary>
	''' The shared state of the wrapper. Conditions and result columns are stored in this object,
	''' not in JoinClause.
	''' </summary>
	Private _joinparameter As JoinParameter
    Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Returns a new JoinClause around the stored JoinParameter on each indexer read. The caches of
	''' one returned object are therefore not shared with the next, while conditions stored in the
	''' JoinParameter are. An alias that is not in the list gives Nothing, which callers must check
	''' before use.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
    Get

      If Me.Contains(JoinedAlias) Then
        Return New JoinClause(MyBase.Item(JoinedAlias))
      Else
      	Return Nothing
      End If

    End Get
  End Property
	End Class

	''' <summary>
	''' Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On the first read, creates the proxy and hands it to Query.SetJoins, so the query and this
	''' property share one join list. Later reads return the same proxy without calling SetJoins
	''' again.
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
#End Region

#Region "Validacao e Manutencao"

	''' <summary>
	''' The single entry point for the checks that run before AddNew, Insert and Alter. The bare
	''' Throw in the catch rethrows the exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objFuncaoInfo As FuncaoInfo)
		Try
			ValidaDadosNotNull(objFuncaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_Func As Integer)
	End Sub

	''' <summary>
	''' Collects the names of missing required fields into one comma-separated string and throws
	''' once, so the caller learns every missing field in a single exception. A string counts as
	''' missing only when it is Nothing, so an empty string passes. DataCad_Func counts as missing
	''' when it equals #12:00:00 AM#, which VB reads as the default Date. With Descricao_Func and
	''' DataCad_Func both missing, campos becomes "Descricao_Func,DataCad_Func," with its trailing
	''' comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objFuncaoInfo As FuncaoInfo)
		Dim campos As String = ""
		Try
			If objFuncaoInfo.Descricao_Func Is Nothing Then
				campos += "Descricao_Func,"
			End If
			If objFuncaoInfo.UsrCad_Func Is Nothing Then
				campos += "UsrCad_Func,"
			End If
			If objFuncaoInfo.DataCad_Func = #12:00:00 AM# Then
				campos += "DataCad_Func,"
			End If
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so nothing is added or changed when a required value is missing. When rows
	''' are loaded, it searches for the key and adds a row only if the cursor ends at EOF. If the
	''' key is found, the assignments below overwrite that existing row. With no rows loaded, it
	''' always adds one.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objFuncaoInfo As FuncaoInfo)
		Try
			ValidaDados(objFuncaoInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objFuncaoInfo)
				' DefaultView is cast to RecordsetClass to read EOF, and EOF after
				' FindByPrimaryKey is taken to mean the key is not loaded.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Num_Func, Descricao_Func, UsrCad_Func, DataCad_Func and AtInat_Func are copied as
			' they are. Each other column is set to null when it is null on the info object and
			' copied otherwise, so a null on the info object clears any old value in a reused row.
			Num_Func = objFuncaoInfo.Num_Func
			Descricao_Func = objFuncaoInfo.Descricao_Func
			If objFuncaoInfo.IsColumnNull(objFuncaoInfo.ColumnNames().CodCbo_Func) Then
				MyBase.SetColumnNull(objFuncaoInfo.ColumnNames().CodCbo_Func)
			Else
				CodCbo_Func = objFuncaoInfo.CodCbo_Func
			End If
			If objFuncaoInfo.IsColumnNull(objFuncaoInfo.ColumnNames().CodIRRF_Func) Then
				MyBase.SetColumnNull(objFuncaoInfo.ColumnNames().CodIRRF_Func)
			Else
				CodIRRF_Func = objFuncaoInfo.CodIRRF_Func
			End If
			If objFuncaoInfo.IsColumnNull(objFuncaoInfo.ColumnNames().Gerencia_Func) Then
				MyBase.SetColumnNull(objFuncaoInfo.ColumnNames().Gerencia_Func)
			Else
				Gerencia_Func = objFuncaoInfo.Gerencia_Func
			End If
			If objFuncaoInfo.IsColumnNull(objFuncaoInfo.ColumnNames().PorcSat_Func) Then
				MyBase.SetColumnNull(objFuncaoInfo.ColumnNames().PorcSat_Func)
			Else
				PorcSat_Func = objFuncaoInfo.PorcSat_Func
			End If
			If objFuncaoInfo.IsColumnNull(objFuncaoInfo.ColumnNames().Anexos_Func) Then
				MyBase.SetColumnNull(objFuncaoInfo.ColumnNames().Anexos_Func)
			Else
				Anexos_Func = objFuncaoInfo.Anexos_Func
			End If
			If objFuncaoInfo.IsColumnNull(objFuncaoInfo.ColumnNames().SalBase_Func) Then
				MyBase.SetColumnNull(objFuncaoInfo.ColumnNames().SalBase_Func)
			Else
				SalBase_Func = objFuncaoInfo.SalBase_Func
			End If
			UsrCad_Func = objFuncaoInfo.UsrCad_Func
			DataCad_Func = objFuncaoInfo.DataCad_Func
			If objFuncaoInfo.IsColumnNull(objFuncaoInfo.ColumnNames().UsrAlt_Func) Then
				MyBase.SetColumnNull(objFuncaoInfo.ColumnNames().UsrAlt_Func)
			Else
				UsrAlt_Func = objFuncaoInfo.UsrAlt_Func
			End If
			If objFuncaoInfo.IsColumnNull(objFuncaoInfo.ColumnNames().DataAlt_Func) Then
				MyBase.SetColumnNull(objFuncaoInfo.ColumnNames().DataAlt_Func)
			Else
				DataAlt_Func = objFuncaoInfo.DataAlt_Func
			End If
			' Copied without a null check, so whatever value the info object holds for AtInat_Func
			' is written to the row.
			AtInat_Func = objFuncaoInfo.AtInat_Func
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before the base Insert runs, so an info object missing Descricao_Func, UsrCad_Func
	''' or DataCad_Func never reaches the base.
	''' </summary>
	Public Overloads Sub Insert(ByVal objFuncaoInfo As FuncaoInfo)
		Try
			ValidaDados(objFuncaoInfo)
			MyBase.Insert(objFuncaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Applies the same required-field check as Insert before the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objFuncaoInfo As FuncaoInfo)
		Try
			ValidaDados(objFuncaoInfo)
			MyBase.Alter(objFuncaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in a new FuncaoInfo with only Num_Func set and hands it to the info overload.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_Func As Integer)
		Try
			ValidaDELETE(Num_Func)
			Dim objFuncaoInfo As FuncaoInfo = New FuncaoInfo()
			objFuncaoInfo.Num_Func = Num_Func
			Delete(objFuncaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base first. Then, if rows are loaded, it mirrors the removal in the
	''' local recordset: it saves the cursor position and filter, finds the key, deletes the current
	''' row and accepts that change, then restores the position and filter. When the key is not
	''' loaded, EOF skips the local delete and only the restore runs.
	''' </summary>
	Public Overloads Sub Delete(ByVal objFuncaoInfo As FuncaoInfo)
		Dim objFuncao As Funcao = New Funcao()
		Try
			ValidaDELETE(objFuncaoInfo.Num_Func)
			MyBase.Delete(objFuncaoInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate FuncaoInfo holding only the key is used for the lookup, so
				' FindByPrimaryKey receives just Num_Func.
				Dim objChave As FuncaoInfo = New FuncaoInfo()
				objChave.Num_Func = objFuncaoInfo.Num_Func
				MyBase.FindByPrimaryKey(objChave)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a row was removed, pairing each save with one restore. An
				' exception raised between the two skips the restore.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As FuncaoInfo
		' A new FuncaoInfo is built on each call and filled from the current row.
		Dim objFuncaoInfo As FuncaoInfo = New FuncaoInfo()
		' The copy is skipped when EOF or BOF is true, which for a recordset means it has no
		' current row. In that case the returned info is a new, unfilled FuncaoInfo.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			' Num_Func, Descricao_Func, UsrCad_Func, DataCad_Func and AtInat_Func are copied
			' directly, the same set AddNew writes without a null check. Each other column is
			' copied only when it is not null, so a null leaves the info object's own value for
			' that column untouched.
			objFuncaoInfo.Num_Func = Num_Func
			objFuncaoInfo.Descricao_Func = Descricao_Func
			If Not MyBase.IsColumnNull(ColumnNames.CodCbo_Func) Then
				objFuncaoInfo.CodCbo_Func = CodCbo_Func
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CodIRRF_Func) Then
				objFuncaoInfo.CodIRRF_Func = CodIRRF_Func
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Gerencia_Func) Then
				objFuncaoInfo.Gerencia_Func = Gerencia_Func
			End If
			If Not MyBase.IsColumnNull(ColumnNames.PorcSat_Func) Then
				objFuncaoInfo.PorcSat_Func = PorcSat_Func
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Anexos_Func) Then
				objFuncaoInfo.Anexos_Func = Anexos_Func
			End If
			If Not MyBase.IsColumnNull(ColumnNames.SalBase_Func) Then
				objFuncaoInfo.SalBase_Func = SalBase_Func
			End If
			objFuncaoInfo.UsrCad_Func = UsrCad_Func
			objFuncaoInfo.DataCad_Func = DataCad_Func
			If Not MyBase.IsColumnNull(ColumnNames.UsrAlt_Func) Then
				objFuncaoInfo.UsrAlt_Func = UsrAlt_Func
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataAlt_Func) Then
				objFuncaoInfo.DataAlt_Func = DataAlt_Func
			End If
			objFuncaoInfo.AtInat_Func = AtInat_Func
		End If
		Return objFuncaoInfo
	End Function

#End Region

#Region "Campos" 

		''' <summary>
		''' One MyFields per entity instance. Each typed property passes its slot from here to
		''' GetField together with the column name.
		''' </summary>
		Private fields As MyFields = New MyFields()

		''' <summary>
		''' Holds one ADO Field slot per column, each starting as Nothing. The properties are plain
		''' get and set with no logic, so any filling of the slots happens outside this class.
		''' </summary>
		Private Class MyFields
			Private _Num_Func As UAUADODB.Field
			Private _Descricao_Func As UAUADODB.Field
			Private _CodCbo_Func As UAUADODB.Field
			Private _CodIRRF_Func As UAUADODB.Field
			Private _Gerencia_Func As UAUADODB.Field
			Private _PorcSat_Func As UAUADODB.Field
			Private _Anexos_Func As UAUADODB.Field
			Private _SalBase_Func As UAUADODB.Field
			Private _UsrCad_Func As UAUADODB.Field
			Private _DataCad_Func As UAUADODB.Field
			Private _UsrAlt_Func As UAUADODB.Field
			Private _DataAlt_Func As UAUADODB.Field
			Private _AtInat_Func As UAUADODB.Field

			Public Property Num_Func() As UAUADODB.Field
				Get
					Return _Num_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Num_Func = Value
				End Set
			End Property

			Public Property Descricao_Func() As UAUADODB.Field
				Get
					Return _Descricao_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Descricao_Func = Value
				End Set
			End Property

			Public Property CodCbo_Func() As UAUADODB.Field
				Get
					Return _CodCbo_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CodCbo_Func = Value
				End Set
			End Property

			Public Property CodIRRF_Func() As UAUADODB.Field
				Get
					Return _CodIRRF_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_CodIRRF_Func = Value
				End Set
			End Property

			Public Property Gerencia_Func() As UAUADODB.Field
				Get
					Return _Gerencia_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Gerencia_Func = Value
				End Set
			End Property

			Public Property PorcSat_Func() As UAUADODB.Field
				Get
					Return _PorcSat_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_PorcSat_Func = Value
				End Set
			End Property

			Public Property Anexos_Func() As UAUADODB.Field
				Get
					Return _Anexos_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Anexos_Func = Value
				End Set
			End Property

			Public Property SalBase_Func() As UAUADODB.Field
				Get
					Return _SalBase_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_SalBase_Func = Value
				End Set
			End Property

			Public Property UsrCad_Func() As UAUADODB.Field
				Get
					Return _UsrCad_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_UsrCad_Func = Value
				End Set
			End Property

			Public Property DataCad_Func() As UAUADODB.Field
				Get
					Return _DataCad_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_DataCad_Func = Value
				End Set
			End Property

			Public Property UsrAlt_Func() As UAUADODB.Field
				Get
					Return _UsrAlt_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_UsrAlt_Func = Value
				End Set
			End Property

			Public Property DataAlt_Func() As UAUADODB.Field
				Get
					Return _DataAlt_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_DataAlt_Func = Value
				End Set
			End Property

			Public Property AtInat_Func() As UAUADODB.Field
				Get
					Return _AtInat_Func
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_AtInat_Func = Value
				End Set
			End Property
		End Class

#End Region			

End Class
