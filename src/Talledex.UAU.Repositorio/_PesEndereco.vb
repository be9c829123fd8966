' Column values move between the loaded recordset and callers through GetField, which receives a
' per-column slot from MyFields and a name from ColumnNames. Parameters hands out an ADO parameter
' of the column's SQL type and size wherever a command, condition, aggregate or join needs one.
' Where, Aggregate and Joins are built on first read and register entries on the entity's shared
' Query, so their reset and clear methods must run before the entity is reused for a different
' filter. Info objects pass validation first, then go into the current row or the base class.
' Delete also brings the loaded rows in line afterwards.
Option Explicit On

Imports System
Imports System.Text
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Imports UAUADODB
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' This base entity maps the PesEndereco table, whose key is (CodPes_pend, Tipo_pend). Typed
''' and s_ string accessors work on the current row. Where, Aggregate and Joins build dynamic
''' queries, and the Info overloads carry validation, insert, update and delete.
''' </summary>
Public MustInherit Class _PesEndereco
	Inherits SqlClientEntity
		
		''' <summary>
		''' This constructor is the only place in this class that sets QuerySource, and every later
		''' SQL text, where condition and INSERT target reads it. It must therefore hold the table
		''' name before any load or command method is called. A subclass constructor runs this first
		''' and can replace the value afterwards, which changes every statement built here at once.
		''' </summary>
		Public Sub New() 
			' QuerySource is the table name used in every SQL text built here. LoadAll uses it
			' without brackets; the other queries wrap it in [ ].
			Me.QuerySource = "PesEndereco"
		End Sub

			''' <summary>
			''' The override only defers to the base class, but it matters for subclasses.
			''' AddNew(PesEnderecoInfo) below calls MyBase.AddNew directly. A derived class that
			''' overrides this parameterless method therefore has its override run when callers add
			''' a blank row, but not when a row is added from an Info object.
			''' </summary>
			Public Overrides Sub AddNew()
				MyBase.AddNew()
						End Sub
				
	''' <summary>
	''' Reads every column of every row with no condition. The Boolean from LoadFromSql is handed
	''' straight back, so success means whatever the base class makes it mean.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing
		
		
   		' Passes Nothing as the parameter list, because this query takes no parameters.
   		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
	End Function
		
    ''' <summary>
    ''' Both key parts are required arguments and travel as typed parameters, not as text spliced
    ''' into the SQL, so the values cannot change the shape of the statement. Being Overridable,
    ''' this method can be replaced by a subclass while callers keep the same signature.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPes_pend As Int32, ByVal Tipo_pend As Byte) As Boolean

		' The dictionary pairs each Parameter object from the Parameters class with the caller's
		' value. ListDictionary keeps insertion order, so CriaDeclaracaoParametros and LoadFromSql
		' both receive CodPes_pend first and Tipo_pend second, the same order GetPrimaryKeyFields
		' lists them in.
		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim whereParameters As String = ""
		
		' The keys are added by parameter name, so CriaDeclaracaoParametros can declare them
		' ahead of the SELECT.
		listaParametros.Add(_PesEndereco.Parameters.CodPes_pend, CodPes_pend)
		' Tipo_pend arrives as a Byte, so its value lies in 0 to 255, the range of the TinyInt
		' parameter it is paired with here.
		listaParametros.Add(_PesEndereco.Parameters.Tipo_pend, Tipo_pend)

		 ' The declaration text is built from the dictionary alone, before any SQL is appended, so
		 ' it sits at the very start of the command text, ahead of the SELECT and the key
		 ' condition.
		 Dim SQLParameter As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		 ' SQLParameter ends with "WHERE " at this point, because whereParameters is still
		 ' empty here. The key condition is filled in on the next statement and only joined at
		 ' the LoadFromSql call. Keep that final concatenation, or the query ends at WHERE.
		 SQLParameter = SQLParameter + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _
			whereParameters

		' GetWherePrimaryKey comes from the base class. The text it returns has to refer to
		' the two parameters added above, CodPes_pend and Tipo_pend, which are the keys listed
		' in GetPrimaryKeyFields.
		whereParameters = MyBase.GetWherePrimaryKey()

		' The key values reach the server through listaParametros, not through the text. Worked
		' example for keys 10 and 2: the text is the declaration block, then "SELECT * FROM
		' [PesEndereco] WHERE ", then the GetWherePrimaryKey text, and the dictionary carries 10
		' and 2 for the two parameters. The method returns whatever LoadFromSql returns.
		Return MyBase.LoadFromSql(SQLParameter + whereParameters, listaParametros, CommandTypeEnum.adCmdText)
	End Function
	
	
		
	''' <summary>
	''' One instance is created on first use and then returned on every later call.
	''' </summary>
	Private _ColumnNamesCOM As PesEnderecoColumnNames = Nothing
	''' <summary>
	''' ColumnNames is marked not visible to COM and holds only Const members. This method gives COM
	''' callers an instance whose read-only properties return the same strings instead.
	''' </summary>
	Public Function ColumnNamesCOM() As PesEnderecoColumnNames
	
		If _ColumnNamesCOM Is Nothing Then
               _ColumnNamesCOM = New PesEnderecoColumnNames()
           End If

           Return _ColumnNamesCOM
		
	End Function
	
  	 ''' <summary>
  	 ''' One Field slot per column. Each slot is passed to GetField together with the column
  	 ''' name.
  	 ''' </summary>
  	 Private fields As New MyFields()

    ''' <summary>
    ''' Reads and writes go through GetField with this column's MyFields slot and its ColumnNames
    ''' constant, and GetInteger and SetInteger then convert between the field and Int32. The
    ''' property is Overridable, and s_CodPes_pend assigns through it, so an override here also runs
    ''' when the string form is set.
    ''' </summary>
    Public Overridable Property CodPes_pend As Int32
        Get
            ' The getter does no null test of its own. Callers that must tell a null key from a
            ' value read IsColumnNull first, the way s_CodPes_pend does before formatting.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_pend, ColumnNames.CodPes_pend))
        End Get
        Set
            ' AddNew(PesEnderecoInfo) writes the key through this setter. On a row found by
            ' FindByPrimaryKey, the value assigned is the key that was searched for. On a newly
            ' added row, it becomes the first half of that row's key.
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_pend, ColumnNames.CodPes_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the second half of the composite key, held as a Byte to match its TinyInt parameter.
    ''' s_Tipo_pend assigns through this property, so an override here also sees writes made in
    ''' string form.
    ''' </summary>
    Public Overridable Property Tipo_pend As Byte
        Get
            ' Like the other typed getters, this returns what GetByte makes of the field, with no
            ' null test of its own.
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_pend, ColumnNames.Tipo_pend))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Tipo_pend, ColumnNames.Tipo_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text columns use GetString and SetString with no conversion step in this class. The string
    ''' is passed through as given. The 100-character limit exists only on the matching VarChar
    ''' parameter built in Parameters, not in this property.
    ''' </summary>
    Public Overridable Property Endereco_pend As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Endereco_pend, ColumnNames.Endereco_pend))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Endereco_pend, ColumnNames.Endereco_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' Bairro_pend has the same 100-character VarChar parameter as Endereco_pend and is handled the
    ''' same way, through GetField with its own MyFields slot.
    ''' </summary>
    Public Overridable Property Bairro_pend As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Bairro_pend, ColumnNames.Bairro_pend))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Bairro_pend, ColumnNames.Bairro_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' Cidade_pend is text with a 50-character parameter. Its null state shows only through
    ''' IsColumnNull or through the empty string that s_Cidade_pend returns.
    ''' </summary>
    Public Overridable Property Cidade_pend As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cidade_pend, ColumnNames.Cidade_pend))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Cidade_pend, ColumnNames.Cidade_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' UF_pend has the smallest text parameter in this class, five characters, so it is the column
    ''' most likely to reach its size limit when longer text is set here.
    ''' </summary>
    Public Overridable Property UF_pend As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UF_pend, ColumnNames.UF_pend))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UF_pend, ColumnNames.UF_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' CEP_pend is held as a String, not a number, so any characters in the assigned text,
    ''' including leading zeros, reach SetString as given.
    ''' </summary>
    Public Overridable Property CEP_pend As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CEP_pend, ColumnNames.CEP_pend))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.CEP_pend, ColumnNames.CEP_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumEnd_pend is a String with a 20-character VarChar parameter, unlike NumCid_pend,
    ''' NumBrr_pend and NumLogr_pend, which are Int32. It is read with GetString and can hold any
    ''' text.
    ''' </summary>
    Public Overridable Property NumEnd_pend As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumEnd_pend, ColumnNames.NumEnd_pend))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.NumEnd_pend, ColumnNames.NumEnd_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' ComplEndereco_pend and ReferEnd_pend both map to 80-character text parameters and follow the
    ''' plain GetString and SetString path.
    ''' </summary>
    Public Overridable Property ComplEndereco_pend As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ComplEndereco_pend, ColumnNames.ComplEndereco_pend))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ComplEndereco_pend, ColumnNames.ComplEndereco_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' To store NULL in this column, call SetColumnNull or assign an empty string to
    ''' s_ReferEnd_pend. This setter hands its value to SetString unchanged.
    ''' </summary>
    Public Overridable Property ReferEnd_pend As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ReferEnd_pend, ColumnNames.ReferEnd_pend))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.ReferEnd_pend, ColumnNames.ReferEnd_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' Proprio_pend is a Byte column with a TinyInt parameter, the same pairing as Tipo_pend. The
    ''' property type alone limits values to 0 to 255.
    ''' </summary>
    Public Overridable Property Proprio_pend As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Proprio_pend, ColumnNames.Proprio_pend))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Proprio_pend, ColumnNames.Proprio_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumCid_pend is a plain Int32 column with no key role. GetPrimaryKeyFields names only
    ''' CodPes_pend and Tipo_pend.
    ''' </summary>
    Public Overridable Property NumCid_pend As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCid_pend, ColumnNames.NumCid_pend))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCid_pend, ColumnNames.NumCid_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumBrr_pend, and NumLogr_pend after it, follow the same Int32 path through GetInteger and
    ''' SetInteger, each with its own MyFields slot and column name.
    ''' </summary>
    Public Overridable Property NumBrr_pend As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumBrr_pend, ColumnNames.NumBrr_pend))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumBrr_pend, ColumnNames.NumBrr_pend), Value)
        End Set
    End Property

    Public Overridable Property NumLogr_pend As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumLogr_pend, ColumnNames.NumLogr_pend))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumLogr_pend, ColumnNames.NumLogr_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' CodEmp_pend is converted by GetInteger and SetInteger like the other integer columns. Its
    ''' string form, s_CodEmp_pend, writes back through this property.
    ''' </summary>
    Public Overridable Property CodEmp_pend As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodEmp_pend, ColumnNames.CodEmp_pend))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.CodEmp_pend, ColumnNames.CodEmp_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' NomeEmp_pend is text with a 50-character parameter, the same size as Cidade_pend, and is
    ''' handled through GetString and SetString.
    ''' </summary>
    Public Overridable Property NomeEmp_pend As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NomeEmp_pend, ColumnNames.NomeEmp_pend))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.NomeEmp_pend, ColumnNames.NomeEmp_pend), Value)
        End Set
    End Property

    ''' <summary>
    ''' TipoEndEmp_pend is the last column appended in CreateParameters, so it is the last bracketed
    ''' name in the INSERT column list and matches the last "?" placeholder.
    ''' </summary>
    Public Overridable Property TipoEndEmp_pend As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoEndEmp_pend, ColumnNames.TipoEndEmp_pend))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.TipoEndEmp_pend, ColumnNames.TipoEndEmp_pend), Value)
        End Set
    End Property


    #Region "String Properties"

    ''' <summary>
    ''' Worked round trip: a NULL CodPes_pend reads as "", and writing that "" back stores NULL
    ''' again. Copying s_ values from one entity to another therefore keeps nulls as nulls. A value
    ''' such as 42 reads as the text that GetIntegerAsString produces.
    ''' </summary>
    Public Overridable Property s_CodPes_pend As String
        Get
            ' A NULL column reads as String.Empty, which matches the setter, where
            ' String.Empty writes NULL.
            If Me.IsColumnNull(ColumnNames.CodPes_pend) Then 
                Return String.Empty
            End If
            ' This line is reached only when the column holds a value, because the null test above
            ' returns first.
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_pend, ColumnNames.CodPes_pend))
        End Get
        Set
            ' An empty string is stored as NULL, not as an empty value. Through these s_
            ' setters, an empty string and a missing value cannot be told apart.
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.CodPes_pend) Else CodPes_pend = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The empty-string rule applies to this key column too. Assigning "" to s_Tipo_pend calls
    ''' SetColumnNull on Tipo_pend just as it does for the non-key columns.
    ''' </summary>
    Public Overridable Property s_Tipo_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_pend, ColumnNames.Tipo_pend))
        End Get
        Set
            ' VB's = operator treats a Nothing string as equal to "", so assigning Nothing here
            ' also takes the SetColumnNull branch. A non-empty value such as "7" goes through
            ' SetByteAsString and then through the Tipo_pend property, so any override of that
            ' property runs as well.
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.Tipo_pend) Else Tipo_pend = MyBase.SetByteAsString(Value)
        End Set
    End Property

    Public Overridable Property s_Endereco_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.Endereco_pend) Then 
                Return String.Empty
            End If
            ' A NULL column returns "" before this call is reached, so GetStringAsString is only
            ' given a field that holds data.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Endereco_pend, ColumnNames.Endereco_pend))
        End Get
        Set
            ' For text columns, an empty string also becomes NULL. To store "" itself, set
            ' Endereco_pend directly.
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.Endereco_pend) Else Endereco_pend = MyBase.SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' A value made only of spaces is not String.Empty, so it is stored as given rather than turned
    ''' into NULL. Only the exact empty string, or Nothing, marks the column NULL.
    ''' </summary>
    Public Overridable Property s_Bairro_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.Bairro_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Bairro_pend, ColumnNames.Bairro_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.Bairro_pend) Else Bairro_pend = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_Cidade_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.Cidade_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Cidade_pend, ColumnNames.Cidade_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.Cidade_pend) Else Cidade_pend = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_UF_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.UF_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UF_pend, ColumnNames.UF_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.UF_pend) Else UF_pend = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_CEP_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.CEP_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CEP_pend, ColumnNames.CEP_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.CEP_pend) Else CEP_pend = MyBase.SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' s_NumEnd_pend uses the string helpers, not the integer ones, because the property behind it
    ''' is a String.
    ''' </summary>
    Public Overridable Property s_NumEnd_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEnd_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.NumEnd_pend, ColumnNames.NumEnd_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.NumEnd_pend) Else NumEnd_pend = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_ComplEndereco_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.ComplEndereco_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ComplEndereco_pend, ColumnNames.ComplEndereco_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.ComplEndereco_pend) Else ComplEndereco_pend = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_ReferEnd_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.ReferEnd_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ReferEnd_pend, ColumnNames.ReferEnd_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.ReferEnd_pend) Else ReferEnd_pend = MyBase.SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' s_Proprio_pend converts through GetByteAsString and SetByteAsString, the same pair used by
    ''' s_Tipo_pend and s_TipoEndEmp_pend, because Proprio_pend is a Byte.
    ''' </summary>
    Public Overridable Property s_Proprio_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.Proprio_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Proprio_pend, ColumnNames.Proprio_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.Proprio_pend) Else Proprio_pend = MyBase.SetByteAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' This property and the s_ forms of NumBrr_pend, NumLogr_pend and CodEmp_pend all use
    ''' GetIntegerAsString and SetIntegerAsString, then assign through the Int32 property.
    ''' </summary>
    Public Overridable Property s_NumCid_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCid_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCid_pend, ColumnNames.NumCid_pend))
        End Get
        Set
            ' Worked example: "125" is turned into an Int32 by SetIntegerAsString and stored
            ' through NumCid_pend. An assignment of "" instead marks the column NULL, and
            ' SetIntegerAsString is not called.
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.NumCid_pend) Else NumCid_pend = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_NumBrr_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.NumBrr_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBrr_pend, ColumnNames.NumBrr_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.NumBrr_pend) Else NumBrr_pend = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_NumLogr_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.NumLogr_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLogr_pend, ColumnNames.NumLogr_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.NumLogr_pend) Else NumLogr_pend = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_CodEmp_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.CodEmp_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodEmp_pend, ColumnNames.CodEmp_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.CodEmp_pend) Else CodEmp_pend = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_NomeEmp_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.NomeEmp_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeEmp_pend, ColumnNames.NomeEmp_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.NomeEmp_pend) Else NomeEmp_pend = MyBase.SetStringAsString(Value)
        End Set
    End Property

    ''' <summary>
    ''' The typed and string forms of each column both go through the same GetField call with the
    ''' same slot and name, so they see the same column value.
    ''' </summary>
    Public Overridable Property s_TipoEndEmp_pend As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoEndEmp_pend) Then 
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoEndEmp_pend, ColumnNames.TipoEndEmp_pend))
        End Get
        Set
            If String.Empty = Value Then Me.SetColumnNull(ColumnNames.TipoEndEmp_pend) Else TipoEndEmp_pend = MyBase.SetByteAsString(Value)
        End Set
    End Property

   	#End Region	

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' The same WhereClause is handed out on every read, which is what lets its cached
	''' WhereParameters survive between calls until WhereClauseReset is run.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Works like Where: one AggregateClause per entity, created on first read, with its cached
	''' entries kept until AggregateClauseReset.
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
	''' Builds an INSERT that lists every column, including the two key columns.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		' A new ADODB command is built on every call, so no parameter list or text carries over
		' from an earlier insert.
		Dim cmd As Command = New CommandClass()
		Dim bFldSQL As StringBuilder = New StringBuilder()
		Dim bValuesSQL As StringBuilder = New StringBuilder()
		
		
           cmd.CommandType = CommandTypeEnum.adCmdText
		' The parameter order set here drives both lists built in the loop, so the nth column name
		' and the nth placeholder refer to the same Parameter.
		CreateParameters(cmd)
   		' Example for the first two passes: "@CodPes_pend" adds "[CodPes_pend]," and "?,", then
   		' "@Tipo_pend" adds "[Tipo_pend]," and another "?,". Before trimming, that gives
   		' "[CodPes_pend],[Tipo_pend]," and "?,?,".
   		For Each p As Parameter In cmd.Parameters
			bFldSQL.Append("[")
			' The column name is the parameter name without its "@". For example, "@CEP_pend"
			' becomes "[CEP_pend]". A parameter whose name does not match a real column
			' therefore produces an INSERT that the server rejects.
			bFldSQL.Append(p.Name.Replace("@", ""))
			bFldSQL.Append("],")
			' The "?" placeholders are positional, so each value binds by its place in
			' cmd.Parameters. The column list and the placeholder list come from the same
			' loop, which keeps them in the same order.
			bValuesSQL.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma from each list. With 17 parameters
		' the lists end as "...[TipoEndEmp_pend]" and "?,?,...,?" with 17 marks. If no
		' parameters were appended, Length - 1 would be -1 and ToString would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, bFldSQL.ToString(0, bFldSQL.Length -1), bValuesSQL.ToString(0, bValuesSQL.Length -1))

		' No values are set in this method. Only the names, types and sizes come from Parameters,
		' and the command is handed back to the base class that called this override.
		Return cmd
	End Function

	''' <summary>
	''' The UPDATE receives all 17 parameters, the two key columns included, so GetSQLUpdate has
	''' every column, keys and non-keys alike, in the list it builds from.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd as Command = New CommandClass()
		
           cmd.CommandType = CommandTypeEnum.adCmdText
		' Me.CreateParameters and the plain call in GetInsertCommand reach the same private
		' method, so INSERT and UPDATE share one parameter order.
		Me.CreateParameters(cmd)
		
		' The UPDATE text is built by the base class from the full parameter list, in the
		' order set by CreateParameters.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	''' <summary>
	''' The DELETE carries only the two key parameters, so it does not depend on the value of any
	''' other column in the row.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim SQLStatement As StringBuilder = New StringBuilder()
		
		
		Dim cmd as Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
			
		' A delete needs only the two key parameters. Their declaration text is placed before
		' the DELETE statement, and the WHERE clause then uses them.
		cmd.Parameters.Append(_PesEndereco.Parameters.CodPes_pend)
		' The keys are appended in the same order as GetPrimaryKeyFields lists them, CodPes_pend
		' first, then Tipo_pend.
		cmd.Parameters.Append(_PesEndereco.Parameters.Tipo_pend)
		' This overload takes the Command itself, while LoadByPrimaryKey passes a ListDictionary.
		' Both produce the declaration text that has to come before the statement.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The DELETE text is appended after the declarations built on the previous line.
		' Assigning it directly would discard those declarations.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
 			
		' Worked example of the final text: the declaration block, then "DELETE FROM [PesEndereco]
		' WHERE " and the GetWherePrimaryKey text, with no other columns involved.
		Return cmd
	End Function

	''' <summary>
	''' This order sets the column order of the INSERT and the parameter order handed to
	''' GetSQLUpdate. Adding a column means adding it here and in Parameters, ColumnNames and
	''' MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		' Key columns come first. A column added only to the typed properties would be readable on
		' the row but left out of every INSERT and UPDATE built from this list.
		cmd.Parameters.Append(_PesEndereco.Parameters.CodPes_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.Tipo_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.Endereco_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.Bairro_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.Cidade_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.UF_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.CEP_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.NumEnd_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.ComplEndereco_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.ReferEnd_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.Proprio_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.NumCid_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.NumBrr_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.NumLogr_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.CodEmp_pend)		
		cmd.Parameters.Append(_PesEndereco.Parameters.NomeEmp_pend)		
		' There are seventeen appends in all, matching the seventeen typed properties and the
		' seventeen placeholders in the INSERT.
		cmd.Parameters.Append(_PesEndereco.Parameters.TipoEndEmp_pend)		
	End Sub

	''' <summary>
	''' The primary key is composite, so CodPes_pend and Tipo_pend together identify one address
	''' row. These names must match the ColumnNames constants.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' These strings are literals, not the ColumnNames constants, so renaming an entry in
		' ColumnNames does not change them.
		Return New String() {"CodPes_pend", "Tipo_pend"}
	End Function

	''' <summary>
	''' Moves the recordset cursor to a zero-based row position. Negative indexes behave like 0, and
	''' indexes at or past RowCount stop on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)
		' An index at or past RowCount moves the cursor RowCount - 1 times from the start,
		' which leaves it on the last row.
		If Index >= Me.RowCount Then
			' Worked example: with RowCount 5 and Index 9, the loop runs from i = 0 to 3, so four
			' MoveNext calls end on the fifth and last row. With RowCount 0 and Index 0 this
			' branch is taken too, and the loop from 0 to -2 never runs, so only Rewind happens.
			Me.Rewind()
			For i As Int32 = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Index 0 and every negative index land here and stop on the first row after Rewind.
			Me.Rewind()
		Else	
			Me.Rewind()
			' The cursor moves Index times from the first row. For example, Index 3 takes
			' three MoveNext calls and lands on the fourth row, since the index is zero-based.
			' The cost grows with the index because every call starts from Rewind.
			For i As Int32 = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub

	
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Each JoinsProxy entry holds a JoinParameter under its alias, and callers reach a join's
	''' columns through Joins(alias).
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and handed to Query.SetJoins only once, on first access.
			' Later reads return the same instance, which Query already holds.
			If _joins is Nothing then
				_joins = new JoinsProxy()
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	
	''' <summary>
	''' A bare Throw rethrows the exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objPesEnderecoInfo As PesEnderecoInfo)
		Try
			' AddNew, Insert and Alter each call ValidaDados first, so an exception from it stops
			' them before the recordset or the base class is touched.
			ValidaDadosNotNull(objPesEnderecoInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(CodPes_pend As Int32, Tipo_pend As Byte)
	End Sub
	
	Private Sub ValidaDadosNotNull(ByVal objPesEnderecoInfo As PesEnderecoInfo)
		Dim vsError As String = ""
		Try
			If vsError <> "" Then
				Throw New ExceptionValoresInvalidos("",vsError)
			End If
		Catch ex As System.Exception
			Throw
		End Try	
	End Sub
	
   	''' <summary>
   	''' Fills the current row from an Info object. The row is either newly added or the existing
   	''' row with the same key.
   	''' </summary>
   	Public Overloads Sub AddNew(ByVal objPesEnderecoInfo As PesEnderecoInfo)

   		Try
			
			' Validation runs before FindByPrimaryKey, so an Info object that fails it leaves the
			' cursor and the loaded rows as they were.
			ValidaDados(objPesEnderecoInfo)
			' When rows are already loaded, the record with the same key is looked up first. A
			' new row is added only if none is found. Otherwise the found row becomes current,
			' and the assignments below overwrite it.
			If RowCount <> 0 Then	
				' The lookup moves the cursor, and on a match the row it lands on is the one
				' overwritten below. Nothing in this method saves or restores the position, unlike
				' Delete(PesEnderecoInfo).
				Me.FindByPrimaryKey(objPesEnderecoInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					' This reaches the base AddNew directly, not the Overrides AddNew above, so a
					' new row is added the base way even in a subclass.
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded there is nothing to match against, so a new row is
				' always added.
				MyBase.AddNew()
			End If

			
				' The key columns are copied without a null check. Every other column takes
				' the Info object's value, or is set to null when that column is null in the
				' Info.
				Me.CodPes_pend = objPesEnderecoInfo.CodPes_pend

				
				' After this line the current row carries both key values of the Info object,
				' whether the row was found or newly added.
				Me.Tipo_pend = objPesEnderecoInfo.Tipo_pend

				
			' The column name is read from the Info object's own ColumnNames and then used on this
			' entity. The two name sets must agree for SetColumnNull to hit the right column.
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.Endereco_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.Endereco_pend)
			Else
				Me.Endereco_pend = objPesEnderecoInfo.Endereco_pend
			End If
			
			' Example: if the Info has Bairro_pend null and Cidade_pend set, the row gets
			' Bairro_pend set to NULL and Cidade_pend overwritten. On a matched row, an old
			' Bairro_pend value is cleared, not kept.
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.Bairro_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.Bairro_pend)
			Else
				Me.Bairro_pend = objPesEnderecoInfo.Bairro_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.Cidade_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.Cidade_pend)
			Else
				Me.Cidade_pend = objPesEnderecoInfo.Cidade_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.UF_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.UF_pend)
			Else
				Me.UF_pend = objPesEnderecoInfo.UF_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.CEP_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.CEP_pend)
			Else
				Me.CEP_pend = objPesEnderecoInfo.CEP_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.NumEnd_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.NumEnd_pend)
			Else
				Me.NumEnd_pend = objPesEnderecoInfo.NumEnd_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.ComplEndereco_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.ComplEndereco_pend)
			Else
				Me.ComplEndereco_pend = objPesEnderecoInfo.ComplEndereco_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.ReferEnd_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.ReferEnd_pend)
			Else
				Me.ReferEnd_pend = objPesEnderecoInfo.ReferEnd_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.Proprio_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.Proprio_pend)
			Else
				' Byte columns follow the same rule. A null Proprio_pend on the Info becomes NULL
				' here rather than the Byte default of 0.
				Me.Proprio_pend = objPesEnderecoInfo.Proprio_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.NumCid_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.NumCid_pend)
			Else
				Me.NumCid_pend = objPesEnderecoInfo.NumCid_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.NumBrr_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.NumBrr_pend)
			Else
				Me.NumBrr_pend = objPesEnderecoInfo.NumBrr_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.NumLogr_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.NumLogr_pend)
			Else
				Me.NumLogr_pend = objPesEnderecoInfo.NumLogr_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.CodEmp_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.CodEmp_pend)
			Else
				' Integer columns such as CodEmp_pend are copied the same way, so a 0 reaches the
				' row only when the Info holds a real 0 and not a null.
				Me.CodEmp_pend = objPesEnderecoInfo.CodEmp_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.NomeEmp_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.NomeEmp_pend)
			Else
				Me.NomeEmp_pend = objPesEnderecoInfo.NomeEmp_pend
			End If
			
			If objPesEnderecoInfo.IsColumnNull(objPesEnderecoInfo.ColumnNames.TipoEndEmp_pend) Then
				Me.SetColumnNull(objPesEnderecoInfo.ColumnNames.TipoEndEmp_pend)
			Else
				' After the last column, all seventeen fields of the current row match the Info
				' object, with nulls carried over as nulls.
				Me.TipoEndEmp_pend = objPesEnderecoInfo.TipoEndEmp_pend
			End If
			
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	
	Public Overloads Sub Insert(ByVal objPesEnderecoInfo As PesEnderecoInfo)
		Try
			
			' Validation is the only step this class adds before the base Insert runs with the
			' same object.
			ValidaDados(objPesEnderecoInfo)
			' DirectCast needs PesEnderecoInfo to derive from Info. The base Insert receives
			' the object after validation.
			MyBase.Insert(DirectCast(objPesEnderecoInfo, Info))
			
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	
	Public Overloads Sub Alter(ByVal objPesEnderecoInfo As PesEnderecoInfo)
		Try
			
			ValidaDados(objPesEnderecoInfo)
			' Runs the same validation as Insert, then hands the object to the base Alter.
			MyBase.Alter(DirectCast(objPesEnderecoInfo, Info))
			
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info holding only the two key columns and delegates to the Info overload. The
	''' local row is then removed there as well.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodPes_pend As Int32, ByVal Tipo_pend As Byte)
		Try
			
			' ValidaDELETE runs here with the raw key values, and again inside the Info overload
			' called below.
			ValidaDELETE(CodPes_pend, Tipo_pend)
			
			' The new Info object is given only the key columns, and every other column on it is
			' left in its initial state. The Info overload reads nothing beyond the keys for its
			' local lookup.
			Dim objPesEnderecoInfo As PesEnderecoInfo = New PesEnderecoInfo()
			
				objPesEnderecoInfo.CodPes_pend = CodPes_pend

				objPesEnderecoInfo.Tipo_pend = Tipo_pend

			' Me.Delete resolves to the PesEnderecoInfo overload, because the argument is typed as
			' PesEnderecoInfo.
			Me.Delete(objPesEnderecoInfo)
			
		Catch ex As System.Exception
			Throw
		End Try
			
	End Sub

	''' <summary>
	''' Removes the row in the database first, through the base class, then removes the matching
	''' loaded row if there is one. If the base Delete throws, the exception is rethrown and the
	''' loaded rows are left untouched.
	''' </summary>
	Public Overloads Sub Delete(ByVal objPesEnderecoInfo As PesEnderecoInfo)
		Dim objPesEndereco As PesEndereco = New PesEndereco()
		Try
			
			ValidaDELETE(objPesEnderecoInfo.CodPes_pend, objPesEnderecoInfo.Tipo_pend)
			
	        MyBase.Delete(DirectCast(objPesEnderecoInfo, Info))
	        
	        
			' The row has already been removed in the database by the call above. This block
			' also removes the matching row from the loaded recordset, so the local data stays
			' in step. When nothing is loaded, this step is skipped.
			If RowCount <> 0 Then
				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor, and restored afterwards. The caller's position survives the delete,
				' whether or not a local row was found.
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate Info object holding only the two key columns is used for the
				' lookup.
				Dim c_objPesEnderecoInfo As PesEnderecoInfo = New PesEnderecoInfo()

				c_objPesEnderecoInfo.CodPes_pend = objPesEnderecoInfo.CodPes_pend
				
				c_objPesEnderecoInfo.Tipo_pend = objPesEnderecoInfo.Tipo_pend
				
				Me.FindByPrimaryKey(c_objPesEnderecoInfo)
				' EOF after FindByPrimaryKey means the key is not in the loaded rows, and the
				' local delete is skipped.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                       ' Delete with adAffectCurrent removes only the row the cursor is on, which
                       ' is the row FindByPrimaryKey just found.
                       CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					' Only the current row is accepted, so other pending changes in the
					' recordset are left as they are.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If	
				MyBase.RestaurarPosicaoFiltro()
			End If
	
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new PesEnderecoInfo.
	''' </summary>
	Public Function GetInfoData() As PesEnderecoInfo
	
		Dim objPesEnderecoInfo As PesEnderecoInfo = New PesEnderecoInfo()
		
		' The values are copied only when the cursor is past neither end. With no current
		' row, EOF or BOF is true, and a new, unfilled Info object is returned.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then				
			
				' The key columns are copied without a null check, unlike the other columns.
				objPesEnderecoInfo.CodPes_pend = Me.CodPes_pend

				' With both keys copied, the Info object identifies the same row this entity is
				' on. The keys are all that Delete(PesEnderecoInfo) copies from an Info for its
				' local lookup.
				objPesEnderecoInfo.Tipo_pend = Me.Tipo_pend

			
				' A null column is not assigned on the returned object. Only columns with
				' values are copied across.
				If Not Me.IsColumnNull(ColumnNames.Endereco_pend) Then
					' Example: a row with Endereco_pend "abc" and ComplEndereco_pend NULL gives an
					' Info with Endereco_pend "abc" and ComplEndereco_pend never assigned. The
					' Info's own IsColumnNull then decides what that column reads as.
					objPesEnderecoInfo.Endereco_pend = Me.Endereco_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.Bairro_pend) Then
					objPesEnderecoInfo.Bairro_pend = Me.Bairro_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.Cidade_pend) Then
					objPesEnderecoInfo.Cidade_pend = Me.Cidade_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.UF_pend) Then
					objPesEnderecoInfo.UF_pend = Me.UF_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.CEP_pend) Then
					objPesEnderecoInfo.CEP_pend = Me.CEP_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.NumEnd_pend) Then
					objPesEnderecoInfo.NumEnd_pend = Me.NumEnd_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.ComplEndereco_pend) Then
					objPesEnderecoInfo.ComplEndereco_pend = Me.ComplEndereco_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.ReferEnd_pend) Then
					objPesEnderecoInfo.ReferEnd_pend = Me.ReferEnd_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.Proprio_pend) Then
					' Byte and integer columns follow the same rule as text. A NULL Proprio_pend
					' leaves the Info's value unassigned rather than copying 0.
					objPesEnderecoInfo.Proprio_pend = Me.Proprio_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.NumCid_pend) Then
					objPesEnderecoInfo.NumCid_pend = Me.NumCid_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.NumBrr_pend) Then
					objPesEnderecoInfo.NumBrr_pend = Me.NumBrr_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.NumLogr_pend) Then
					objPesEnderecoInfo.NumLogr_pend = Me.NumLogr_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.CodEmp_pend) Then
					objPesEnderecoInfo.CodEmp_pend = Me.CodEmp_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.NomeEmp_pend) Then
					objPesEnderecoInfo.NomeEmp_pend = Me.NomeEmp_pend
				End If
			
				If Not Me.IsColumnNull(ColumnNames.TipoEndEmp_pend) Then
					objPesEnderecoInfo.TipoEndEmp_pend = Me.TipoEndEmp_pend
				End If
			
		End If
		
		' The object is returned even when nothing was copied. A caller that needs to know whether
		' a row was current must check EOF and BOF itself.
		Return objPesEnderecoInfo
	End Function
	
	
	''' <summary>
	''' Holds one Field reference per column, all Nothing until set. Each typed property passes its
	''' own slot to GetField, so no two columns use the same slot.
	''' </summary>
	Private Class MyFields
	

           Public Property CodPes_pend As Field
           
           Public Property Tipo_pend As Field
           
           Public Property Endereco_pend As Field
           
           Public Property Bairro_pend As Field
           
           Public Property Cidade_pend As Field
           
           Public Property UF_pend As Field
           
           Public Property CEP_pend As Field
           
           Public Property NumEnd_pend As Field
           
           Public Property ComplEndereco_pend As Field
           
           Public Property ReferEnd_pend As Field
           
           Public Property Proprio_pend As Field
           
           Public Property NumCid_pend As Field
           
           Public Property NumBrr_pend As Field
           
           Public Property NumLogr_pend As Field
           
           Public Property CodEmp_pend As Field
           
           Public Property NomeEmp_pend As Field
           
           Public Property TipoEndEmp_pend As Field
           
	End Class


	<ComVisibleAttribute(False)> _
	Public Class Parameters 
	
           ''' <summary>
           ''' Each read calls CriaADODBAParameter again. Nothing is cached in this class.
           ''' </summary>
           Public Shared ReadOnly Property CodPes_pend As Parameter
               Get
                   ' A size of 0 is used for the fixed-width numeric types. Only the VarChar
                   ' parameters carry a length.
                   Return CriaADODBAParameter("@CodPes_pend", SqlDbType.Int, 0)
               End Get
           End Property
           
           Public Shared ReadOnly Property Tipo_pend As Parameter
               Get
                   ' TinyInt matches the Byte property type, so values run from 0 to 255.
                   Return CriaADODBAParameter("@Tipo_pend", SqlDbType.TinyInt, 0)
               End Get
           End Property
           
           Public Shared ReadOnly Property Endereco_pend As Parameter
               Get
                   ' The VarChar sizes here are 100, 100, 50, 5, 8, 20, 80, 80 and 50. A value
                   ' longer than its size does not fit the parameter declared for it.
                   Return CriaADODBAParameter("@Endereco_pend", SqlDbType.VarChar, 100)
               End Get
           End Property
           
           ''' <summary>
           ''' Each parameter name is the column name with "@" in front. GetInsertCommand and
           ''' JoinClause.AddJoinCondition strip that prefix to recover the column, so the two must
           ''' stay in step.
           ''' </summary>
           Public Shared ReadOnly Property Bairro_pend As Parameter
               Get
                   Return CriaADODBAParameter("@Bairro_pend", SqlDbType.VarChar, 100)
               End Get
           End Property
           
           Public Shared ReadOnly Property Cidade_pend As Parameter
               Get
                   Return CriaADODBAParameter("@Cidade_pend", SqlDbType.VarChar, 50)
               End Get
           End Property
           
           ''' <summary>
           ''' Five characters is the smallest text size in this class.
           ''' </summary>
           Public Shared ReadOnly Property UF_pend As Parameter
               Get
                   Return CriaADODBAParameter("@UF_pend", SqlDbType.VarChar, 5)
               End Get
           End Property
           
           Public Shared ReadOnly Property CEP_pend As Parameter
               Get
                   ' CEP_pend allows at most 8 characters.
                   Return CriaADODBAParameter("@CEP_pend", SqlDbType.VarChar, 8)
               End Get
           End Property
           
           ''' <summary>
           ''' This parameter is declared VarChar, unlike the Int parameters of NumCid_pend,
           ''' NumBrr_pend and NumLogr_pend, to match its String property.
           ''' </summary>
           Public Shared ReadOnly Property NumEnd_pend As Parameter
               Get
                   Return CriaADODBAParameter("@NumEnd_pend", SqlDbType.VarChar, 20)
               End Get
           End Property
           
           Public Shared ReadOnly Property ComplEndereco_pend As Parameter
               Get
                   Return CriaADODBAParameter("@ComplEndereco_pend", SqlDbType.VarChar, 80)
               End Get
           End Property
           
           Public Shared ReadOnly Property ReferEnd_pend As Parameter
               Get
                   Return CriaADODBAParameter("@ReferEnd_pend", SqlDbType.VarChar, 80)
               End Get
           End Property
           
           ''' <summary>
           ''' Proprio_pend, Tipo_pend and TipoEndEmp_pend are the three TinyInt parameters, each
           ''' paired with a Byte property.
           ''' </summary>
           Public Shared ReadOnly Property Proprio_pend As Parameter
               Get
                   Return CriaADODBAParameter("@Proprio_pend", SqlDbType.TinyInt, 0)
               End Get
           End Property
           
           ''' <summary>
           ''' Int parameters pair with Int32 properties. Five columns use this type: CodPes_pend,
           ''' NumCid_pend, NumBrr_pend, NumLogr_pend and CodEmp_pend.
           ''' </summary>
           Public Shared ReadOnly Property NumCid_pend As Parameter
               Get
                   Return CriaADODBAParameter("@NumCid_pend", SqlDbType.Int, 0)
               End Get
           End Property
           
           Public Shared ReadOnly Property NumBrr_pend As Parameter
               Get
                   Return CriaADODBAParameter("@NumBrr_pend", SqlDbType.Int, 0)
               End Get
           End Property
           
           Public Shared ReadOnly Property NumLogr_pend As Parameter
               Get
                   Return CriaADODBAParameter("@NumLogr_pend", SqlDbType.Int, 0)
               End Get
           End Property
           
           Public Shared ReadOnly Property CodEmp_pend As Parameter
               Get
                   Return CriaADODBAParameter("@CodEmp_pend", SqlDbType.Int, 0)
               End Get
           End Property
           
           ''' <summary>
           ''' NomeEmp_pend has the same size, 50, as Cidade_pend.
           ''' </summary>
           Public Shared ReadOnly Property NomeEmp_pend As Parameter
               Get
                   Return CriaADODBAParameter("@NomeEmp_pend", SqlDbType.VarChar, 50)
               End Get
           End Property
           
           ''' <summary>
           ''' This is the seventeenth and last parameter, the same count that CreateParameters
           ''' appends.
           ''' </summary>
           Public Shared ReadOnly Property TipoEndEmp_pend As Parameter
               Get
                   Return CriaADODBAParameter("@TipoEndEmp_pend", SqlDbType.TinyInt, 0)
               End Get
           End Property
           
	End Class
	
	''' <summary>
	''' Mirrors the ColumnNames constants as read-only instance properties that COM clients can
	''' read.
	''' </summary>
	<ComClass()> _
	Public Class PesEnderecoColumnNames
	
               ''' <summary>
               ''' Each property returns the matching ColumnNames constant unchanged, so COM callers
               ''' and .NET callers use identical column strings.
               ''' </summary>
               Public ReadOnly Property CodPes_pend As String
                   Get
                       Return ColumnNames.CodPes_pend
                   End Get
               End Property

               Public ReadOnly Property Tipo_pend As String
                   Get
                       Return ColumnNames.Tipo_pend
                   End Get
               End Property

               Public ReadOnly Property Endereco_pend As String
                   Get
                       Return ColumnNames.Endereco_pend
                   End Get
               End Property

               Public ReadOnly Property Bairro_pend As String
                   Get
                       Return ColumnNames.Bairro_pend
                   End Get
               End Property

               Public ReadOnly Property Cidade_pend As String
                   Get
                       Return ColumnNames.Cidade_pend
                   End Get
               End Property

               Public ReadOnly Property UF_pend As String
                   Get
                       Return ColumnNames.UF_pend
                   End Get
               End Property

               Public ReadOnly Property CEP_pend As String
                   Get
                       Return ColumnNames.CEP_pend
                   End Get
               End Property

               Public ReadOnly Property NumEnd_pend As String
                   Get
                       Return ColumnNames.NumEnd_pend
                   End Get
               End Property

               Public ReadOnly Property ComplEndereco_pend As String
                   Get
                       Return ColumnNames.ComplEndereco_pend
                   End Get
               End Property

               Public ReadOnly Property ReferEnd_pend As String
                   Get
                       Return ColumnNames.ReferEnd_pend
                   End Get
               End Property

               Public ReadOnly Property Proprio_pend As String
                   Get
                       Return ColumnNames.Proprio_pend
                   End Get
               End Property

               Public ReadOnly Property NumCid_pend As String
                   Get
                       Return ColumnNames.NumCid_pend
                   End Get
               End Property

               Public ReadOnly Property NumBrr_pend As String
                   Get
                       Return ColumnNames.NumBrr_pend
                   End Get
               End Property

               Public ReadOnly Property NumLogr_pend As String
                   Get
                       Return ColumnNames.NumLogr_pend
                   End Get
               End Property

               Public ReadOnly Property CodEmp_pend As String
                   Get
                       Return ColumnNames.CodEmp_pend
                   End Get
               End Property

               Public ReadOnly Property NomeEmp_pend As String
                   Get
                       Return ColumnNames.NomeEmp_pend
                   End Get
               End Property

               Public ReadOnly Property TipoEndEmp_pend As String
                   Get
                       Return ColumnNames.TipoEndEmp_pend
                   End Get
               End Property

	End Class

	<ComVisibleAttribute(False)> _
	Public Class ColumnNames
	
           ''' <summary>
           ''' Each value must equal the real column name, because the same strings key GetField,
           ''' IsColumnNull, the where conditions and the join conditions.
           ''' </summary>
           Public Const CodPes_pend As String = "CodPes_pend"
           
           ''' <summary>
           ''' The two key names here must also match the literals in GetPrimaryKeyFields.
           ''' </summary>
           Public Const Tipo_pend As String = "Tipo_pend"
           
           Public Const Endereco_pend As String = "Endereco_pend"
           
           Public Const Bairro_pend As String = "Bairro_pend"
           
           Public Const Cidade_pend As String = "Cidade_pend"
           
           Public Const UF_pend As String = "UF_pend"
           
           Public Const CEP_pend As String = "CEP_pend"
           
           Public Const NumEnd_pend As String = "NumEnd_pend"
           
           Public Const ComplEndereco_pend As String = "ComplEndereco_pend"
           
           Public Const ReferEnd_pend As String = "ReferEnd_pend"
           
           Public Const Proprio_pend As String = "Proprio_pend"
           
           Public Const NumCid_pend As String = "NumCid_pend"
           
           Public Const NumBrr_pend As String = "NumBrr_pend"
           
           Public Const NumLogr_pend As String = "NumLogr_pend"
           
           Public Const CodEmp_pend As String = "CodEmp_pend"
           
           Public Const NomeEmp_pend As String = "NomeEmp_pend"
           
           Public Const TipoEndEmp_pend As String = "TipoEndEmp_pend"
           
	End Class
	
       <ComVisibleAttribute(False)> _
	Public Class WhereClause

	    ''' <summary>
	    ''' The entity is kept so that conditions are added to its Query under its QuerySource.
	    ''' </summary>
	    Public Sub New(ByVal entity As BusinessEntity)
		    Me._entity = entity
	    End Sub
		
           Private _tearOff As TearOffWhereParameter = Nothing
           ''' <summary>
           ''' The TearOff object is created on first use and then reused. Each property read on it
           ''' builds a new WhereParameter and adds it to the query.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffWhereParameter
               Get
                   ' The TearOff helper is shared by all the cached properties below, and it is
                   ' the object that actually calls AddWhereParemeter.
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffWhereParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           Private _CodPes_pend_W As WhereParameter = Nothing
           ''' <summary>
           ''' The first read adds a condition through TearOff and caches it. Later reads return
           ''' that same object. Reading TearOff.CodPes_pend directly adds another condition every
           ''' time.
           ''' </summary>
           Public ReadOnly Property CodPes_pend() As WhereParameter
               Get
                   If _CodPes_pend_W Is Nothing Then
                       ' Reading TearOff.CodPes_pend registers a condition as a side effect.
                       ' Caching the result here is what stops later reads of this property from
                       ' adding more.
                       _CodPes_pend_W = TearOff.CodPes_pend
                   End If
                   Return _CodPes_pend_W
               End Get
           End Property

           Private _Tipo_pend_W As WhereParameter = Nothing
           ''' <summary>
           ''' Tipo_pend follows the CodPes_pend pattern. The first read registers an Equal
           ''' condition, and later reads hand back that same object, so repeated reads never add a
           ''' second condition.
           ''' </summary>
           Public ReadOnly Property Tipo_pend() As WhereParameter
               Get
                   If _Tipo_pend_W Is Nothing Then
                       _Tipo_pend_W = TearOff.Tipo_pend
                   End If
                   Return _Tipo_pend_W
               End Get
           End Property

           Private _Endereco_pend_W As WhereParameter = Nothing
           Public ReadOnly Property Endereco_pend() As WhereParameter
               Get
                   If _Endereco_pend_W Is Nothing Then
                       _Endereco_pend_W = TearOff.Endereco_pend
                   End If
                   Return _Endereco_pend_W
               End Get
           End Property

           Private _Bairro_pend_W As WhereParameter = Nothing
           Public ReadOnly Property Bairro_pend() As WhereParameter
               Get
                   If _Bairro_pend_W Is Nothing Then
                       _Bairro_pend_W = TearOff.Bairro_pend
                   End If
                   Return _Bairro_pend_W
               End Get
           End Property

           Private _Cidade_pend_W As WhereParameter = Nothing
           Public ReadOnly Property Cidade_pend() As WhereParameter
               Get
                   If _Cidade_pend_W Is Nothing Then
                       _Cidade_pend_W = TearOff.Cidade_pend
                   End If
                   Return _Cidade_pend_W
               End Get
           End Property

           Private _UF_pend_W As WhereParameter = Nothing
           Public ReadOnly Property UF_pend() As WhereParameter
               Get
                   If _UF_pend_W Is Nothing Then
                       _UF_pend_W = TearOff.UF_pend
                   End If
                   Return _UF_pend_W
               End Get
           End Property

           Private _CEP_pend_W As WhereParameter = Nothing
           Public ReadOnly Property CEP_pend() As WhereParameter
               Get
                   If _CEP_pend_W Is Nothing Then
                       _CEP_pend_W = TearOff.CEP_pend
                   End If
                   Return _CEP_pend_W
               End Get
           End Property

           Private _NumEnd_pend_W As WhereParameter = Nothing
           Public ReadOnly Property NumEnd_pend() As WhereParameter
               Get
                   If _NumEnd_pend_W Is Nothing Then
                       _NumEnd_pend_W = TearOff.NumEnd_pend
                   End If
                   Return _NumEnd_pend_W
               End Get
           End Property

           Private _ComplEndereco_pend_W As WhereParameter = Nothing
           Public ReadOnly Property ComplEndereco_pend() As WhereParameter
               Get
                   If _ComplEndereco_pend_W Is Nothing Then
                       _ComplEndereco_pend_W = TearOff.ComplEndereco_pend
                   End If
                   Return _ComplEndereco_pend_W
               End Get
           End Property

           Private _ReferEnd_pend_W As WhereParameter = Nothing
           Public ReadOnly Property ReferEnd_pend() As WhereParameter
               Get
                   If _ReferEnd_pend_W Is Nothing Then
                       _ReferEnd_pend_W = TearOff.ReferEnd_pend
                   End If
                   Return _ReferEnd_pend_W
               End Get
           End Property

           Private _Proprio_pend_W As WhereParameter = Nothing
           Public ReadOnly Property Proprio_pend() As WhereParameter
               Get
                   If _Proprio_pend_W Is Nothing Then
                       _Proprio_pend_W = TearOff.Proprio_pend
                   End If
                   Return _Proprio_pend_W
               End Get
           End Property

           Private _NumCid_pend_W As WhereParameter = Nothing
           Public ReadOnly Property NumCid_pend() As WhereParameter
               Get
                   If _NumCid_pend_W Is Nothing Then
                       _NumCid_pend_W = TearOff.NumCid_pend
                   End If
                   Return _NumCid_pend_W
               End Get
           End Property

           Private _NumBrr_pend_W As WhereParameter = Nothing
           Public ReadOnly Property NumBrr_pend() As WhereParameter
               Get
                   If _NumBrr_pend_W Is Nothing Then
                       _NumBrr_pend_W = TearOff.NumBrr_pend
                   End If
                   Return _NumBrr_pend_W
               End Get
           End Property

           Private _NumLogr_pend_W As WhereParameter = Nothing
           Public ReadOnly Property NumLogr_pend() As WhereParameter
               Get
                   If _NumLogr_pend_W Is Nothing Then
                       _NumLogr_pend_W = TearOff.NumLogr_pend
                   End If
                   Return _NumLogr_pend_W
               End Get
           End Property

           Private _CodEmp_pend_W As WhereParameter = Nothing
           Public ReadOnly Property CodEmp_pend() As WhereParameter
               Get
                   If _CodEmp_pend_W Is Nothing Then
                       _CodEmp_pend_W = TearOff.CodEmp_pend
                   End If
                   Return _CodEmp_pend_W
               End Get
           End Property

           Private _NomeEmp_pend_W As WhereParameter = Nothing
           Public ReadOnly Property NomeEmp_pend() As WhereParameter
               Get
                   If _NomeEmp_pend_W Is Nothing Then
                       _NomeEmp_pend_W = TearOff.NomeEmp_pend
                   End If
                   Return _NomeEmp_pend_W
               End Get
           End Property

           Private _TipoEndEmp_pend_W As WhereParameter = Nothing
           Public ReadOnly Property TipoEndEmp_pend() As WhereParameter
               Get
                   If _TipoEndEmp_pend_W Is Nothing Then
                       _TipoEndEmp_pend_W = TearOff.TipoEndEmp_pend
                   End If
                   Return _TipoEndEmp_pend_W
               End Get
           End Property

           ''' <summary>
           ''' The cached parameters are cleared together with the query's where list. Otherwise a
           ''' later read would return an object that is no longer in the query.
           ''' </summary>
           Public Sub WhereClauseReset()

           	_CodPes_pend_W = Nothing
           	_Tipo_pend_W = Nothing
           	_Endereco_pend_W = Nothing
           	_Bairro_pend_W = Nothing
           	_Cidade_pend_W = Nothing
           	_UF_pend_W = Nothing
           	_CEP_pend_W = Nothing
           	_NumEnd_pend_W = Nothing
           	_ComplEndereco_pend_W = Nothing
           	_ReferEnd_pend_W = Nothing
           	_Proprio_pend_W = Nothing
           	_NumCid_pend_W = Nothing
           	_NumBrr_pend_W = Nothing
           	_NumLogr_pend_W = Nothing
           	_CodEmp_pend_W = Nothing
           	_NomeEmp_pend_W = Nothing
           	_TipoEndEmp_pend_W = Nothing
			' The flush goes to the entity's Query, the same object that TearOff added every
			' condition to.
			Me._entity.Query.FlushWhereParameters()

           End Sub
       
           Private _entity As BusinessEntity
           
		<ComVisibleAttribute(False)> _
           Public Class TearOffWhereParameter

               ''' <summary>
               ''' The TearOff keeps a reference to its WhereClause and reaches the entity through
               ''' the clause's private _entity field, which a nested class is allowed to read.
               ''' </summary>
               Public Sub New(ByVal clause As WhereClause)
                   Me._clause = clause
               End Sub

           	Public ReadOnly Property CodPes_pend() As WhereParameter
                   Get
                       ' Every where condition built here starts with the Equal operand, together
                       ' with the column's own parameter type and size.
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodPes_pend, Parameters.CodPes_pend, WhereParameter.Operand.Equal)
                       ' The condition is registered under this entity's QuerySource, the table
                       ' name "PesEndereco".
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               ''' <summary>
               ''' Every TearOff property builds a new WhereParameter on each read. Only the outer
               ''' WhereClause properties cache them.
               ''' </summary>
               Public ReadOnly Property Tipo_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_pend, Parameters.Tipo_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property Endereco_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Endereco_pend, Parameters.Endereco_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property Bairro_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Bairro_pend, Parameters.Bairro_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property Cidade_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Cidade_pend, Parameters.Cidade_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property UF_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UF_pend, Parameters.UF_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property CEP_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CEP_pend, Parameters.CEP_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property NumEnd_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEnd_pend, Parameters.NumEnd_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property ComplEndereco_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ComplEndereco_pend, Parameters.ComplEndereco_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property ReferEnd_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ReferEnd_pend, Parameters.ReferEnd_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property Proprio_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Proprio_pend, Parameters.Proprio_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property NumCid_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCid_pend, Parameters.NumCid_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property NumBrr_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumBrr_pend, Parameters.NumBrr_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property NumLogr_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumLogr_pend, Parameters.NumLogr_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property CodEmp_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodEmp_pend, Parameters.CodEmp_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property NomeEmp_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NomeEmp_pend, Parameters.NomeEmp_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Public ReadOnly Property TipoEndEmp_pend() As WhereParameter
                   Get
                       Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoEndEmp_pend, Parameters.TipoEndEmp_pend, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                       Return whereParam
				End Get
               End Property

               Private _clause as WhereClause
           End Class
	End Class
	
	<ComVisibleAttribute(False)> _
	Public Class AggregateClause
		
           ''' <summary>
           ''' The entity is kept so that aggregates are added to the same Query object that where
           ''' conditions use.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub
			
           Private _tearOff As TearOffAggregateParameter = Nothing
           Public ReadOnly Property TearOff As TearOffAggregateParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffAggregateParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           Private _CodPes_pend_W As AggregateParameter = Nothing
           ''' <summary>
           ''' The aggregate is cached the same way as the where conditions. The first read adds it
           ''' to the query, and TearOff reads add a new one each time.
           ''' </summary>
           Public ReadOnly Property CodPes_pend() As AggregateParameter
               Get
                   If _CodPes_pend_W Is Nothing Then
                       _CodPes_pend_W = TearOff.CodPes_pend
                   End If
                   Return _CodPes_pend_W
               End Get
           End Property

           Private _Tipo_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property Tipo_pend() As AggregateParameter
               Get
                   If _Tipo_pend_W Is Nothing Then
                       _Tipo_pend_W = TearOff.Tipo_pend
                   End If
                   Return _Tipo_pend_W
               End Get
           End Property

           Private _Endereco_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property Endereco_pend() As AggregateParameter
               Get
                   If _Endereco_pend_W Is Nothing Then
                       _Endereco_pend_W = TearOff.Endereco_pend
                   End If
                   Return _Endereco_pend_W
               End Get
           End Property

           Private _Bairro_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property Bairro_pend() As AggregateParameter
               Get
                   If _Bairro_pend_W Is Nothing Then
                       _Bairro_pend_W = TearOff.Bairro_pend
                   End If
                   Return _Bairro_pend_W
               End Get
           End Property

           Private _Cidade_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property Cidade_pend() As AggregateParameter
               Get
                   If _Cidade_pend_W Is Nothing Then
                       _Cidade_pend_W = TearOff.Cidade_pend
                   End If
                   Return _Cidade_pend_W
               End Get
           End Property

           Private _UF_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property UF_pend() As AggregateParameter
               Get
                   If _UF_pend_W Is Nothing Then
                       _UF_pend_W = TearOff.UF_pend
                   End If
                   Return _UF_pend_W
               End Get
           End Property

           Private _CEP_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property CEP_pend() As AggregateParameter
               Get
                   If _CEP_pend_W Is Nothing Then
                       _CEP_pend_W = TearOff.CEP_pend
                   End If
                   Return _CEP_pend_W
               End Get
           End Property

           Private _NumEnd_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property NumEnd_pend() As AggregateParameter
               Get
                   If _NumEnd_pend_W Is Nothing Then
                       _NumEnd_pend_W = TearOff.NumEnd_pend
                   End If
                   Return _NumEnd_pend_W
               End Get
           End Property

           Private _ComplEndereco_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property ComplEndereco_pend() As AggregateParameter
               Get
                   If _ComplEndereco_pend_W Is Nothing Then
                       _ComplEndereco_pend_W = TearOff.ComplEndereco_pend
                   End If
                   Return _ComplEndereco_pend_W
               End Get
           End Property

           Private _ReferEnd_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property ReferEnd_pend() As AggregateParameter
               Get
                   If _ReferEnd_pend_W Is Nothing Then
                       _ReferEnd_pend_W = TearOff.ReferEnd_pend
                   End If
                   Return _ReferEnd_pend_W
               End Get
           End Property

           Private _Proprio_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property Proprio_pend() As AggregateParameter
               Get
                   If _Proprio_pend_W Is Nothing Then
                       _Proprio_pend_W = TearOff.Proprio_pend
                   End If
                   Return _Proprio_pend_W
               End Get
           End Property

           Private _NumCid_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property NumCid_pend() As AggregateParameter
               Get
                   If _NumCid_pend_W Is Nothing Then
                       _NumCid_pend_W = TearOff.NumCid_pend
                   End If
                   Return _NumCid_pend_W
               End Get
           End Property

           Private _NumBrr_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property NumBrr_pend() As AggregateParameter
               Get
                   If _NumBrr_pend_W Is Nothing Then
                       _NumBrr_pend_W = TearOff.NumBrr_pend
                   End If
                   Return _NumBrr_pend_W
               End Get
           End Property

           Private _NumLogr_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property NumLogr_pend() As AggregateParameter
               Get
                   If _NumLogr_pend_W Is Nothing Then
                       _NumLogr_pend_W = TearOff.NumLogr_pend
                   End If
                   Return _NumLogr_pend_W
               End Get
           End Property

           Private _CodEmp_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property CodEmp_pend() As AggregateParameter
               Get
                   If _CodEmp_pend_W Is Nothing Then
                       _CodEmp_pend_W = TearOff.CodEmp_pend
                   End If
                   Return _CodEmp_pend_W
               End Get
           End Property

           Private _NomeEmp_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property NomeEmp_pend() As AggregateParameter
               Get
                   If _NomeEmp_pend_W Is Nothing Then
                       _NomeEmp_pend_W = TearOff.NomeEmp_pend
                   End If
                   Return _NomeEmp_pend_W
               End Get
           End Property

           Private _TipoEndEmp_pend_W As AggregateParameter = Nothing
           Public ReadOnly Property TipoEndEmp_pend() As AggregateParameter
               Get
                   If _TipoEndEmp_pend_W Is Nothing Then
                       _TipoEndEmp_pend_W = TearOff.TipoEndEmp_pend
                   End If
                   Return _TipoEndEmp_pend_W
               End Get
           End Property

           ''' <summary>
           ''' Clears the cached aggregates and flushes the query's aggregate list in the same
           ''' step, so neither keeps entries the other has dropped.
           ''' </summary>
           Public Sub AggregateClauseReset()

           	_CodPes_pend_W = Nothing
           	_Tipo_pend_W = Nothing
           	_Endereco_pend_W = Nothing
           	_Bairro_pend_W = Nothing
           	_Cidade_pend_W = Nothing
           	_UF_pend_W = Nothing
           	_CEP_pend_W = Nothing
           	_NumEnd_pend_W = Nothing
           	_ComplEndereco_pend_W = Nothing
           	_ReferEnd_pend_W = Nothing
           	_Proprio_pend_W = Nothing
           	_NumCid_pend_W = Nothing
           	_NumBrr_pend_W = Nothing
           	_NumLogr_pend_W = Nothing
           	_CodEmp_pend_W = Nothing
           	_NomeEmp_pend_W = Nothing
           	_TipoEndEmp_pend_W = Nothing
			' FlushAggregateParameters, like FlushWhereParameters in WhereClauseReset, acts on the
			' entity's Query and not on this clause.
			Me._entity.Query.FlushAggregateParameters()

           End Sub
       
           Private _entity As BusinessEntity
           
		<ComVisibleAttribute(False)> _
           Public Class TearOffAggregateParameter

               Public Sub New(ByVal clause As AggregateClause)
                   Me._clause = clause
               End Sub
       
               Public ReadOnly Property CodPes_pend() As AggregateParameter
                   Get
                       ' Unlike a where condition, an aggregate is built with no operand.
                       ' AddAggregateParameter is not given QuerySource, so the table name does
                       ' not travel with it.
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_pend, Parameters.CodPes_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property Tipo_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pend, Parameters.Tipo_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property Endereco_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Endereco_pend, Parameters.Endereco_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property Bairro_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Bairro_pend, Parameters.Bairro_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property Cidade_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Cidade_pend, Parameters.Cidade_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property UF_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UF_pend, Parameters.UF_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property CEP_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CEP_pend, Parameters.CEP_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property NumEnd_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEnd_pend, Parameters.NumEnd_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property ComplEndereco_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ComplEndereco_pend, Parameters.ComplEndereco_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property ReferEnd_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ReferEnd_pend, Parameters.ReferEnd_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property Proprio_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Proprio_pend, Parameters.Proprio_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property NumCid_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCid_pend, Parameters.NumCid_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property NumBrr_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumBrr_pend, Parameters.NumBrr_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property NumLogr_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumLogr_pend, Parameters.NumLogr_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property CodEmp_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_pend, Parameters.CodEmp_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property NomeEmp_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NomeEmp_pend, Parameters.NomeEmp_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Public ReadOnly Property TipoEndEmp_pend() As AggregateParameter
                   Get
                       Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoEndEmp_pend, Parameters.TipoEndEmp_pend)
                       Me._clause._entity.Query.AddAggregateParameter(aggParam)
                       Return aggParam
                   End Get
               End Property

               Private _clause as AggregateClause
           End Class
	End Class			

	<ComVisibleAttribute(False)> _	
	Public Class JoinClause

           ''' <summary>
           ''' Every JoinClause over the same JoinParameter shares its JoinConditions dictionary.
           ''' </summary>
           Public Sub New(ByVal JParameter As JoinParameter)
			' The wrapper stores only the JoinParameter, and all conditions live in that object's
			' JoinConditions. Discarding a JoinClause loses only its cached fields below.
			_joinparameter = JParameter
           End Sub
		
           Private _tearOff As JoinClause.TearOffJoinParameter = Nothing
           Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
               Get
                   If _tearOff Is Nothing Then
                       ' The TearOff is built on the JoinParameter, not on this JoinClause. It
                       ' checks and fills the shared dictionary directly and knows nothing of this
                       ' wrapper's cached fields.
                       _tearOff = New JoinClause.TearOffJoinParameter(_joinparameter)
                   End If
                   Return _tearOff
               End Get
           End Property

		''' <summary>
		''' Adds a column from the joined table to the query's result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The column is recorded on the JoinParameter, so it stays there after this wrapper is
			' discarded, and any other JoinClause over the same alias sees it.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			' This acts on the JoinParameter, so it affects result columns added through any
			' wrapper over the same alias.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition from the JoinParameter, including those created through
		''' other wrappers.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is cleared first and then this wrapper's cached fields. Other
			' JoinClause wrappers over the same JoinParameter keep their own cached fields, which
			' this call does not reach.
			_joinparameter.JoinConditions.Clear()
			_CodPes_pend_J = Nothing
			_Tipo_pend_J = Nothing
			_Endereco_pend_J = Nothing
			_Bairro_pend_J = Nothing
			_Cidade_pend_J = Nothing
			_UF_pend_J = Nothing
			_CEP_pend_J = Nothing
			_NumEnd_pend_J = Nothing
			_ComplEndereco_pend_J = Nothing
			_ReferEnd_pend_J = Nothing
			_Proprio_pend_J = Nothing
			_NumCid_pend_J = Nothing
			_NumBrr_pend_J = Nothing
			_NumLogr_pend_J = Nothing
			_CodEmp_pend_J = Nothing
			_NomeEmp_pend_J = Nothing
			_TipoEndEmp_pend_J = Nothing
		End Sub			

		''' <summary>
		''' Adds a join condition keyed by column text, or returns the one already there. The
		''' Operand argument is used only when the condition is first created, so a later call with
		''' a different Operand returns the existing condition unchanged.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim jc as JoinCondition
			Dim join As String

			If FromJoinClause is Nothing Then				
				' With no source clause, the key is the bare column name. For this entity's own
				' parameters that is the same key the TearOff properties look up, so
				' AddJoinCondition(Nothing, Parameters.CodPes_pend) and the CodPes_pend property
				' check the same dictionary entry.
				join = ColumnParameter.Name.Replace("@", "")
			Else
				' Example: a source clause whose JoinedAlias is "E", with the parameter
				' "@NumCid_pend", gives the key "[E].[NumCid_pend]". The same column reached
				' through two different aliases therefore yields two separate conditions.
				join = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"				
			End If
				
			' A condition with the same key is reused instead of added again, so repeated
			' calls return the same JoinCondition.
			If _joinparameter.JoinConditions.ContainsKey(join) Then	
				jc = _joinparameter.JoinConditions(join)
			Else 		
				' This is built with Nothing as the last constructor argument, whereas the TearOff
				' properties pass "PesEndereco" there. Whichever path creates a condition first
				' decides that value.
				jc = New JoinCondition(join, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)		
			End If
			
			Return jc
		End Function
		
		Private _CodPes_pend_J As JoinCondition = Nothing
		Public ReadOnly Property CodPes_pend As JoinCondition
               Get
                   If _CodPes_pend_J Is Nothing then
					' The first read goes through TearOff, which may return a condition already
					' registered through another wrapper. That shared object is then cached here.
					_CodPes_pend_J = TearOff.CodPes_pend
				End If
				Return _CodPes_pend_J
			End Get
           End Property

		Private _Tipo_pend_J As JoinCondition = Nothing
		Public ReadOnly Property Tipo_pend As JoinCondition
               Get
                   If _Tipo_pend_J Is Nothing then
					_Tipo_pend_J = TearOff.Tipo_pend
				End If
				Return _Tipo_pend_J
			End Get
           End Property

		Private _Endereco_pend_J As JoinCondition = Nothing
		Public ReadOnly Property Endereco_pend As JoinCondition
               Get
                   If _Endereco_pend_J Is Nothing then
					_Endereco_pend_J = TearOff.Endereco_pend
				End If
				Return _Endereco_pend_J
			End Get
           End Property

		Private _Bairro_pend_J As JoinCondition = Nothing
		Public ReadOnly Property Bairro_pend As JoinCondition
               Get
                   If _Bairro_pend_J Is Nothing then
					_Bairro_pend_J = TearOff.Bairro_pend
				End If
				Return _Bairro_pend_J
			End Get
           End Property

		Private _Cidade_pend_J As JoinCondition = Nothing
		Public ReadOnly Property Cidade_pend As JoinCondition
               Get
                   If _Cidade_pend_J Is Nothing then
					_Cidade_pend_J = TearOff.Cidade_pend
				End If
				Return _Cidade_pend_J
			End Get
           End Property

		Private _UF_pend_J As JoinCondition = Nothing
		Public ReadOnly Property UF_pend As JoinCondition
               Get
                   If _UF_pend_J Is Nothing then
					_UF_pend_J = TearOff.UF_pend
				End If
				Return _UF_pend_J
			End Get
           End Property

		Private _CEP_pend_J As JoinCondition = Nothing
		Public ReadOnly Property CEP_pend As JoinCondition
               Get
                   If _CEP_pend_J Is Nothing then
					_CEP_pend_J = TearOff.CEP_pend
				End If
				Return _CEP_pend_J
			End Get
           End Property

		Private _NumEnd_pend_J As JoinCondition = Nothing
		Public ReadOnly Property NumEnd_pend As JoinCondition
               Get
                   If _NumEnd_pend_J Is Nothing then
					_NumEnd_pend_J = TearOff.NumEnd_pend
				End If
				Return _NumEnd_pend_J
			End Get
           End Property

		Private _ComplEndereco_pend_J As JoinCondition = Nothing
		Public ReadOnly Property ComplEndereco_pend As JoinCondition
               Get
                   If _ComplEndereco_pend_J Is Nothing then
					_ComplEndereco_pend_J = TearOff.ComplEndereco_pend
				End If
				Return _ComplEndereco_pend_J
			End Get
           End Property

		Private _ReferEnd_pend_J As JoinCondition = Nothing
		Public ReadOnly Property ReferEnd_pend As JoinCondition
               Get
                   If _ReferEnd_pend_J Is Nothing then
					_ReferEnd_pend_J = TearOff.ReferEnd_pend
				End If
				Return _ReferEnd_pend_J
			End Get
           End Property

		Private _Proprio_pend_J As JoinCondition = Nothing
		Public ReadOnly Property Proprio_pend As JoinCondition
               Get
                   If _Proprio_pend_J Is Nothing then
					_Proprio_pend_J = TearOff.Proprio_pend
				End If
				Return _Proprio_pend_J
			End Get
           End Property

		Private _NumCid_pend_J As JoinCondition = Nothing
		Public ReadOnly Property NumCid_pend As JoinCondition
               Get
                   If _NumCid_pend_J Is Nothing then
					_NumCid_pend_J = TearOff.NumCid_pend
				End If
				Return _NumCid_pend_J
			End Get
           End Property

		Private _NumBrr_pend_J As JoinCondition = Nothing
		Public ReadOnly Property NumBrr_pend As JoinCondition
               Get
                   If _NumBrr_pend_J Is Nothing then
					_NumBrr_pend_J = TearOff.NumBrr_pend
				End If
				Return _NumBrr_pend_J
			End Get
           End Property

		Private _NumLogr_pend_J As JoinCondition = Nothing
		Public ReadOnly Property NumLogr_pend As JoinCondition
               Get
                   If _NumLogr_pend_J Is Nothing then
					_NumLogr_pend_J = TearOff.NumLogr_pend
				End If
				Return _NumLogr_pend_J
			End Get
           End Property

		Private _CodEmp_pend_J As JoinCondition = Nothing
		Public ReadOnly Property CodEmp_pend As JoinCondition
               Get
                   If _CodEmp_pend_J Is Nothing then
					_CodEmp_pend_J = TearOff.CodEmp_pend
				End If
				Return _CodEmp_pend_J
			End Get
           End Property

		Private _NomeEmp_pend_J As JoinCondition = Nothing
		Public ReadOnly Property NomeEmp_pend As JoinCondition
               Get
                   If _NomeEmp_pend_J Is Nothing then
					_NomeEmp_pend_J = TearOff.NomeEmp_pend
				End If
				Return _NomeEmp_pend_J
			End Get
           End Property

		Private _TipoEndEmp_pend_J As JoinCondition = Nothing
		Public ReadOnly Property TipoEndEmp_pend As JoinCondition
               Get
                   If _TipoEndEmp_pend_J Is Nothing then
					_TipoEndEmp_pend_J = TearOff.TipoEndEmp_pend
				End If
				Return _TipoEndEmp_pend_J
			End Get
           End Property

		''' <summary>
		''' This is the only state the wrapper shares with others. The TearOff and the cached fields
		''' belong to this instance alone.
		''' </summary>
		private _joinparameter As JoinParameter		
		<ComVisibleAttribute(False)> _
           Public Class TearOffJoinParameter

               Public Sub New(ByVal clause As JoinParameter)
                   Me._clause = clause
               End Sub

           	Public ReadOnly Property CodPes_pend() As JoinCondition
				Get
					' Conditions are looked up by the bare column name. Reading a property a
					' second time, even through a new JoinClause wrapper over the same
					' JoinParameter, returns the condition already registered and adds
					' nothing.
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_pend) Then	
						return _clause.JoinConditions(ColumnNames.CodPes_pend)
					Else 		
						' A new condition is tagged with the table name "PesEndereco" and
						' registered on the JoinParameter before it is returned.
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.CodPes_pend, Parameters.CodPes_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property Tipo_pend() As JoinCondition
				Get
					' This is the same lookup as CodPes_pend, keyed by ColumnNames.Tipo_pend. As a
					' join condition, a key column gets no different treatment from the rest.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_pend) Then	
						return _clause.JoinConditions(ColumnNames.Tipo_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.Tipo_pend, Parameters.Tipo_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property Endereco_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Endereco_pend) Then	
						return _clause.JoinConditions(ColumnNames.Endereco_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.Endereco_pend, Parameters.Endereco_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property Bairro_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Bairro_pend) Then	
						return _clause.JoinConditions(ColumnNames.Bairro_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.Bairro_pend, Parameters.Bairro_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property Cidade_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Cidade_pend) Then	
						return _clause.JoinConditions(ColumnNames.Cidade_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.Cidade_pend, Parameters.Cidade_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property UF_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.UF_pend) Then	
						return _clause.JoinConditions(ColumnNames.UF_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.UF_pend, Parameters.UF_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property CEP_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.CEP_pend) Then	
						return _clause.JoinConditions(ColumnNames.CEP_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.CEP_pend, Parameters.CEP_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property NumEnd_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEnd_pend) Then	
						return _clause.JoinConditions(ColumnNames.NumEnd_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.NumEnd_pend, Parameters.NumEnd_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property ComplEndereco_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.ComplEndereco_pend) Then	
						return _clause.JoinConditions(ColumnNames.ComplEndereco_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.ComplEndereco_pend, Parameters.ComplEndereco_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property ReferEnd_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.ReferEnd_pend) Then	
						return _clause.JoinConditions(ColumnNames.ReferEnd_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.ReferEnd_pend, Parameters.ReferEnd_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property Proprio_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Proprio_pend) Then	
						return _clause.JoinConditions(ColumnNames.Proprio_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.Proprio_pend, Parameters.Proprio_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property NumCid_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCid_pend) Then	
						return _clause.JoinConditions(ColumnNames.NumCid_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.NumCid_pend, Parameters.NumCid_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property NumBrr_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumBrr_pend) Then	
						return _clause.JoinConditions(ColumnNames.NumBrr_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.NumBrr_pend, Parameters.NumBrr_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property NumLogr_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumLogr_pend) Then	
						return _clause.JoinConditions(ColumnNames.NumLogr_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.NumLogr_pend, Parameters.NumLogr_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property CodEmp_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_pend) Then	
						return _clause.JoinConditions(ColumnNames.CodEmp_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.CodEmp_pend, Parameters.CodEmp_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property NomeEmp_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.NomeEmp_pend) Then	
						return _clause.JoinConditions(ColumnNames.NomeEmp_pend)
					Else 		
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.NomeEmp_pend, Parameters.NomeEmp_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

           	Public ReadOnly Property TipoEndEmp_pend() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoEndEmp_pend) Then	
						return _clause.JoinConditions(ColumnNames.TipoEndEmp_pend)
					Else 		
						' Every property here uses Operand.Equal and the table name "PesEndereco".
						' A condition with another operand can come only from AddJoinCondition,
						' and only before a condition with the same key exists.
						Dim jc as JoinCondition = New JoinCondition(ColumnNames.TipoEndEmp_pend, Parameters.TipoEndEmp_pend, "", WhereParameter.Operand.Equal, False, Nothing, "PesEndereco")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
               End Property

               Private _clause as JoinParameter
           End Class
	End Class			
	
	
	''' <summary>
	''' JoinsProxy is the object handed to Query.SetJoins, so the join list the Query sees is the
	''' same list read through Joins.
	''' </summary>
	<ComVisibleAttribute(False)> _	
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause. The reads share
		''' conditions through JoinConditions, but each wrapper keeps its own cached fields. An
		''' alias that is not present returns Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
               Get
				If MyBase.Contains(JoinedAlias) Then			
                       Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
                   ' Callers must test the result for Nothing before reading a column from it, or
                   ' that read throws a NullReferenceException.
                   Return Nothing
               End Get
           End Property
	End Class

End Class
